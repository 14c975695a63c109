' Loads a tournament Access database into the scoring form and builds printable reports from the
' form's current state. OpenDB reads the chosen database through Get_DataSet and fills the shared
' title, team, staff, venue and tie-break fields and the combo boxes. It then copies the database
' to a working file under LogPath and keeps that copy's connection string in Me.Tag.
' Create_GameReports and the live-report routine later read those shared fields and form controls.
' Option Compare Text makes `=` and `<>` string tests here ignore case, but not String methods
' such as IndexOf or Replace.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Drawing.Printing
Imports System.Reflection
Imports JalvoRia.ExcelCreator
Imports JalvoRia.ExcelCreator.Xls
Imports CustomButton.ColorButtonExtension

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------
    ' コントロール定義
    '----------------------------------------------------------------------------

    '----------------------------------------------------------------------------
    ' 変数定義
    '----------------------------------------------------------------------------
    ' 集計大会用
    ' File名・PATH

    ' Live集計用
    Private Sub Create_LiveReports(Index As Integer, ByRef pCt As Integer)
        ' 引数 : 表示管理用変数 Global buf -2:Get
        '                                  -1:Set
        '                                   0～:実行

        Static Cnt As Integer = 0                   ' 表示管理用

        ' Cnt is Static, so it keeps its value between calls; -2 reads it into pCt and -1
        ' overwrites it from pCt without producing any report.
        Select Case Index
        Case -2
            pCt = Cnt

        Case -1
            Cnt = pCt

        Case Else
            ' 必要試合の場合  =True 不要試合は =False
            If (Not MenuJapaneseL.Checked) And (Not MenuEnglishL.Checked) Then Return

            ' The count rises once per call, before either language runs, so the Japanese and
            ' English reports of one game get the same number; games not flagged as needed reuse
            ' the previous count.
            If MnuNeedL.Checked Then Cnt += 1

            ' Both language versions are produced when both menus are checked; neither is
            ' produced, and Cnt is not advanced, when both are unchecked.
            If MenuJapaneseL.Checked Then Create_LiveReportsExeJ(Index, Cnt)
            If MenuEnglishL.Checked Then Create_LiveReportsExeE(Index, Cnt)

        End Select


    End Sub

    ''' <summary>
    ''' inFilePath is ByRef: on success it is replaced with the path of the working copy, so the
    ''' caller ends up holding that path rather than the one it passed in.
    ''' </summary>
    Private Function OpenDB(ByRef inFilePath As String) As Boolean
        '----------------------------------------------------------------------------
        '	機能：データベースを開く
        '	引数：Inputファイルパス
        '	戻値：True=正常終了,False=異常終了
        '	備考：
        '----------------------------------------------------------------------------
        Dim FilePath As String
        Dim Dt As DataSet
        Dim SQLStr As String
        Dim SelectFile As OpenFileDialog

        ' 棄権試合番号の設定を禁止する
        GameNoCombo.Enabled = False

        '------------------------------------------------------------
        FilePath = inFilePath
        ' A blank or missing path falls back to a file dialog; cancelling it returns False before
        ' any form state beyond GameNoCombo has been touched.
        If (FilePath = "") OrElse (File.Exists(FilePath) = False) Then
            ' MDBファイル名取得
            SelectFile = New OpenFileDialog()
            With SelectFile
                .Filter = "Windmillデータベース (*.MDB)|*.MDB"
                .FilterIndex = 1
                .RestoreDirectory = True
                .CheckFileExists = True
            End With

            ' ファイルが選択されない場合は終了する
            If SelectFile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return False

            ' Input File名設定
            FilePath = SelectFile.FileName
        End If
        ' The title is reset here and the tournament name is appended below only when that column
        ' is not null.
        Me.Text = "大会名 : "

        '------------------------------------------------------------
        Dt = New DataSet
        SQLStr = "Game"
        ' The file path is appended directly to ConnStr to form the connection string, and every
        ' query in this method is built the same way.
        If Get_DataSet(ConnStr + FilePath, "SELECT * FROM 大会名", SQLStr, Dt) = True Then
            ' The schema version is told apart by column count, e.g. a 20-column table gives V2MDB
            ' = False and a 36-column table gives True; V2 unlocks every English-name column read
            ' below.
            V2MDB = (36 <= Dt.Tables(SQLStr).Columns.Count)     ' V1:20列,V2:36列
            GameInfo.TextBox02.Enabled = V2MDB

            ' Each open resets the language menus to Japanese only, and the English choices are
            ' hidden entirely for V1 files.
            MenuJapaneseL.Checked = True : MenuJapaneseL.CheckOnClick = True
            MenuEnglishL.Checked = False : MenuEnglishL.CheckOnClick = True
            MenuEnglishL.Visible = V2MDB : MenuEnglishL.Enabled = V2MDB
            MenuJapaneseP.Checked = True : MenuJapaneseP.CheckOnClick = True
            MenuEnglishP.Checked = False : MenuEnglishP.CheckOnClick = True
            MenuEnglishP.Visible = V2MDB : MenuEnglishP.Enabled = V2MDB
            GameNoCombo.ForeColor = If(V2MDB, Color.OrangeRed, SystemColors.WindowText)

            ' 試合情報からデータを取り出す
            If 0 < Dt.Tables(SQLStr).Rows.Count Then
                ' TitleName slots: 0 tournament name, 1 concurrent tournament name, 2 English
                ' name, 3 English venue location, 4 venue location; all start blank so V1 files
                ' leave 2 to 4 empty apart from the fallback below.
                ReDim TitleName(4) : TitleName(0) = "" : TitleName(1) = "" : TitleName(2) = "" : TitleName(3) = "" : TitleName(4) = ""
                ' 大会名
                If IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("大会名")) = False Then
                    TitleName(0) = Dt.Tables(SQLStr).Rows(0000).Item("大会名").ToString.Trim
                    Me.Text = Me.Text + TitleName(0)
                End If
                ' The English title defaults to the Japanese one and is only replaced when a V2
                ' file supplies a non-null English name.
                TitleName(2) = TitleName(0)
                If IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("兼大会名")) = False Then TitleName(1) = Dt.Tables(SQLStr).Rows(0000).Item("兼大会名").ToString.Trim
                If V2MDB Then
                    If IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("大会名英語表記")) = False Then TitleName(2) = Dt.Tables(SQLStr).Rows(0000).Item("大会名英語表記").ToString.Trim
                    If IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("会場所在地英語表記")) = False Then TitleName(3) = Dt.Tables(SQLStr).Rows(0000).Item("会場所在地英語表記").ToString.Trim
                    If IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("会場所在地")) = False Then TitleName(4) = Dt.Tables(SQLStr).Rows(0000).Item("会場所在地").ToString.Trim
                End If

                ' Both Tie_Break slots start from the same database value.
                Tie_Break(0) = CInt(Dt.Tables(SQLStr).Rows(0000).Item("タイブレーク")) : Tie_Break(1) = Tie_Break(0)
                GameInfo.Label26.Text = Tie_Break(0).ToString

                ' リーグ戦フラグ
                League = If(IsDBNull(Dt.Tables(SQLStr).Rows(0000).Item("試合形式")) = False AndAlso "1" = StrConv(Dt.Tables(SQLStr).Rows(0000).Item("試合形式").ToString, VbStrConv.Narrow), True, False)
                '
                MnuJDL.Enabled = True
                ' The title is narrowed to half-width and stripped of spaces first, so a
                ' full-width title such as "ＪＤ． ＬＥＡＧＵＥ" still matches; IndexOf is case-sensitive,
                ' unlike the `=` tests in this file.
                MnuJDL.Checked = (0 <= StrConv(TitleName(0), VbStrConv.Narrow).Replace(" ", "").IndexOf("JD.LEAGUE"))
            End If

        Else
            ' A failed read of the tournament table stops here, leaving the team lists and combos
            ' from any earlier open as they were.
            Return False

        End If

        '------------------------------------------------------------
        ' ﾁｰﾑ名.No取得
        ReDim TeamName(-1) : ReDim TeamNo(-1)
        ' The selection is cleared before the items so no stale index points into the emptied
        ' lists.
        TeamC(0).SelectedIndex = -1 : TeamC(1).SelectedIndex = -1
        TeamC(0).Items.Clear() : TeamC(1).Items.Clear()

        SQLStr = "Team"
        ' Teams are read in team-number order, and the arrays and both team combos share that
        ' order, so a combo's SelectedIndex indexes TeamName, TeamNo and EngTeam directly.
        If Get_DataSet(ConnStr + FilePath, "SELECT * FROM チーム ORDER BY チーム番号", SQLStr, Dt) = True Then
            ' 試合情報からチーム名を取り出す
            If 0 < Dt.Tables(SQLStr).Rows.Count Then
                With Dt.Tables(SQLStr)
                    ReDim TeamName(.Rows.Count - 1)
                    ReDim TeamNo(.Rows.Count - 1)
                    ReDim EngTeam(.Rows.Count - 1)
                    For Ct As Integer = 0 To .Rows.Count - 1
                        TeamName(Ct) = Dt.Tables(SQLStr).Rows(Ct).Item("チーム名").ToString
                        TeamNo(Ct) = CInt(Dt.Tables(SQLStr).Rows(Ct).Item("チーム番号"))
                        ' Without a V2 file or an English name, EngTeam repeats the Japanese name
                        ' so English reports never show a blank team.
                        If V2MDB AndAlso IsDBNull(Dt.Tables(SQLStr).Rows(Ct).Item("チーム名英語表記")) = False Then EngTeam(Ct) = Dt.Tables(SQLStr).Rows(Ct).Item("チーム名英語表記").ToString Else EngTeam(Ct) = TeamName(Ct)
                    Next
                End With

                TeamC(0).Items.AddRange(TeamName)
                TeamC(1).Items.AddRange(TeamName)
            End If
        Else
            Return False
        End If

        '------------------------------------------------------------
        ' 審判者・記録員の項目の登録
        SQLStr = "UMPIRE"
        ' Category 1 feeds the six umpire boxes, 2 the scorer box and 3 the second scorer box, as
        ' the Select Case below maps them.
        GameInfo.ComboBox3.Items.Clear() : GameInfo.ComboBox4.Items.Clear()
        GameInfo.ComboBox5.Items.Clear() : GameInfo.ComboBox6.Items.Clear()
        GameInfo.ComboBox7.Items.Clear() : GameInfo.ComboBox8.Items.Clear()
        GameInfo.ComboBox9.Items.Clear() : GameInfo.ComboBox10.Items.Clear()
        For Ct As Integer = 1 To 3
            ' The English column is only requested for V2 files, so V1 databases without it can
            ' still be queried.
            If Get_DataSet(ConnStr + FilePath, "SELECT 審判・記録員名" + If(V2MDB, ",審判記録員英語表記", "") + " FROM 審判記録員 WHERE 区分=" + Ct.ToString + " ORDER BY 表示順", SQLStr, Dt) Then
                If 0 < Dt.Tables(SQLStr).Rows.Count Then
                    Dim Buf() As String                 ' 一時保管
                    With Dt.Tables(SQLStr)
                        ' Staff(Ct - 1) and Buf have one extra leading blank slot, so combo index
                        ' i and Staff(Ct - 1)(i) refer to the same person and index 0 means nobody
                        ' chosen.
                        ReDim Staff(Ct - 1)(.Rows.Count)
                        ReDim Buf(.Rows.Count)
                        Buf(0) = "" : Staff(Ct - 1)(0) = ""
                        For Lop As Integer = 0 To .Rows.Count - 1
                            Buf(Lop + 1) = Dt.Tables(SQLStr).Rows(Lop).Item("審判・記録員名").ToString
                            If V2MDB AndAlso IsDBNull(Dt.Tables(SQLStr).Rows(Lop).Item("審判記録員英語表記")) = False Then Staff(Ct - 1)(Lop + 1) = Dt.Tables(SQLStr).Rows(Lop).Item("審判記録員英語表記").ToString Else Staff(Ct - 1)(Lop + 1) = ""
                        Next
                    End With
                    ' The same list is added to all six umpire combos, so each umpire position
                    ' chooses from the same people.
                    Select Case Ct
                    Case 1
                        GameInfo.ComboBox3.Items.AddRange(Buf)
                        GameInfo.ComboBox4.Items.AddRange(Buf)
                        GameInfo.ComboBox5.Items.AddRange(Buf)
                        GameInfo.ComboBox6.Items.AddRange(Buf)
                        GameInfo.ComboBox7.Items.AddRange(Buf)
                        GameInfo.ComboBox8.Items.AddRange(Buf)
                    Case 2
                        GameInfo.ComboBox9.Items.AddRange(Buf)
                    Case 3
                        GameInfo.ComboBox10.Items.AddRange(Buf)
                    End Select
                End If
            End If
        Next Ct

        '------------------------------------------------------------
        ' 回戦名
        GameInfo.ComboBox1.Items.Clear() : GameInfo.ComboBox2.Items.Clear()
        For Ct As Integer = 0 To 1
            ' 区分 is compared as a quoted string here, unlike the numeric test for staff; Ct 0
            ' fills ComboBox1 and Ct 1 fills ComboBox2, each with a leading blank entry.
            If Get_DataSet(ConnStr + FilePath, "SELECT ｎ回戦 FROM Ｔｎ回戦 WHERE 区分='" + Ct.ToString + "' ORDER BY 表示順", SQLStr, Dt) Then
                If 0 < Dt.Tables(SQLStr).Rows.Count Then
                    Dim Buf() As String                 ' 一時保管
                    With Dt.Tables(SQLStr)
                        ReDim Buf(.Rows.Count)
                        Buf(0) = ""
                        For Lop As Integer = 0 To .Rows.Count - 1
                            Buf(Lop + 1) = Dt.Tables(SQLStr).Rows(Lop).Item("ｎ回戦").ToString
                        Next
                    End With
                    If Ct = 0 Then
                        GameInfo.ComboBox1.Items.AddRange(Buf)
                    Else
                        GameInfo.ComboBox2.Items.AddRange(Buf)
                    End If
                End If
            End If
        Next Ct

        ' ※2014/01/18 会場の複数対応に伴う追加
        '------------------------------------------------------------
        ' 会場名
        GameInfo.ComboBox11.Items.Clear() : GameInfo.ComboBox11.Text = ""
        ' Every venue query result replaces the previous DataSet, so the reused SQLStr table name
        ' never mixes rows from different queries.
        If Get_DataSet(ConnStr + FilePath, "SELECT 会場名" + If(V2MDB, ",会場名英語表記", "") + " FROM 会場 ORDER BY 表示順", SQLStr, Dt) Then
            If 0 < Dt.Tables(SQLStr).Rows.Count Then
                With Dt.Tables(SQLStr)
                    ' Park is aligned with ComboBox11: both get a blank entry at 0, so a venue at
                    ' combo index i has its English name in Park(i).
                    ReDim Park(Dt.Tables(SQLStr).Rows.Count) : Park(0) = ""
                    GameInfo.ComboBox11.Items.Add("")
                    For Ct As Integer = 0 To .Rows.Count - 1
                        GameInfo.ComboBox11.Items.Add(Dt.Tables(SQLStr).Rows(Ct).Item("会場名").ToString)
                        If V2MDB AndAlso IsDBNull(Dt.Tables(SQLStr).Rows(Ct).Item("会場名英語表記")) = False Then Park(Ct + 1) = Dt.Tables(SQLStr).Rows(Ct).Item("会場名英語表記").ToString Else Park(Ct + 1) = ""
                    Next
                End With
            End If
        End If

        '------------------------------------------------------------
        ' 試合終了理由
        GameInfo.ComboBox12.Items.Clear() : GameInfo.ComboBox12.Text = ""
        ' The end-of-game reasons are fixed entries, not read from the database.
        GameInfo.ComboBox12.Items.Add("コールドゲーム")
        GameInfo.ComboBox12.Items.Add("タイブレーク")
        GameInfo.ComboBox12.Items.Add("引き分け")
        GameInfo.ComboBox12.Items.Add("時間切れ")

        '------------------------------------------------------------
        ' ※2007.02.24
        '	棄権試合番号欄を作成
        GameNoCombo.Items.Clear() : GameNoCombo.Text = "0" ' ※試合数入力欄
        ' Game numbers for the withdrawal selector are loaded only when at least one team exists;
        ' otherwise the box stays disabled.
        If 0 < TeamName.Count Then
            If Get_DataSet(ConnStr + FilePath, "SELECT 試合番号 FROM 試合情報 ORDER BY 試合番号", SQLStr, Dt) Then
                If 0 < Dt.Tables(SQLStr).Rows.Count Then
                    For Ct As Integer = 0 To Dt.Tables(SQLStr).Rows.Count - 1
                        GameNoCombo.Items.Add(Dt.Tables(SQLStr).Rows(Ct).Item("試合番号").ToString)
                    Next
                End If ' 0 < .Rows.Count
            End If 'End If Get_DataSet(ConnStr + FilePath
            GameNoCombo.Enabled = True
        Else
            GameNoCombo.Enabled = False
        End If 'End If 0 < TeamName.Count (2006.5.9 追記)

        '------------------------------------------------------------
        If 0 < TeamName.Count Then   ' (2006.5.9 追記) V12.0-
            ' All later work uses a copy under LogPath, so the chosen database itself is only read
            ' here.
            inFilePath = Path.Combine(LogPath, "WindmillData.mdb")      ' MDBファイル名取得
            rdWindmill = If(ExeMode = 0, FilePath, "")   ' 正規のWindmillなら名称を編集する  18/12/18
            ' The copy overwrites any earlier working file and is skipped when the chosen file
            ' already is the working file.
            If inFilePath <> FilePath Then File.Copy(FilePath, inFilePath, True)
            ' Me.Tag keeps the working copy's full connection string for the rest of the form to
            ' reuse.
            Me.Tag = ConnStr + inFilePath   ' 開かれているDBのConnStrを格納しておく
            Return True
        Else
            Return False
        End If 'End If 0 < TeamName.Count (2006.5.9 追記) V12.0-

    End Function 'SUB: OpenDB 


    ''' <summary>
    ''' Returns True only if no runtime error occurred; on failure retData holds an empty DataSet,
    ''' so callers must check the result before reading a table.
    ''' </summary>
    Public Function Get_DataSet(ByVal CnStr As String, ByVal QStr As String, ByVal TblName As String, ByRef retData As DataSet, ByVal ParamArray Values() As Object) As Boolean
        '----------------------------------------------------------------------------
        '   機能：   Dataset 処理
        '   引数：   CnStr      I   接続情報
        '          ： QStr       I   検索文字列
        '          ： TblName    I   テーブル名
        '          ： retData    O   処理結果を返すデータセット
        '          ： Values     I   ? の位置に順に渡す値
        '   戻値：   True/False
        '   備考：   
        '----------------------------------------------------------------------------

        Dim Ret As Boolean

        Err.Clear()

        ' Errors are trapped with Resume Next, so a bad connection string, missing table or SQL
        ' error simply runs through to the Err.Number test below.
        On Error Resume Next

        ' Each call replaces retData with a new DataSet, discarding whatever tables the caller's
        ' previous query left in it.
        retData = New DataSet

        Using Cn As New OleDb.OleDbConnection()
            '! Session DB接続子作成
            Cn.ConnectionString = CnStr
            Using SAd As New OleDb.OleDbDataAdapter(QStr, Cn)
                For Each Value As Object In Values
                    ' OLE DB parameters are positional, so Values must follow the order of the ?
                    ' markers in QStr; the name "?" itself carries no meaning.
                    SAd.SelectCommand.Parameters.AddWithValue("?", Value)
                Next
                retData.Clear()
                ' Fill opens and closes the connection itself, so no explicit Open is needed.
                SAd.Fill(retData, TblName)
            End Using
        End Using

        Ret = (Err.Number = 0)

        Err.Clear()

        On Error GoTo 0

        Return Ret

    End Function


    ''' <summary>
    ''' Any exception from opening, binding or executing is shown in a message box owned by owner
    ''' and turned into a False result.
    ''' </summary>
    Public Function Cmd_Execute(ByVal owner As IWin32Window, ByVal CnStr As String, ByVal QStr As String, ByVal ParamArray Values() As Object) As Boolean
        '----------------------------------------------------------------------------
        '   機能：   アクセスDBの更新処理
        '   引数：   owner      I   エラー表示の親ウィンドウ
        '          ： CnStr      I   接続情報
        '          ： QStr       I   更新SQL（? の位置に Values を順に渡す）
        '   戻値：   True=更新成功、False=更新時Error発生
        '----------------------------------------------------------------------------
        Try
            Using Cn As New OleDb.OleDbConnection(CnStr)
                Cn.Open()
                Using cmd As New OleDb.OleDbCommand(QStr, Cn)
                    For Each Value As Object In Values
                        ' A Nothing value is sent as DBNull.Value so the column is written as
                        ' NULL.
                        cmd.Parameters.AddWithValue("?", If(Value, DBNull.Value))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' The caption 転送エラー is used for every failure, whatever the statement was.
            MessageBox.Show(owner, ex.Message, "転送エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Fills the 速報 sheet of an embedded template from the game-info dialog and main-form labels,
    ''' saves it as rFileName plus a matching .pdf, then prints one of them when PrintFlag is set.
    ''' </summary>
    Private Sub Create_GameReports(ByVal rFileName As String, ByVal PrintFlag As Boolean)
        '----------------------------------------------------------------------------
        '	機能：得点速報Excel作成処理
        '	引数：I   rFileName     書き込み成果物のファイル名
        '       : I   PrintFlag     印刷フラグ
        '	備　考：得点速報用Excelをファイル名にしたがって生成する
        '----------------------------------------------------------------------------

        ' Excel作成

        Dim BooksName As String = My.Application.Info.Title + ".GameReports.xls"        ' Excelテンプレートファイル名
        ' The template is read from an embedded resource whose name starts with the application
        ' title, so changing the title or resource name breaks the lookup.
        Dim BooksStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(BooksName)
        ' The book is opened under BookID(0), and SelectBook makes it the target of all the cell
        ' writes that follow.
        XlsCrt.OpenBookEmbedEx(rFileName, BooksStream, BookID(0))
        XlsCrt.SelectBook(BookID(0))

        ' Excel転記
        Dim LstView() As ListView

        With XlsCrt
            ' シート選択

            .DeleteSheet(.SheetNo2("記録J"), 1)
            ' The two record sheets are deleted so only the 速報 sheet is saved and exported.
            .DeleteSheet(.SheetNo2("記録E"), 1)

            ' Every .Cell call below writes to this sheet, addressed as an anchor cell plus two
            ' offsets.
            .SheetNo = .SheetNo2("速報")

            ' 試合番号
            .Cell("A1", 24, 2).Long = GameNo
            ' 大会名
            .Cell("A1", 0, 0).Str = TitleName(0)
            ' With no concurrent title, that row is shrunk to a third of its height instead of
            ' being left blank.
            If TitleName(1) <> "" Then .Cell("A1", 0, 1).Str = "兼 " + TitleName(1) Else .Cell("A1", 0, 1).RowHeight /= 3
            ' 日目・月日
            .Cell("A1", 0, 4).Str = "第" + StrConv(GameInfo.TextBox2.Text, VbStrConv.Wide) + "日目"
            ' CDate requires Label27 to hold a parseable date; the time cells below turn "13:05"
            ' into "13時05分" and durations such as "1:25" into "1時間25分".
            .Cell("A1", 3, 4).Str = Format(CDate(GameInfo.Label27.Text), "yyyy年M月d日")
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            ' 回戦
            .Cell("A1", 9, 4).Str = GameInfo.ComboBox1.Text
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            ' 会場名
            .Cell("A1", 14, 4).Str = GameInfo.ComboBox11.Text
            ' 試合開始時刻
            .Cell("A1", 3, 5).Str = GameInfo.Label28.Text.Replace(":", "時") + "分"
            ' 試合終了時刻
            .Cell("A1", 9, 5).Str = GameInfo.Label29.Text.Replace(":", "時") + "分"
            ' 試合時間
            .Cell("A1", 15, 5).Str = GameInfo.Label30.Text.Replace(":", "時間") + "分"
            ' 延長時間
            .Cell("A1", 22, 5).Str = GameInfo.Label31.Text.Replace(":", "時間") + "分"
            ' 審判名
            .Cell("A1", 3, 7).Str = GameInfo.ComboBox3.Text
            ' The six umpire combos fill a grid of cells in the same order they were filled in
            ' OpenDB.
            .Cell("A1", 3, 8).Str = GameInfo.ComboBox4.Text
            .Cell("A1", 10, 7).Str = GameInfo.ComboBox5.Text
            .Cell("A1", 10, 8).Str = GameInfo.ComboBox6.Text
            ' 副審判名
            .Cell("A1", 16, 7).Str = GameInfo.ComboBox7.Text
            .Cell("A1", 16, 8).Str = GameInfo.ComboBox8.Text
            ' 記録員名
            .Cell("A1", 22, 7).Str = GameInfo.ComboBox9.Text
            ' IT記録員名
            .Cell("A1", 22, 8).Str = GameInfo.ComboBox10.Text
            ' チーム名（先攻・後攻）
            .Cell("A1", 0, 11).Str = Label98.Text
            ' チーム名（１回表・２回表）
            .Cell("A1", 0, 16).Str = Label98.Text
            ' チーム名（１回裏・２回裏）
            .Cell("A1", 12, 16).Str = Label98.Text
            ' コールドゲーム・同点・ｻﾖﾅﾗ
            .Cell("A1", 0, 12).Str = Label114.Text
            ' Label114 is written into three cells, one per section of the sheet.
            .Cell("A1", 6, 16).Str = Label114.Text
            .Cell("A1", 19, 16).Str = Label114.Text
            ' 得点
            For Ct As Integer = PointL.GetLowerBound(0) To PointL.GetUpperBound(0)
                ' PointL(Ct, Ct2) puts the team index Ct in the second offset and Ct2 in the
                ' first, so each team gets its own row of scores.
                For Ct2 As Integer = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                    .Cell("G12", Ct2, Ct).Str = PointL(Ct, Ct2).Text
                Next Ct2
                ' Integer.Parse throws if a total label is blank or non-numeric, which would stop
                ' the report before the book is closed.
                .Cell("U12", 0, Ct).Long = Integer.Parse(TlPoint(Ct).Text)
            Next
            ' The four game-info labels are written as numbers in two pairs, one pair per team
            ' row.
            .Cell("U12", 2, 0).Long = Integer.Parse(GameInfo.Label45.Text)
            .Cell("U12", 4, 0).Long = Integer.Parse(GameInfo.Label46.Text)
            .Cell("U12", 2, 1).Long = Integer.Parse(GameInfo.Label48.Text)
            .Cell("U12", 4, 1).Long = Integer.Parse(GameInfo.Label49.Text)
            ' 打順
            LstView = {GameInfo.ListView02, GameInfo.ListView12} ' {先攻}, {後攻}
            ' Index 0 is the team batting first and 1 the team batting second; the second team's
            ' columns start 6 to the right of the first team's.
            For Idx As Integer = LstView.GetLowerBound(0) To LstView.GetUpperBound(0)
                For Ct As Integer = 0 To LstView(Idx).Items.Count - 1
                    .Cell("A19", 6 * Idx, Ct).Str = LstView(Idx).Items(Ct).Text                  ' 打順
                    .Cell("A19", 6 * Idx + 1, Ct).Str = LstView(Idx).Items(Ct).SubItems(2).Text  ' 区分 本, 三, 二
                Next Ct
            Next Idx
            ' 選手名
            LstView = {GameInfo.ListView03, GameInfo.ListView13} ' {先攻}, {後攻}
            ' Names come from the second column of each list, again with a 6-column shift per
            ' team.
            For Idx As Integer = LstView.GetLowerBound(0) To LstView.GetUpperBound(0)
                For Ct As Integer = 0 To LstView(Idx).Items.Count - 1
                    .Cell("B27", 6 * Idx, Ct).Str = LstView(Idx).Items(Ct).SubItems(1).Text ' 選手名
                Next Ct
            Next Idx
            '
            LstView = {GameInfo.ListView01, GameInfo.ListView11} ' {先攻}, {後攻}
            ' Entries are grouped by the 本, 三, 二 values in the third column, in that order, and
            ' listed one per row beneath one another.
            For Idx As Integer = LstView.GetLowerBound(0) To LstView.GetUpperBound(0)
                ' tp and vp are re-created for each team, so the counts in vp start from zero
                ' again for the second team.
                Dim tp() As String = {"本", "三", "二"}
                Dim vp(2) As Integer
                Dim ctn As Integer = 0
                For Ct As Integer = tp.GetLowerBound(0) To tp.GetUpperBound(0)
                    For Lop As Integer = 0 To LstView(Idx).Items.Count - 1
                        If tp(Ct) = LstView(Idx).Items(Lop).SubItems(2).Text Then ' 該当する場合は出力する
                            ' The "(本)"-style label goes only beside the first person of each
                            ' kind, e.g. two 三 entries give "(三)" on the first row and a blank on
                            ' the second.
                            If vp(Ct) = 0 Then
                                .Cell("M18", 7 * Idx, ctn).Str = "(" + tp(Ct) + ")"
                            End If
                            .Cell("O18", 7 * Idx, ctn).Str = LstView(Idx).Items(Lop).SubItems(1).Text
                            Dim n As Integer = Integer.Parse(LstView(Idx).Items(Lop).SubItems(3).Text)
                            If 2 <= n Then
                                ' For n of 2 or more a circled number is written by offsetting
                                ' from ②, e.g. n = 3 gives the character one past ②; this relies
                                ' on those characters having consecutive ANSI codes.
                                .Cell("S18", 7 * Idx, ctn).Str = Chr(Asc("②") + n - 2).ToString
                            End If

                            vp(Ct) += 1
                            ' ctn counts rows across all three kinds, so groups follow each other
                            ' without gaps.
                            ctn += 1
                        End If
                    Next Lop
                Next Ct
            Next Idx
            ' 審判委員長，審判，記録員
            .Cell("B34", 0, 0).Str = GameInfo.TextBox00.Text
            ' 公式記録員（Official Scorer）
            .Cell("B35", 0, 0).Str = GameInfo.TextBox01.Text.Replace(vbCr, "")

            ' League games fill the team names and win-loss-draw records; tournament games delete
            ' that record row instead.
            If League Then
                ' リーグ戦
                .Cell("D14", 0, 0).Str = Label98.Text
                .Cell("N14", 0, 0).Str = Label114.Text
                ' A record is built as e.g. "3勝1敗0分" from the three text boxes, whatever they
                ' contain.
                .Cell("J14", 0, 0).Str = GameInfo.TextBox5.Text + "勝" + GameInfo.TextBox6.Text + "敗" + GameInfo.TextBox7.Text + "分"
                .Cell("T14", 0, 0).Str = GameInfo.TextBox8.Text + "勝" + GameInfo.TextBox9.Text + "敗" + GameInfo.TextBox10.Text + "分"
            Else
                ' トーナメント
                .RowDelete(13, 1)
            End If

            ' Print
            XlsCrt.PrintArea(0, 0, 25, 44)
            ' The page setup is applied before closing so the PDF export uses it.
            XlsCrt.Size(PageOrientation.Landscape, 95, PaperKind.A4)
            XlsCrt.Margin(13, 8, 10, 10, 5, 5)
            XlsCrt.Center = PageCenter.Both

            ' close
            .CloseBookEx(True, BookID(0), rFileName.Replace(".xls", ".pdf"), False)
            ' The template stream is closed only after the book built from it has been closed.
            BooksStream.Close()
        End With

        ' Printing uses Excel when ExcelPro is set, otherwise the PDF through Print_PDF when
        ' AdobePath is set, otherwise the shell's print verb.
        If PrintFlag Then
            ' Print
            If ExcelPro Then
                Print_Excel(rFileName, 0, "", False) ' 印刷
            Else
                If "" <> AdobePath Then
                    Print_PDF(rFileName.Replace(".xls", ".pdf"))
                Else
                    '
                    Dim myProcess As New Process
                    ' The .xls file is printed when CommandCheck(".xls", "print") returns True;
                    ' otherwise the PDF made above is printed.
                    myProcess.StartInfo.FileName = If(CommandCheck(".xls", "print"), rFileName, rFileName.Replace(".xls", ".pdf"))
                    myProcess.StartInfo.Verb = "print"
                    '
                    myProcess.Start()
                End If
            End If
        End If

    End Sub
End Class
