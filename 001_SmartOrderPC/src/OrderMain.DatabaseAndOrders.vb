Option Compare Text

Imports JalvoRia.ExcelCreator
Imports System.IO
Imports System.Text

Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

#Region " タイトル名の取得"
    ''' <summary>
    ''' Resets the form, then loads the tournament header and team list from the chosen database
    ''' file. Every label and output button is cleared or disabled first, so any early exit on a
    ''' read error leaves the form empty. Only Button0, Button13 and Button1 are re-enabled, and
    ''' only after at least one team row has been read.
    ''' </summary>
    Private Sub GetTitleName(FilePath As String)

        Label6.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label5.Text = ""
        GameNoLabel.Text = ""

        TeamNoLabel0.Text = ""
        TeamNoLabel1.Text = ""
        TeamNameLabel0.Text = ""
        PrefLabel0.Text = ""
        TeamNameLabel1.Text = ""
        PrefLabel1.Text = ""

        Button0.Enabled = False
        Button1.Enabled = False
        Button3.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button8.Enabled = False

        Button13.Enabled = False

        ' An empty (-1,-1) array makes TeamData.GetUpperBound(1) return -1.
        ' RadioButton3_CheckedChanged checks that value to keep Button13 disabled, and the lookup
        ' loops in ReadOrder then find no match.
        ReDim TeamData(-1, -1)

        Dim TableName As String = "GAME"
        Dim myData As New DataSet

        If Get_DataSet(ConnStr + FilePath, "SELECT * FROM 大会名", TableName, myData) = False Then
            MessageBox.Show(Me, "データファイルを読込みできません。", "データエラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' These defaults stay in effect when the header row lacks a value. JDL is set directly
        ' because unchecking an already unchecked CheckBox1 raises no CheckedChanged event.
        TieBreak = 8
        League = False
        JDL = "0"
        CheckBox1.Checked = False

        ReDim Stadium(1)

        Stadium(0) = ""
        Stadium(1) = ""

        If 0 < myData.Tables(TableName).Rows.Count Then
            Label4.Text = myData.Tables(TableName).Rows(0)("大会名").ToString()
            Stadium(0) = myData.Tables(TableName).Rows(0)("会場").ToString()
            ' The venue address is read only when the table has more than 27 columns, so a file
            ' without that column still loads with Stadium(1) left empty.
            If 27 < myData.Tables(TableName).Columns.Count Then Stadium(1) = myData.Tables(TableName).Rows(0)("会場所在地").ToString()
            TieBreak = CType(myData.Tables(TableName).Rows(0)("タイブレーク"), Integer)

            ' All later queries and updates go to the working copy at DBPath, not to the chosen
            ' file. Choosing DBPath itself skips the copy.
            If FilePath <> DBPath Then File.Copy(FilePath, DBPath, True)

            If Not IsDBNull(myData.Tables(TableName).Rows(0)("試合形式")) Then
                ' The value is trimmed and narrowed, so both "1" and a full-width "１" set League
                ' to True. Any other value, such as "0" or "2", sets it to False.
                League = "1" = StrConv(Trim(myData.Tables(TableName).Rows(0)("試合形式").ToString), VbStrConv.Narrow)
            End If
        Else
            MessageBox.Show(Me, "大会名を読込みできません。", "データエラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'リーグ用の試合速報を作成するか？
        CheckBox1.Checked = 0 <= StrConv(Label4.Text, VbStrConv.Narrow, 0).Replace(" ", "").IndexOf("JD.LEAGUE")

        ' For non-league files the game-number spinner is synced with ＭＴ１ row 2, and that value is
        ' kept only if it lies in the range 10 to 29.
        If CheckBox1.Checked = False Then
            Dim MinLng As Integer = 29
            Dim cmdText As String = "INSERT INTO ＭＴ１ (試合番号,情報ＩＤ) VALUES (29,2)"
            If Get_DataSet(ConnStr + FilePath, "SELECT 試合番号 FROM ＭＴ１ WHERE 情報ＩＤ=2", TableName, myData) Then
                If 0 < myData.Tables(TableName).Rows.Count Then
                    ' A stored 15 is kept and no SQL runs. A stored 5, 40 or Null is rewritten to
                    ' 29 by the UPDATE. If the query fails or returns no row, the prepared INSERT
                    ' creates the row with 29.
                    If Not IsDBNull(myData.Tables(TableName).Rows(0)("試合番号")) AndAlso
                        (myData.Tables(TableName).Rows(0)("試合番号") >= 10 And
                        myData.Tables(TableName).Rows(0)("試合番号") <= 29) Then

                        MinLng = myData.Tables(TableName).Rows(0)("試合番号")
                        cmdText = ""
                    Else
                        cmdText = "UPDATE ＭＴ１ SET 試合番号=" & MinLng.ToString & " WHERE 情報ＩＤ=2"
                    End If
                End If
            End If
            UpDown2.Value = MinLng
            If cmdText <> "" Then
                ' The write goes to the DBPath copy. It has the same content as FilePath because
                ' of the copy made above.
                Cmd_Execute(ConnStr & DBPath, cmdText)
            End If

        End If

        TableName = "TEAM"
        myData = New DataSet

        If Get_DataSet(ConnStr & DBPath, "SELECT * FROM チーム ORDER BY チーム番号", TableName, myData) = False Then
            MessageBox.Show(Me, "チームデータを読込みできません。", "データエラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim Cnt As Integer = 0
        ' TeamData columns hold one team each. Row 0 is the team number, row 1 the name and row 2
        ' the shortened prefecture, in team-number order.
        ReDim TeamData(2, 0)
        For cc = 0 To myData.Tables(TableName).Rows.Count - 1
            ReDim Preserve TeamData(2, Cnt)
            TeamData(0, Cnt) = myData.Tables(TableName).Rows(cc)("チーム番号").ToString()
            TeamData(1, Cnt) = myData.Tables(TableName).Rows(cc)("チーム名").ToString()
            TeamData(2, Cnt) = myData.Tables(TableName).Rows(cc)("都道府県").ToString()
            ' "　"=全角スペース(2byte)を削除
            TeamData(2, Cnt) = TeamData(2, Cnt).Replace("　", "")
            TeamData(2, Cnt) = TeamData(2, Cnt).Replace(" ", "")
            '" 府 県 都"の文字を削除
            TeamData(2, Cnt) = TeamData(2, Cnt).Replace("県", "")
            TeamData(2, Cnt) = TeamData(2, Cnt).Replace("府", "")
            TeamData(2, Cnt) = TeamData(2, Cnt).Replace("東京都", "東京")
            Cnt += 1
        Next

        If Cnt = 0 Then
            MessageBox.Show(Me, "チーム登録がありません。", "データエラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Resetting to an empty array makes later checks see no teams. The stale (2,0) shape
            ' that ReDim created is not left behind.
            ReDim TeamData(-1, -1)
            Exit Sub
        End If

        Button0.Enabled = True
        Button13.Enabled = True
        Button1.Enabled = True

    End Sub
#End Region


#Region " 終了 "
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub
#End Region


#Region " DBファイルを開く "
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call dbOpen()
    End Sub

    ''' <summary>
    ''' The database is loaded only if a file was chosen. Get_Team and Get_Order run even when
    ''' GetTitleName exits early on a read error.
    ''' </summary>
    Private Sub dbOpen()
        '
        '   デーダベースを開く
        Dim FilePath As String

        FilePath = GetOpenName("Windmillファイル(*.mdb)|*.mdb|すべてのファイル(*.*)|*.*", 1)
        'ファイル選択された？
        If "" <> FilePath Then

            Call GetTitleName(FilePath)
            Call Get_Team(False)
            Call Get_Order(False)

        End If

    End Sub
#End Region


#Region " データ "
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim FilePath As String = GetOpenName("名簿ファイル(*.xls;*.xlsx)|*.xls;*.xlsx", 1)
        If "" <> FilePath Then SetStaffFile(FilePath)
    End Sub

    ''' <summary>
    ''' The roster is kept in DBFolder under the fixed StaffFile name. Its extension follows the
    ''' source: ".xlsx" in any letter case (Option Compare Text) stays ".xlsx", and anything else
    ''' becomes ".xls".
    ''' </summary>
    Private Sub SetStaffFile(FilePath As String)
        Dim Ext As String = If(".xlsx" = Path.GetExtension(FilePath), ".xlsx", ".xls")
        StaffPath = Path.Combine(DBFolder, StaffFile & Ext)
        If FilePath <> StaffPath Then File.Copy(FilePath, StaffPath, True)
        '両方あると.xlsが読まれるので、もう一方の形式は消しておく
        Dim OtherPath As String = Path.Combine(DBFolder, StaffFile & If(".xls" = Ext, ".xlsx", ".xls"))
        ' Removing the other format leaves exactly one roster file, so StaffPath is the one that
        ' gets read.
        If File.Exists(OtherPath) Then File.Delete(OtherPath)

        MessageBox.Show(Me, "名簿ファイルを登録しました。", "名簿ファイル", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Exports teams for the CSV team list. DataMode 1 means teams chosen from ListBox2 and 0 means
    ''' all teams, and this value is written to the header line.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim TeamList(,) As String
        Dim DataMode As Integer = 0

        If RadioButton4.Checked Then
            '選択したチーム
            DataMode = 1
            ReDim TeamList(1, ListBox2.SelectedItems.Count - 1)
            For cc = 0 To ListBox2.SelectedItems.Count - 1
                ' Each selected item is indexed by column name, so ListBox2 must be bound to rows
                ' that have チーム番号 and チーム名 columns.
                TeamList(0, cc) = ListBox2.SelectedItems(cc)("チーム番号").ToString()
                TeamList(1, cc) = ListBox2.SelectedItems(cc)("チーム名").ToString()
            Next
        Else
            '全チーム
            ReDim TeamList(1, TeamData.GetUpperBound(1))
            For cc = 0 To TeamData.GetUpperBound(1)
                TeamList(0, cc) = TeamData(0, cc)
                TeamList(1, cc) = TeamData(1, cc)
            Next
        End If

        Dim fName As String = GetSaveFileName("試合データ(*.csv)|*.csv", 1, "csv", "TeamList.csv")
        If "" = fName Then Exit Sub
        If CreateAceDataT(TeamList, fName, DataMode) Then
            MessageBox.Show(Me, "ファイルを出力しました。", "試合データ作成", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CreateButton_Click(sender As Object, e As EventArgs) Handles CreateButton.Click
        ' SelectedItem must not be empty. RadioButton3_CheckedChanged enables CreateButton only
        ' when ListBox1 has a selection.
        Dim GameNo As String = ListBox1.SelectedItem.ToString()

        Dim fName As String = GetSaveFileName("打順データ(*.csv)|*.csv", 1, "csv", "OrderList" & GameNo & ".csv")
        If "" = fName Then Exit Sub
        '先攻、後攻の順
        If GetOrderList1(fName, GameNo, 0) AndAlso GetOrderList1(fName, GameNo, 1) Then
            MessageBox.Show(Me, "ファイルを出力しました。", "打順データ作成", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, "打順データを作成できません。", "打順データ作成", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ' 試合番号で選ぶ（打順データ、全チームの試合データ）か、チーム名で選ぶ（選択チームの試合データ）か
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged, RadioButton4.CheckedChanged,
                                                                                   ListBox1.SelectedIndexChanged, ListBox2.SelectedIndexChanged
        ' One handler serves both radio buttons and both lists. It re-evaluates every dependent
        ' Enabled state whenever any of them changes.
        ListBox1.Enabled = RadioButton3.Checked
        ListBox2.Enabled = RadioButton4.Checked
        CreateButton.Enabled = RadioButton3.Checked AndAlso 0 <= ListBox1.SelectedIndex
        Button13.Enabled = 0 <= TeamData.GetUpperBound(1) AndAlso (RadioButton3.Checked OrElse 0 < ListBox2.SelectedItems.Count)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        JDL = If(CheckBox1.Checked, "1", "0")
    End Sub
#End Region


    ''' <summary>
    ''' Returns the chosen full path, or "" when the dialog is cancelled. Every caller treats "" as
    ''' cancel.
    ''' </summary>
    Private Function GetSaveFileName(fFilter As String, fIndex As Integer, fExt As String, Optional defFile As String = "") As String


        Dim sfd As New SaveFileDialog
        Dim sFile As String = ""

        'デフォルトファイル名を指定
        sfd.FileName = defFile
        'デフォルトディレクトリを指定
        sfd.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        '[ファイルの種類]を指定
        'winmillファイル　*.mdb|*.mdb|すべてのファイル(*.*)|*.*
        sfd.Filter = fFilter
        sfd.FilterIndex = fIndex
        'タイトルを設定
        sfd.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元
        sfd.RestoreDirectory = True
        '既に存在するファイル名を指定したときに警告する
        sfd.OverwritePrompt = True
        '存在しないパスが指定されたとき警告
        sfd.CheckPathExists = True
        '既定の拡張子を指定
        sfd.DefaultExt = fExt
        '拡張子の自動設定
        sfd.AddExtension = True

        If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'sFileにフルパス(ファイル名含む)で取得

            sFile = sfd.FileName
        End If

        Return sFile

    End Function

    ''' <summary>
    ''' Writes the team-list CSV in two passes. Team blocks go first to a temporary file, because
    ''' the header needs the largest roster size, which is known only after every team has been
    ''' read.
    ''' </summary>
    Private Function CreateAceDataT(ByRef TeamList(,) As String, fName As String, DataMode As Integer) As Boolean

        ' The staff list stays empty when no roster is registered or the file is missing. Each
        ' team then gets the default blank staff fields.
        Dim StaffList(,) As String = New String(-1, -1) {}

        If "" <> StaffPath Then
            If True = File.Exists(StaffPath) Then
                'ファイルが存在する
                Call GetStaffData(StaffPath, StaffList)
            End If
        End If

        Dim tmpName As String = Path.Combine(ZipFolder, "tempTeamData.csv")

        Dim playercnt As Integer = 0
        Dim teamcnt As Integer = TeamList.GetUpperBound(1) + 1

        Try
            Dim sd As New StreamWriter(tmpName, False, Encoding.UTF8)

            For cc = 0 To TeamList.GetUpperBound(1)
                Dim sName() As String = {}
                Dim sPos() As String = {}
                Dim sNo() As String = {}

                ' Ten commas give ten empty fields. Every team line therefore has the same width,
                ' with or without staff data.
                Dim StaffData As String = New String(","c, 10)

                If 0 < StaffList.Length Then
                    For xx = 0 To StaffList.GetUpperBound(1)
                        ' The first staff row whose column 0 equals the team number supplies its
                        ' fields from column 2 onward, each preceded by a comma.
                        If StaffList(0, xx) = TeamList(0, cc) Then
                            StaffData = ""
                            For xy = 2 To StaffList.GetUpperBound(0)
                                StaffData = StaffData & "," & StaffList(xy, xx)
                            Next

                            Exit For
                        End If

                    Next
                End If

                ' A team block is four lines. The first holds the sequence number, team number,
                ' name and staff fields, followed by the player names, positions and numbers.
                sd.Write((cc + 1).ToString & "," & TeamList(0, cc) & "," & TeamList(1, cc) & StaffData)
                sd.Write(Environment.NewLine)

                Get_PLayerData(TeamList(0, cc), sName, sNo, sPos)

                ' playercnt ends up as the largest roster. For example, teams of 18, 25 and 20
                ' players give 25.
                If playercnt < sName.Length Then playercnt = sName.Length

                sd.Write(String.Join(",", sName))
                sd.Write(Environment.NewLine)
                sd.Write(String.Join(",", sPos))
                sd.Write(Environment.NewLine)
                sd.Write(String.Join(",", sNo))
                sd.Write(Environment.NewLine)
            Next

            sd.Close()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "ファイル出力エラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
        Try
            Dim sd As New StreamWriter(fName, False, Encoding.UTF8)

            ' The header's first line identifies the format as TeamList with the DataMode. The
            ' second line carries the title, tiebreak, team count, game-number spinner, maximum
            ' roster size and JDL flag.
            sd.Write(My.Application.Info.ProductName.ToString & "," & My.Application.Info.Version.ToString & ",TeamList," & DataMode.ToString)
            sd.Write(Environment.NewLine)

            sd.Write(Label4.Text & "," & TieBreak.ToString & "," & teamcnt.ToString & "," & UpDown2.Value.ToString & "," & playercnt.ToString & "," & JDL)
            sd.Write(Environment.NewLine)

            ' rdTempFile returns "" after showing its own message if reading fails. In that case
            ' only the two header lines are written, and the function still returns True.
            sd.Write(rdTempFile(tmpName))

            sd.Close()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "ファイル出力エラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        ' The temporary file is deleted only when both passes succeed. After a failure it stays in
        ' ZipFolder.
        File.Delete(tmpName)
        Return True

    End Function

    ''' <summary>
    ''' Returns the whole file as UTF-8 text, or "" after a warning message.
    ''' </summary>
    Private Function rdTempFile(tmpFileName As String) As String


        Dim tmpData As String = ""
        Try


            Dim sr As New StreamReader(tmpFileName, Encoding.UTF8)
            tmpData = sr.ReadToEnd()
            sr.Close()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "ファイル読込みエラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Return tmpData

    End Function

    ''' <summary>
    ''' Returns 1 when both teams in the two order files are known, and 0 otherwise. The code reads
    ''' indexes 0 and 1, so any non-empty result from GetOpenName2 must hold two paths.
    ''' </summary>
    Private Function ReadOrder() As Integer
        Dim OrderPath As String() = GetOpenName2()

        If OrderPath.Length = 0 Then Return 0

        ' The file written earlier becomes Order0.csv. When path 0 is older, xcnt is 0 and the
        ' order is kept. Otherwise xcnt is 1, and Xor swaps 0 and 1.
        Dim xcnt As Integer = If(File.GetLastWriteTime(OrderPath(0)) < File.GetLastWriteTime(OrderPath(1)), 0, 1)

        File.Copy(OrderPath(0 Xor xcnt), Path.Combine(WorkFolder, "Order0.csv"), True)
        File.Copy(OrderPath(1 Xor xcnt), Path.Combine(WorkFolder, "Order1.csv"), True)

        Dim GameNo As Integer
        Dim TeamNo0, TeamNo1 As String
        Dim xx As Integer

        GameNoLabel.Text = ""

        TeamNoLabel0.Text = ""
        TeamNoLabel1.Text = ""
        TeamNameLabel0.Text = ""
        PrefLabel0.Text = ""
        TeamNameLabel1.Text = ""
        PrefLabel1.Text = ""

        ' In a name like Order012_007, characters 9–11 hold the team number. Assigning them to the
        ' Integer removes leading zeros, so "007" becomes "7", which matches the TeamData numbers.
        GameNo = Path.GetFileNameWithoutExtension(OrderPath(0 Xor xcnt)).Substring(9, 3)
        TeamNo0 = GameNo.ToString()

        GameNo = Path.GetFileNameWithoutExtension(OrderPath(1 Xor xcnt)).Substring(9, 3)
        TeamNo1 = GameNo.ToString()

        For xx = 0 To TeamData.GetUpperBound(1)
            If TeamNo0 = TeamData(0, xx) Then
                TeamNameLabel0.Text = TeamData(1, xx)
                PrefLabel0.Text = TeamData(2, xx)
                Exit For
            End If
        Next

        ' When no team matches, the loop ends with xx one past the upper bound.
        If xx > TeamData.GetUpperBound(1) Then Return (0)

        For xx = 0 To TeamData.GetUpperBound(1)
            If TeamNo1 = TeamData(0, xx) Then
                TeamNameLabel1.Text = TeamData(1, xx)
                PrefLabel1.Text = TeamData(2, xx)
                Exit For
            End If
        Next

        If xx > TeamData.GetUpperBound(1) Then
            ' The first team's labels, already filled, are cleared, so a partial match shows
            ' nothing.
            TeamNameLabel0.Text = ""
            PrefLabel0.Text = ""
            Button10.Enabled = False
            Return (0)
        End If

        ' Characters 5–7 hold the game number, so "012" shows as "12".
        GameNo = Path.GetFileNameWithoutExtension(OrderPath(0 Xor xcnt)).Substring(5, 3)
        GameNoLabel.Text = GameNo.ToString
        TeamNoLabel0.Text = TeamNo0
        TeamNoLabel1.Text = TeamNo1


        Return (1)
    End Function

    ''' <summary>
    ''' Reads one order CSV and writes it into the open Crt1 book using the layout for Mode: 0 for
    ''' the lineup card, 1 for the score card and any other value for the start list. For Index 0
    ''' and 1 it also stores the order in the database. It returns 1 on success and 0 on any format
    ''' or read failure.
    ''' </summary>
    Private Function PutOrder(Mode As Integer, Index As Integer) As Integer
        Dim wName As String     ' 打順表名
        Dim teamNo As String    ' チーム番号
        Dim sheetNo As Integer  ' シート番号
        Dim GameNo As String    ' 試合番号

        ' Even indexes are first-batting and odd ones second-batting. For example, 4 and 24 give
        ' 0, while 5 and 25 give 1.
        sheetNo = Index And 1
        ' 先攻/後攻の判定 0:先攻 1:後攻
        Select Case sheetNo
            Case 0
                ' OrderMode decides which loaded file bats first. With OrderMode 1, sheet 0 uses
                ' Order1.csv and TeamNoLabel1.
                wName = If(0 = OrderMode, "Order0.csv", "Order1.csv")
                teamNo = If(0 = OrderMode, TeamNoLabel0.Text, TeamNoLabel1.Text)
            Case Else
                wName = If(1 = OrderMode, "Order0.csv", "Order1.csv")
                teamNo = If(1 = OrderMode, TeamNoLabel0.Text, TeamNoLabel1.Text)
        End Select
        GameNo = GameNoLabel.Text

        ' Indexes from 16 upward (16, 24, 25) use the single-team file loaded by ReadOrderA
        ' instead of the two-team pair.
        If 16 <= Index Then
            wName = "OrderA.csv"
            teamNo = Label8.Text
            GameNo = Label6.Text
        End If

        wName = Path.Combine(WorkFolder, wName)

        Dim wStream As New StreamReader(wName, System.Text.Encoding.UTF8)

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        Dim ws As String() = wStream.ReadLine().Split(",")

        'テキストを,で分割して配列に格納する
        If ws.Length < 3 OrElse ws(2) <> "OrderListS1" Then
            'AceDataではない
            MessageBox.Show(Me, "読込みできません。", "打順表エラー",
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            wStream.Close()
            Return 0
        End If

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        'テキストを,で分割して配列に格納する
        ws = wStream.ReadLine().Split(",")

        If ws.Length < 4 Then
            wStream.Close()
            Return 0
        End If

        If Label4.Text <> ws(0) Then
            MessageBox.Show(Me, "大会名が違います。", "打順表エラー",
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            wStream.Close()
            Return 0
        End If

        Dim GameID As String = ws(2)
        Dim imFlag As Boolean = "1" = ws(3)

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        'テキストを,で分割して配列に格納する
        ws = wStream.ReadLine().Split(",")
        If ws.Length < 2 Then
            wStream.Close()
            Return 0
        End If

        Dim stName As String = ws(0)
        Dim LineID() As String = {"", "", "", "", "", "", "", "", "", ""}

        ' Fields from index 2 onward fill up to ten staff entries, and the rest are ignored. For
        ' example, a 14-field line fills LineID(0..9) from ws(2..11).
        For cc = 2 To ws.GetUpperBound(0)
            LineID(cc - 2) = ws(cc)
            If LineID.GetUpperBound(0) = cc - 2 Then Exit For
        Next

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        'テキストを,で分割して配列に格納する
        Dim s1() As String = wStream.ReadLine().Split(",")
        If s1.Length < 9 Then   'フィールドオーネーしか認めない
            wStream.Close()
            Return (0)
        End If

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        ' フィールドオーネーは不要
        wStream.ReadLine()
        'テキストを,で分割して配列に格納する

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        Dim s2() As String = wStream.ReadLine().Split(",")
        If s1.Length <> s2.Length Then
            wStream.Close()
            Return 0
        End If

        'EOF？
        If wStream.EndOfStream Then
            wStream.Close()
            Return 0
        End If

        'テキストを,で分割して配列に格納する
        Dim s3() As String = wStream.ReadLine().Split(",")
        If s3.Length < 9 Or s3.Length > 10 Then
            wStream.Close()
            Return 0
        End If

        wStream.Close()

        Dim cmdText As String        'コマンド文字列
        Dim TableName As String = "GAME"
        Dim myData As New DataSet

        ' Only the first call for a game resets its database rows. The old order rows are deleted
        ' and recreated, so the later per-player UPDATEs have exactly one row to change.
        If 0 = Index Then
            Dim fTeam As String = If(0 = OrderMode, TeamNoLabel0.Text, TeamNoLabel1.Text)
            Dim bTeam As String = If(1 = OrderMode, TeamNoLabel0.Text, TeamNoLabel1.Text)

            cmdText = "DELETE FROM Ｔ打順表_SUB WHERE 試合番号=" & GameNoLabel.Text
            Cmd_Execute(ConnStr + DBPath, cmdText)
            cmdText = "DELETE FROM Ｔ打順表 WHERE 試合番号=" & GameNoLabel.Text
            Cmd_Execute(ConnStr + DBPath, cmdText)

            cmdText = "SELECT * FROM 試合情報 WHERE 試合番号=" & GameNoLabel.Text
            If Get_DataSet(ConnStr & DBPath, cmdText, TableName, myData) = False Then
                Return 0
            End If

            Dim dt1 As DateTime
            Dim Today As String

            dt1 = Now
            Today = dt1.ToShortDateString
            With myData.Tables(TableName)
                If 0 = .Rows.Count Then
                    ' A new game gets today's date, tiebreaker 8 and zero scores. An existing game
                    ' keeps its stored date, which is reused for the order rows.
                    cmdText = "INSERT INTO 試合情報 (試合番号,先攻チーム番号,後攻チーム番号" & ",試合タイブレーカー,先合計,後合計,後合計表示,先攻勝ち,後攻勝ち,試合日) VALUES (" & GameNoLabel.Text & "," & fTeam & "," & bTeam & ",8,0,0,'0',0,0,#" & Today & "#)"
                Else
                    dt1 = .Rows(0)("試合日")
                    Today = dt1.ToShortDateString
                    cmdText = "UPDATE 試合情報 SET 先攻チーム番号=" & fTeam & ",後攻チーム番号=" & bTeam & " WHERE 試合番号=" & GameNoLabel.Text
                End If
                Cmd_Execute(ConnStr + DBPath, cmdText)
            End With

            cmdText = "INSERT INTO Ｔ打順表 (試合番号,日付,先攻チーム番号,後攻チーム番号) VALUES (" & GameNoLabel.Text & ",#" & Today & "#," & fTeam & "," & bTeam & ")"
            Cmd_Execute(ConnStr + DBPath, cmdText)
            cmdText = "INSERT INTO Ｔ打順表_SUB (試合番号,日付) VALUES (" & GameNoLabel.Text & ",#" & Today & "#)"
            Cmd_Execute(ConnStr + DBPath, cmdText)
        End If

        Dim kana(,) As String = New String(-1, -1) {}

        ' kana is read per player index. Row 0 is used as the ID, row 1 as the reading and row 2
        ' as the record number.
        Call GetKana1(DBPath, teamNo, s2, kana)

        If 0 = Mode Then                 ' アウトプット1なら
            Dim ii As Integer
            ' Sheets are walked from the end, so deleting one does not shift the indexes still to
            ' be checked. Only the STD or JDL form sheet remains.
            For ii = Crt1.SheetCount - 1 To 0 Step -1
                If Not (If(imFlag, "JDL", "STD") = Crt1.SheetName2(ii)) Then Crt1.DeleteSheet(ii, 1)
            Next

            Crt1.SheetNo = 0

            Crt1.Cell("**gNo").Long = GameNo
            Crt1.Cell("**0_tName").Str = Label9.Text
            ' The first three staff entries go to the tName1–tName3 cells when the template
            ' defines them.
            For ii = LineID.GetLowerBound(0) To 2
                Dim id As String = "**0_tName" & (ii + 1).ToString
                If Crt1.VarCheck(id) Then
                    Crt1.Cell(id).Str = LineID(ii)
                End If
            Next

            If imFlag Then
                Dim id As String
                Dim idNo As Integer = 0
                Dim val As String() = {"代表者", "トレーナー", "トレーナー", "ドクター",
                "通訳", "通訳", "スコアラー"}
                ' Non-empty entries from LineID(3) onward are packed into consecutive slots
                ' starting at 4, each with its role label. For example, entries 3 and 5 fill slots
                ' 4 and 5 with val(0) and val(2).
                For ii = 3 To LineID.GetUpperBound(0)
                    If "" <> LineID(ii) Then
                        id = "**Option" & (idNo + 4).ToString
                        If Crt1.VarCheck(id) Then
                            Crt1.Cell(id).Str = val(ii - 3)
                        End If
                        id = "**0_tName" & (idNo + 4).ToString
                        If Crt1.VarCheck(id) Then
                            Crt1.Cell(id).Str = LineID(ii)
                        End If
                        idNo += 1
                    End If
                Next
            End If
            For ii = 0 To s3.GetUpperBound(0)
                Dim wkID As String = "**0_Player_" & ii.ToString() & "_"
                Crt1.Cell(wkID & "3").Str = s3(ii)
                Crt1.Cell(wkID & "0").Str = s1(ii)
                Crt1.Cell(wkID & "1").Str = kana(1, ii)
                Crt1.Cell(wkID & "2").Str = s2(ii)
            Next

            ' Bench players from index 10 onward are written only where the template has a
            ' matching variable, so surplus players are dropped.
            For ii = 10 To s1.GetUpperBound(0)
                Dim wkID As String = "**0_Player_" & ii.ToString() & "_"
                If Crt1.VarCheck(wkID & "0") Then
                    Crt1.Cell(wkID & "0").Str = s1(ii)
                    Crt1.Cell(wkID & "1").Str = kana(1, ii)
                    Crt1.Cell(wkID & "2").Str = s2(ii)

                End If
            Next
        ElseIf 1 = Mode Then
            Crt1.SheetNo = sheetNo
            '   ベンチ入り
            If 16 > Index Then
                ' The name label follows sheetNo Xor OrderMode. For example, sheet 1 with
                ' OrderMode 1 gives 0, which is TeamNameLabel0.
                Crt1.Cell("Q9", 1, 0).Str = If(0 = (sheetNo Xor OrderMode), TeamNameLabel0.Text, TeamNameLabel1.Text)

                Crt1.SheetNo = 0

                Crt1.Cell("BC4", 1, sheetNo * 2).Str = If(0 = (sheetNo Xor OrderMode), TeamNameLabel0.Text, TeamNameLabel1.Text)
            Else
                Crt1.Cell("Q9", 1, 0).Str = Label9.Text

                Crt1.SheetNo = 0

                Crt1.Cell("BC4", 1, sheetNo * 2).Str = Label9.Text

            End If

            Crt1.SheetNo = sheetNo

            ' Each starter takes a row block four apart. The player at position "1" is also copied
            ' to sheet 1 at offset sheetNo*79+1, and the sheet is switched back afterwards.
            For ix = 0 To s3.GetUpperBound(0)
                Crt1.Cell("L11", 1, ix * 4).Str = s3(ix)
                Crt1.Cell("Q11", 1, ix * 4).Str = s1(ix)
                Crt1.Cell("AD11", 1, ix * 4).Str = s2(ix)
                If "1" = s3(ix) Then
                    Crt1.SheetNo = 1
                    Crt1.Cell("R4", sheetNo * 79 + 1, 0).Str = s1(ix)
                    Crt1.Cell("AF4", sheetNo * 79 + 1, 0).Str = s2(ix)

                    Crt1.SheetNo = sheetNo
                End If

            Next
        Else
            Crt1.Cell("D4", 28 * sheetNo, 0).Str = If(OrderMode = sheetNo, TeamNameLabel0.Text, TeamNameLabel1.Text)
            Crt1.Cell("C39", 0, sheetNo).Str = If(OrderMode = sheetNo, TeamNameLabel0.Text, TeamNameLabel1.Text)

            For ix = 0 To s3.GetUpperBound(0)
                Crt1.Cell("C6", 28 * sheetNo, ix * 2).Str = s3(ix)
                Crt1.Cell("E7", 28 * sheetNo, ix * 2).Str = s1(ix)
                Crt1.Cell("E6", 28 * sheetNo, ix * 2).Str = kana(1, ix)
                Crt1.Cell("L6", 28 * sheetNo, ix * 2).Str = s2(ix)
            Next

            For ixx = 10 To s1.GetUpperBound(0)
                ' Bench players fill groups of four. Player 15 gives (15-10) Mod 4 = 1, so the
                ' first offset is 7 plus 28*sheetNo, and (15-10)\4 = 1, so the second offset is 2.
                Crt1.Cell("C28", ((ixx - 10) Mod 4) * 7 + 28 * sheetNo, ((ixx - 10) \ 4) * 2).Str = s1(ixx)
                Crt1.Cell("C27", ((ixx - 10) Mod 4) * 7 + 28 * sheetNo, ((ixx - 10) \ 4) * 2).Str = kana(1, ixx)
                Crt1.Cell("A27", ((ixx - 10) Mod 4) * 7 + 28 * sheetNo, ((ixx - 10) \ 4) * 2).Str = s2(ixx)
            Next
        End If

        ' Only Index 0 and 1 (the score card) write to Ｔ打順表. The lineup card, start list and
        ' single-team cards stop here.
        If 4 <= Index Then
            Return 1
        End If

        Dim vix As String = If(0 = sheetNo, "先", "後")
        Dim w1 As String

        For cc = 0 To s3.GetUpperBound(0)
            ' Column names use the 先 or 後 prefix and a full-width number. For example, cc 0 gives
            ' 先氏名１ and cc 10 gives 後背番号１１. Quotes are doubled for the SQL literals.
            w1 = StrConv((cc + 1).ToString, VbStrConv.Wide)
            cmdText = "UPDATE Ｔ打順表 SET " &
                vix & "氏名" & w1 & "='" & s1(cc).Replace("'", "''") & "'," &
                vix & "背番号" & w1 & "='" & s2(cc).Replace("'", "''") & "'," &
                vix & "位置" & w1 & "='" & s3(cc).Replace("'", "''") & "'"
            If Not IsNothing(kana(1, cc)) Then
                cmdText = cmdText & "," & vix & "仮名" & w1 & "='" & kana(1, cc).Replace("'", "''") & "'"
            End If
            cmdText = cmdText & " WHERE 試合番号=" & GameNoLabel.Text
            Cmd_Execute(ConnStr + DBPath, cmdText)

            cmdText = "UPDATE Ｔ打順表_SUB SET " &
                vix & "ＩＤ" & w1 & "=" & kana(0, cc)
            If Not IsNothing(kana(2, cc)) Then
                cmdText = cmdText & "," & vix & "通算成績番号" & w1 & "='" & kana(2, cc).Replace("'", "''") & "'"
            End If
            cmdText = cmdText & " WHERE 試合番号=" & GameNoLabel.Text

            Cmd_Execute(ConnStr + DBPath, cmdText)
        Next

        ' Bench players from index 10 have no position column, so only name, number and reading
        ' are updated.
        For cc = 10 To s1.GetUpperBound(0)
            w1 = StrConv((cc + 1).ToString, VbStrConv.Wide)
            cmdText = "UPDATE Ｔ打順表 SET " &
                vix & "氏名" & w1 & "='" & s1(cc).Replace("'", "''") & "'," &
                vix & "背番号" & w1 & "='" & s2(cc).Replace("'", "''") & "'"
            If Not IsNothing(kana(1, cc)) Then
                cmdText = cmdText & "," & vix & "仮名" & w1 & "='" & kana(1, cc).Replace("'", "''") & "'"
            End If
            cmdText = cmdText & " WHERE 試合番号=" & GameNoLabel.Text
            Cmd_Execute(ConnStr + DBPath, cmdText)

            cmdText = "UPDATE Ｔ打順表_SUB SET " &
                vix & "ＩＤ" & w1 & "=" & kana(0, cc)
            If Not IsNothing(kana(2, cc)) Then
                cmdText = cmdText & "," & vix & "通算成績番号" & w1 & "='" & kana(2, cc).Replace("'", "''") & "'"
            End If
            cmdText = cmdText & " WHERE 試合番号=" & GameNoLabel.Text

            Cmd_Execute(ConnStr + DBPath, cmdText)
        Next

        Return (1)
    End Function

End Class
