Option Compare Text

Imports System.Data.OleDb
Imports System.ComponentModel
Imports ExcelCreator
Imports System.IO
Imports System.Text
Imports OpenCvSharp
Imports System.Drawing.Imaging
Imports OpenCvSharp.Extensions
Imports System.Runtime.InteropServices

Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used twice: as the column index in the game-info values row that feeds 後合計表示, and as the
    ''' first slot number for substitute players in the batting-order tables. Starters fill slots
    ''' from 1 upward, and substitutes are numbered from 11 to 30.
    ''' </summary>
    Const StaffCt As Integer = 11

    ''' <summary>
    ''' Frame size requested from the camera. The same numbers size the shared Mat, and through it
    ''' the PictureBox.
    ''' </summary>
    Const fWidth As Integer = 320   'VIDEOサイズ 幅
    Const fHeight As Integer = 240  'VIDEOサイズ 高さ

    '***** 速報作成 *****************************************************
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click

        Dim DS_Table As String
        Dim DS As DataSet
        Dim Sql As String

        Dim Curs0 As String()
        Dim Values0 As String()
        Dim Curs1 As String()
        Dim Values1 As String()
        Dim Val As String

        '氏名データ
        Dim KanaData As String(,)

        Dim WkStr As String
        Dim WkData As String
        Dim Str1 As String

        Dim game_date As String

        Dim ATTDATA() As String
        Dim CSVDATA()() As String

        Dim TgtName As String

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer
        Dim p As Integer
        Dim S As Integer
        Dim Fil As String
        Dim Tgts As String

        Dim Ret As Boolean

        ' Label15 holds the game number that ReadGameFiles read from the order-list CSV, so this
        ' button works only on the files extracted last. The number is pasted into every statement
        ' as a bare numeric literal.
        DS_Table = "GAME"
        DS = New DataSet
        Sql = "SELECT * FROM 試合情報 WHERE 試合番号=" & Me.Label15.Text

        ' DataFiles(0)(0) is the first sorted .mdb from the extracted archive. Every statement
        ' below writes into that file, which is then copied out at the end.
        Ret = Get_DataSet(ConnStr & DataFiles(0)(0), Sql, DS_Table, DS)
        If Ret = False Then
            MessageBox.Show(Me, "", "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End If

        ' The game-info CSV supplies header names on row 0 and values on row 1. Only those two
        ' rows are read.
        ATTDATA = File.ReadAllLines(DataFiles(1)(0))
        Curs0 = Split(ATTDATA(0), ",")
        Values0 = Split(ATTDATA(1), ",")

        ' Adds the key row when the game is missing, so the UPDATE below always has a row to
        ' change.
        If DS.Tables(DS_Table).Rows.Count = 0 Then

            Sql = "INSERT INTO 試合情報 (試合番号) VALUES (" & Me.Label15.Text & ")"
            Cmd_Execute(ConnStr & DataFiles(0)(0), Sql)

        End If

        ' Runs once only. It exists so that Exit Do can skip the final file copy when the save
        ' dialog is cancelled.
        Do
            ' The second column is taken as the game date. It is later pasted unquoted into the
            ' 打順表 and 速報 inserts, so it must already be a valid literal.
            game_date = Values0(1)
            WkStr = "UPDATE 試合情報 SET @@@ WHERE 試合番号=" & Me.Label15.Text
            WkData = "後合計表示='" & Values0(StaffCt) & "'"
            ' Starts at column 1, so column 0 of the CSV is never written. Each header is used as
            ' a column name and each value is pasted as is, so text values must already carry
            ' their quotes in the CSV.
            For i = 1 To Curs0.GetUpperBound(0)

                WkData = WkData & "," & Curs0(i) & "=" & Values0(i)

            Next i
            Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr.Replace("@@@", WkData))

            ' Removing the game's old rows first lets the button be run again without leaving
            ' duplicate player records.
            Sql = "DELETE FROM 選手成績 WHERE 試合番号=" & Me.Label15.Text
            Cmd_Execute(ConnStr & DataFiles(0)(0), Sql)

            WkStr = "INSERT INTO 選手成績 (@@@) VALUES (***)"
            For i = 0 To DataFiles(2).GetUpperBound(0)

                ATTDATA = File.ReadAllLines(DataFiles(2)(i))

                Curs0 = Split(ATTDATA(0), ",")
                ' The row array excludes the header. For a header-only file this becomes an empty
                ' array and nothing is inserted.
                ReDim CSVDATA(ATTDATA.GetUpperBound(0) - 1)

                For j = 1 To ATTDATA.GetUpperBound(0)

                    CSVDATA(j - 1) = Split(ATTDATA(j), ",")

                Next j

                ' Inserts rows in batting-order sequence 1 to 10 by matching column 0. A row whose
                ' column 0 is outside 1 to 10 is never inserted, and a non-numeric value makes
                ' CInt throw.
                For j = 1 To 10

                    For k = 0 To CSVDATA.GetUpperBound(0)

                        If j = CInt(CSVDATA(k)(0)) Then

                            ' String.Join with a start and count copies columns 1 to 3 here and
                            ' columns 10 to 28 below, giving 19 values. These values go in
                            ' unquoted, while columns 4 to 7 are added, quoted, only when not
                            ' blank.
                            WkData = String.Join(",", Curs0, 1, 3)
                            Str1 = String.Join(",", CSVDATA(k), 1, 3)

                            WkData = WkData & "," & String.Join(",", Curs0, 10, 19)
                            Str1 = Str1 & "," & String.Join(",", CSVDATA(k), 10, 19)

                            For m = 4 To 7

                                If "" <> CSVDATA(k)(m) Then
                                    '打撃成績
                                    WkData = WkData & "," & Curs0(m)
                                    Str1 = Str1 & ",'" & CSVDATA(k)(m) & "'"
                                End If

                            Next m

                            'チーム、試合番号、試合日
                            WkData = WkData & "," & Curs0(9) & "," & Curs0(31) & "," & Curs0(29) _
                                    & ",通算成績取込み済,出場試合"
                            ' Adds columns 9 (team), 31 (game number) and 29 (date, wrapped in #
                            ' as an Access date literal), plus a flag of '0' and an appearance
                            ' count of 1. Each row therefore needs at least 32 fields.
                            Str1 = Str1 & ",'" & CSVDATA(k)(9) & "','" & CSVDATA(k)(31) & "',#" & CSVDATA(k)(29) _
                                    & "#,'0',1"

                            Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr.Replace("@@@", WkData).Replace("***", Str1))

                        End If

                    Next k

                Next j

            Next i


            '投手成績取込み
            For i = 0 To DataFiles(3).GetUpperBound(0)

                ATTDATA = File.ReadAllLines(DataFiles(3)(i))

                ' Pitcher files are mapped with this fixed column list instead of their own
                ' header, which is still skipped. Index 0 is the uniform number, 24 the date and
                ' 26 the tournament name. Rows are inserted into the same 選手成績 table through the
                ' insert template built for batting rows.
                Curs0 = Split("背番号,選手名,補殺,刺殺,打席数,打数,安打,得点,打点,犠牲打バント,犠牲打フライ,四球,死球,三振,本塁打,失策,残塁,打撃妨,盗塁,三塁打,二塁打,区分,チーム番号,試合番号,試合日,チーム名,大会名", ",")
                CSVDATA = New String(ATTDATA.GetUpperBound(0) - 1)() {}

                For j = 1 To ATTDATA.GetUpperBound(0)

                    CSVDATA(j - 1) = Split(ATTDATA(j), ",")

                Next j

                For k = 0 To CSVDATA.GetUpperBound(0)

                    ' Copies the 22 columns from 2 to 23, then adds 0, 26 and 24. Every pitcher
                    ' row is inserted, with no batting-order filtering.
                    WkData = String.Join(",", Curs0, 2, 22)
                    Str1 = String.Join(",", CSVDATA(k), 2, 22)

                    WkData = WkData & "," & Curs0(0) & "," & Curs0(26) & "," & Curs0(24) _
                                    & ",通算成績取込み済,出場試合"
                    Str1 = Str1 & ",'" & CSVDATA(k)(0) & "','" & CSVDATA(k)(26) & "',#" & CSVDATA(k)(24) _
                                    & "#,'0',1"

                    Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr.Replace("@@@", WkData).Replace("***", Str1))

                Next k


            Next i


            ' Both order tables are cleared for this game before the single rows below are
            ' inserted and then updated column by column.
            Cmd_Execute(ConnStr & DataFiles(0)(0), "DELETE FROM Ｔ打順表_SUB WHERE 試合番号=" & Me.Label15.Text)
            Cmd_Execute(ConnStr & DataFiles(0)(0), "DELETE FROM Ｔ打順表 WHERE 試合番号=" & Me.Label15.Text)

            ATTDATA = File.ReadAllLines(DataFiles(4)(0))
            ' Unlike the stats files, row 0 is kept here. Row 1 column 2 is the game number, the
            ' same cell ReadGameFiles shows in Label15.
            ReDim CSVDATA(ATTDATA.GetUpperBound(0))
            For j = 0 To ATTDATA.GetUpperBound(0)

                CSVDATA(j) = Split(ATTDATA(j), ",")

            Next j

            'INSERT
            WkStr = "INSERT INTO Ｔ打順表 (試合番号,日付) VALUES (" & CSVDATA(1)(2) & "," & game_date & ")"
            Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr)

            WkStr = "INSERT INTO Ｔ打順表_SUB (試合番号,日付) VALUES (" & CSVDATA(1)(2) & "," & game_date & ")"
            Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr)

            'UPDATE
            WkStr = "UPDATE Ｔ打順表 SET @@@ WHERE 試合番号=" & CSVDATA(1)(2)
            Str1 = "UPDATE Ｔ打順表_SUB SET @@@ WHERE 試合番号=" & CSVDATA(1)(2)

            ' After GetKana1 fills KanaData, it is read as ID in row 0, kana in row 1 and
            ' career-record number in row 2, with one column per entry of the list passed in.
            ReDim KanaData(-1, -1)
            ReDim Curs1(0)
            ReDim Values1(0)
            ' Team k uses a block of five rows starting at 2 + 5k. The first row holds the
            ' first/second flag and the team number, the next three hold names, uniform numbers
            ' and starter indexes, and the last holds positions.
            For k = 0 To 1     '表:先攻、裏:後攻

                '出場選手名の取得
                Val = ""
                ReDim Curs1(CSVDATA(5 + k * 5).GetUpperBound(0))
                ReDim Values1(CSVDATA(5 + k * 5).GetUpperBound(0))

                For j = 0 To CSVDATA(5 + k * 5).GetUpperBound(0)

                    ' The starter row holds indexes into the name and uniform-number rows. For
                    ' example, an entry "4" takes the fifth name and number on the roster.
                    n = CInt(CSVDATA(5 + k * 5)(j))
                    Curs1(j) = CSVDATA(4 + k * 5)(n)
                    Values1(j) = CSVDATA(3 + k * 5)(n)

                Next j

                ' The column prefix comes from the team's flag, not from k. The first block may
                ' therefore fill the 後 columns.
                If "0" = CSVDATA(2 + k * 5)(0) Then
                    Tgts = "先"
                Else
                    Tgts = "後"
                End If

                GetKana1(DataFiles(0)(0), CSVDATA(2 + k * 5)(1), Curs1, KanaData)

                'チーム番号
                WkData = Tgts & "攻チーム番号=" & CSVDATA(2 + k * 5)(1)
                For j = 0 To CSVDATA(5 + k * 5).GetUpperBound(0)

                    ' Slot numbers are written as full-width digits to match the column names. For
                    ' example, j = 0 gives "１", which produces 先位置１.
                    TgtName = StrConv((j + 1).ToString, VbStrConv.Wide)

                    WkData = WkData & "," & Tgts & "位置" & TgtName & "='" & CSVDATA(6 + k * 5)(j) & "'"

                    '選手名
                    WkData = WkData & "," & Tgts & "背番号" & TgtName & "='" & Curs1(j) & "'"
                    WkData = WkData & "," & Tgts & "氏名" & TgtName & "='" & Values1(j) & "'"
                    ' Kana and career-record number are written only when present, while an ID is
                    ' always added, unquoted. IDs and record numbers collect in Val for the _SUB
                    ' table, and the rest collects in WkData.
                    If "" <> KanaData(1, j) Then
                        WkData = WkData & "," & Tgts & "仮名" & TgtName & "='" & KanaData(1, j) & "'"
                    End If
                    'ID
                    Val = Val & "," & Tgts & "ＩＤ" & TgtName & "=" & KanaData(0, j)
                    If "" <> KanaData(2, j) Then
                        Val = Val & "," & Tgts & "通算成績番号" & TgtName & "='" & KanaData(2, j) & "'"
                    End If

                Next j

                ' Strips the leading comma. Split always returns at least one element, so the
                ' starter loop ran at least once and Val is never empty here.
                Val = Val.Substring(1)

                ReDim Curs1(0)
                ReDim Values1(0)

                '交代選手の追加
                p = 0
                ' Any roster entry whose index is not in the starter list counts as a substitute.
                ' When the backward search finds no match, the For leaves n at -1.
                For m = 0 To CSVDATA(4 + k * 5).GetUpperBound(0)
                    '先発選手リストに登録されていない選手は交代選手
                    For n = CSVDATA(5 + k * 5).GetUpperBound(0) To 0 Step -1

                        If (m = CInt(CSVDATA(5 + k * 5)(n))) Then Exit For

                    Next n

                    If 0 > n Then
                        '交代
                        ReDim Preserve Curs1(p)
                        ReDim Preserve Values1(p)
                        Curs1(p) = CSVDATA(4 + k * 5)(m)
                        Values1(p) = CSVDATA(3 + k * 5)(m)
                        p = p + 1
                    End If

                Next m

                If 0 < p Then

                    ' Loads kana for the substitutes only, which replaces KanaData. The starters'
                    ' values are already built into WkData and Val, so nothing is lost.
                    GetKana1(DataFiles(0)(0), CSVDATA(2 + k * 5)(1), Curs1, KanaData)

                    '交代選手の追加（11人以降）
                    S = StaffCt

                    For m = 0 To Curs1.GetUpperBound(0)

                        ' Substitute slots start at "１１". S passes 30 after slot 30 is written, so
                        ' at most 20 substitutes are added and any more are ignored.
                        TgtName = StrConv((S).ToString, VbStrConv.Wide)
                        '選手名
                        WkData = WkData & "," & Tgts & "背番号" & TgtName & "='" & Curs1(m) & "'"
                        WkData = WkData & "," & Tgts & "氏名" & TgtName & "='" & Values1(m) & "'"
                        If "" <> KanaData(1, m) Then
                            WkData = WkData & "," & Tgts & "仮名" & TgtName & "='" & KanaData(1, m) & "'"
                        End If
                        'ID
                        Val = Val & "," & Tgts & "ＩＤ" & TgtName & "=" & KanaData(0, m)
                        If "" <> KanaData(2, m) Then
                            Val = Val & "," & Tgts & "通算成績番号" & TgtName & "='" & KanaData(2, m) & "'"
                        End If

                        S = S + 1
                        If 30 < S Then
                            Exit For
                        End If
                    Next m
                End If

                'UPDATE
                Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr.Replace("@@@", WkData))
                Cmd_Execute(ConnStr & DataFiles(0)(0), Str1.Replace("@@@", Val))

            Next k

            ' The 速報 CSV header line is used as the column list and each data line as a raw VALUES
            ' list, so both must already be valid SQL fragments.
            Sql = "DELETE FROM 速報 WHERE 試合番号=" & Me.Label15.Text
            Cmd_Execute(ConnStr & DataFiles(0)(0), Sql)


            ATTDATA = File.ReadAllLines(DataFiles(5)(0))
            WkStr = "INSERT INTO 速報 (" & ATTDATA(0) & ",試合日) VALUES ("
            For i = 1 To ATTDATA.GetUpperBound(0)

                Cmd_Execute(ConnStr & DataFiles(0)(0), WkStr & ATTDATA(i) & "," & game_date & ")")

            Next i

            'DB書込み
            Fil = GetSaveFileName("Windmillデータ(*.mdb)|*.mdb", 1, "mdb", Me.Label15.Text & Me.Label13.Text & ".mdb")
            If "" = Fil Then Exit Do

            File.Copy(DataFiles(0)(0), Fil, True)

            Exit Do
        Loop

    End Sub '<---速報作成　おわり！

    '***** 転送する試合データの選択 *****************************************
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim ZipName As String = GetOpenName("試合データ(*.zip)|*.zip", 1)
        If "" <> ZipName Then ReadGameFiles(ZipName)
    End Sub

    Private Sub ReadGameFiles(ZipName As String)
        ' The report button stays off until every file set is found and the labels are filled, so
        ' Button14_Click never runs on a partial extraction.
        Button14.Enabled = False
        Label13.Text = ""
        Label15.Text = ""
        Label17.Text = ""

        '解凍用フォルダー
        If Directory.Exists(ExtractFolder) Then
            ' ExtractToDirectory throws when a target file already exists, so the folder must be
            ' emptied or created first.
            ClearFolder(ExtractFolder)
        Else
            Directory.CreateDirectory(ExtractFolder)
        End If
        Try
            IO.Compression.ZipFile.ExtractToDirectory(ZipName, ExtractFolder)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "展開エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'Windmillデータ、試合情報、打撃守備（先・後）、投手（先・後）、打順データ、速報
        Dim Patterns As String() = {"*.mdb", "試合情報*.csv", "*打撃守備*.csv", "*投手*.csv", "OrderList*.csv", "速報*.csv"}
        For i As Integer = 0 To Patterns.GetUpperBound(0)
            DataFiles(i) = Directory.GetFiles(ExtractFolder, Patterns(i), SearchOption.AllDirectories)
            If 0 = DataFiles(i).Length Then
                MessageBox.Show(Me, Patterns(i) & " がありません。", "試合データエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Sorting makes the choice of "first file" and the order of the stats files the same
            ' on every run.
            Array.Sort(DataFiles(i))
        Next

        Dim DS As New DataSet
        ' OrElse stops before Tables("GAME") is read when the query fails.
        If Not Get_DataSet(ConnStr & DataFiles(0)(0), "SELECT 大会名 FROM 大会名", "GAME", DS) OrElse 0 = DS.Tables("GAME").Rows.Count Then
            MessageBox.Show(Me, "大会名を読込みできません。", "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Label13.Text = DS.Tables("GAME").Rows(0)("大会名").ToString()
        '打順データの試合番号
        Label15.Text = File.ReadAllLines(DataFiles(4)(0))(1).Split(",")(2)
        Label17.Text = ZipName

        Button14.Enabled = True
    End Sub


    Private Sub OrderMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Waits for the capture worker to stop before the form goes away. DoEvents lets progress
        ' handlers already posted to the UI thread run while the loop waits.
        BackgroundWorker1.CancelAsync()
        Do While BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
    End Sub

    Private Sub OrderMain_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If Not (objXlApp Is Nothing) Then
            ' The Excel application object is held late-bound, so Quit is called by name through
            ' reflection.
            objXlApp.GetType.InvokeMember("Quit", System.Reflection.BindingFlags.InvokeMethod, Nothing, objXlApp, Nothing)
            objXlApp = Nothing
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' Reads frames into the shared Me.frame until cancelled. Each ReportProgress makes the UI
        ' thread draw that frame and try to decode it.
        Do While Not worker.CancellationPending
            Me.capt.Grab()
            Me.capt.Read(Me.frame)
            worker.ReportProgress(0)
        Loop
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim data As String
        Dim ary As String()

        Try
            'MonoはBitmap(scan0)の24bppを1画素4バイトで読むので、画素を写したBitmapで描く
            Using view As Bitmap = BitmapConverter.ToBitmap(Me.frame)
                Me.graphic.DrawImage(view, 0, 0, Me.frame.Cols, Me.frame.Rows)
            End Using
        Catch ex As Exception
        End Try

        'QRデータ取得
        data = Me.scanQRcode()
        ' scanQRcode returns "" both for no code and for the same text as the previous read, so
        ' each distinct code is handled once.
        If "" <> data Then

            ary = Split(data, vbLf)
            ' A valid code has at least five lines, and its first line has at least five fields
            ' with "OrderListS1" as the third. A short beep marks an invalid code, and a longer
            ' one marks a tournament mismatch.
            If 5 > ary.Length OrElse 5 > ary(0).Split(",").Length OrElse "OrderListS1" <> ary(0).Split(",")(2) Then
                Label18.ForeColor = Color.Red
                Label18.Text = "無効"
                Console.Beep(1600, 100)
                Exit Sub
            End If

            If Me.Label4.Text <> ary(1).Split(",")(0) Then
                Label18.ForeColor = Color.Red
                Label18.Text = "大会違い"
                Console.Beep(1600, 400)
                Exit Sub
            End If

            '次のQRコード読み込みに備える
            worker.CancelAsync()
            Do While worker.IsBusy
                Application.DoEvents()
            Loop
            Call Create_orderFile(data)
            Label18.ForeColor = SystemColors.ControlText
            Label18.Text = ary(0).Split(",")(4)
            worker.RunWorkerAsync()
        End If


    End Sub

    Private Sub Create_orderFile(orderData As String)
        Const qrCol0 As Integer = 3

        Dim ary As String() = Split(orderData, vbLf)
        ' The file name comes from the scanned text, so IsInQrFolder checks it before anything is
        ' written.
        Dim fullXml As String = Path.Combine(qrFolder, ary(0).Split(",")(4))
        Dim tname As String = ary(2).Split(",")(0)
        Dim tary As String() = ary(3).Split(",")
        '注文書の選手リスト
        Dim cols3_0 As String() = ary(qrCol0).Split(",")
        Dim AllKanaData(-1, -1) As String

        'DBの選手リスト
        Dim cols2_0() As Integer

        '処理変数
        Dim i As Integer
        Dim win As Integer
        Dim lck As Integer      '見つかった位置

        '*************************************************************
        GetKana1(DBPath, tname, tary, AllKanaData)

        Try
            If Not IsInQrFolder(fullXml) Then
                Throw New IOException("出力先が保存フォルダの外です: " & fullXml)
            End If

            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Dim sw As New System.IO.StreamWriter(fullXml, False, enc)

            sw.Write(ary(0))  '試合関連情報
            sw.Write(Environment.NewLine)
            sw.Write(ary(1))
            sw.Write(Environment.NewLine)
            sw.Write(ary(2))
            sw.Write(Environment.NewLine)

            ' After the first three copied lines, two lines of lookup data are written: row 3 and
            ' the kana in row 1, in scanned player order.
            sw.Write(AllKanaData(3, 0))
            For i = 1 To AllKanaData.GetUpperBound(1)

                sw.Write("," & AllKanaData(3, i))

            Next i
            sw.Write(Environment.NewLine)
            sw.Write(AllKanaData(1, 0))
            For i = 1 To AllKanaData.GetUpperBound(1)

                sw.Write("," & AllKanaData(1, i))

            Next i
            sw.Write(Environment.NewLine)

            sw.Write(ary(3))                              'ユーザー選択チーム（tnameのチームキー）
            sw.Write(Environment.NewLine)
            sw.Write(ary(4))                              '出場選手のタイムスタンプ
            sw.Write(Environment.NewLine)

            sw.Write("SlingShotAce")
            sw.Write(Environment.NewLine)

            '******************************************************************
            'チーム出場選手区分列
            '　DBの選手リスト
            ReDim cols2_0(-1)

            ' Array.Sort with keys reorders tary by the integers Get_plID returned for it. The
            ' lookup is then repeated so that the row 3 line matches the new order.
            Call Get_plID(DBPath, tname, tary, cols2_0)
            Array.Sort(cols2_0, tary)
            Call GetKana1(DBPath, tname, tary, AllKanaData)

            sw.Write(AllKanaData(3, 0))
            For i = 1 To AllKanaData.GetUpperBound(1)

                sw.Write("," & AllKanaData(3, i))

            Next i
            sw.Write(Environment.NewLine)
            sw.Write(String.Join(",", tary))

            sw.Write(Environment.NewLine)
            win = 0
            ' For each scanned entry, writes its position in the sorted list, and writes nothing
            ' between commas when it is not found. It stops after 10 entries, at the end of the
            ' list, or at a blank. For example, a scan of {"7","3",""} with sorted {"3","7"}
            ' writes "1,0".
            Do

                For lck = 0 To tary.GetUpperBound(0)

                    If tary(lck) = cols3_0(win) Then
                        sw.Write(lck.ToString)
                        Exit For
                    End If

                Next lck
                win = win + 1
                If cols3_0.GetUpperBound(0) < win OrElse 10 = win OrElse "" = cols3_0(win) Then Exit Do

                sw.Write(",")

            Loop

            sw.Write(Environment.NewLine)

            sw.Write(ary(4))
            sw.Write(Environment.NewLine)

            sw.Close()
        Catch e As Exception
            MessageBox.Show(Me, e.Message, "ファイル出力エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' The beep sounds after both a written file and an error message.
        Console.Beep(800, 100)

    End Sub

    Private Function IsInQrFolder(filePath As String) As Boolean
        ' An empty qrFolder means the current directory. The trailing separator on the prefix
        ' stops a sibling folder such as "qr2" from matching "qr".
        Dim baseDir As String = Path.GetFullPath(If(String.IsNullOrEmpty(qrFolder), ".", qrFolder))
        Dim prefix As String = baseDir.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(filePath)
        ' The path is normalized first, so a name containing ..\ that resolves outside the folder
        ' fails the test. The comparison ignores case.
        Return fullPath.StartsWith(prefix, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Create_Capture() As Boolean
        Dim rtn As Boolean

        ' Tries device indexes from 9 down to 0 and keeps the first one that opens, so the
        ' highest-numbered camera is preferred.
        For i As Integer = 9 To 0 Step -1
            Me.capt = New VideoCapture(i, VideoCaptureAPIs.ANY)
            If capt.IsOpened() Then
                Exit For
            End If
        Next

        If capt.IsOpened() = False Then
            MessageBox.Show(Me, "camera was not found!", "CAMERA", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            rtn = False
        Else
            Me.capt.FrameWidth = fWidth
            Me.capt.FrameHeight = fHeight

            Me.capt.AutoFocus = True

            Me.frame = New Mat(fHeight, fWidth, MatType.CV_8UC3)
            ' This Bitmap wraps the Mat's own pixel buffer through frame.Data instead of copying
            ' it.
            Me.bmp = New Bitmap(frame.Cols, frame.Rows, CInt(frame.Step()), PixelFormat.Format24bppRgb, frame.Data)

            Me.PictureBox1.Width = frame.Cols
            Me.PictureBox1.Height = frame.Rows

            ' CreateGraphics draws straight onto the PictureBox surface. Anything drawn is not
            ' kept when the control repaints.
            Me.graphic = Me.PictureBox1.CreateGraphics()

            ' BackgroundWorkerを開始する
            Me.BackgroundWorker1.RunWorkerAsync()

            ' The reader can be created after the worker starts, because ProgressChanged is posted
            ' to the UI thread and cannot run until this method returns.
            Me.qrReader = New ZXing.BarcodeReader()

            rtn = True

        End If

        Return rtn
    End Function

    Private Function scanQRcode() As String
        Dim rtn As String = ""

        Try
            'QRコード読込定型文
            Dim options As New ZXing.Common.DecodingOptions()
            options.PossibleFormats = New List(Of ZXing.BarcodeFormat)()
            options.PossibleFormats.Add(ZXing.BarcodeFormat.QR_CODE)   'QRコード
            ' Shift_JIS decoding lets the Japanese text in the order codes read correctly. The
            ' options are rebuilt on every call.
            options.CharacterSet = "shift_jis"

            options.TryHarder = True
            Me.qrReader.Options = options
            Me.qrReader.AutoRotate = True

            'ZXing.BarcodeReaderオブジェクトがBitmapクラスのものしかメソッドを持っていない。
            Dim result As ZXing.Result
            Using view As Bitmap = BitmapConverter.ToBitmap(frame)
                result = Me.qrReader.Decode(view)
            End Using
            ' prevData keeps the last accepted text, so a code held in front of the camera is
            ' returned only once.
            If Not IsNothing(result) AndAlso prevData <> result.Text Then
                rtn = result.Text
                Me.prevData = rtn
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "error")
        End Try

        Return rtn
    End Function

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim obj As TabControl = CType(sender, TabControl)
        ' Tab index 4 is the scanning tab. The camera starts there only when a tournament is shown
        ' in Label4, and Button2 stays disabled while that tab is open.
        If 4 = obj.SelectedIndex Then
            Me.Button2.Enabled = False
            If "" <> Label4.Text Then
                '大会選択中のみ
                Me.prevData = ""
                Me.Label18.Text = ""
                Me.Create_Capture()
            End If
        Else
            Me.BackgroundWorker1.CancelAsync()
            Do While Me.BackgroundWorker1.IsBusy
                Application.DoEvents()
            Loop
            ' The camera and the picture box's graphics are released; Create_Capture makes new ones
            ' when the tab is opened again.
            If Me.capt IsNot Nothing Then Me.capt.Release()
            If Me.graphic IsNot Nothing Then Me.graphic.Dispose()
            Me.Button2.Enabled = True
            ' Clearing prevData lets the same code be accepted again the next time scanning
            ' starts.
            Me.prevData = ""
            Me.Label18.Text = ""
        End If
    End Sub
End Class
