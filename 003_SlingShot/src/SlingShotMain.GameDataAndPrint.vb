' Builds and prints a game's workbook files and drives part of the scoring screen. CreateGameData
' fills a template embedded in the assembly with one game row read from an Access database through
' Get_DataSet, then rewrites the team numbers in a second workbook as positions in the ordered
' team list. CreateClickLog copies a click-log CSV into another embedded template and passes date
' parts back through gDate. Print_Excel drives Excel by late binding to print or export a PDF, and
' Print_PDF prints a PDF through Adobe Reader while polling the default print queue. The remaining
' methods redraw the fielders, blink labels, add points and keep the ball/strike count in static
' strings that persist between calls.
Option Compare Text

Imports System.IO
Imports System.Threading
Imports System.Reflection
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Printing
Imports JalvoRia.ExcelCreator.Xls


Partial Public Class SlingShotMain
    Inherits Form

#Region "変数/定数/列挙体"

    ' このゲームのイニング

    ' イニングスコアのスコア表示ラベル

    ' クリックログファイル名

    ' 起動時用スタートファイル

    ' mdb接続文字列

    ' シート番号

    ' 左利きの場合のチェックボタン

    ' Adobeプログラムパス
    ' Excel アプリケーションオブジェクト 遅延バインディングの為 as object
    ' データバージョン


#End Region

#Region "外部アプリケーション系"

    '''<summary>
    '''ゲーム開始時の設定
    '''</summary>
    Private Sub CreateGameData(ByVal mdbPath As String, ByVal xlsPath As String, ByVal xls2Path As String, ByVal gameNo As String, ByRef gDate() As String)

        ' 新規起動
        ' リソースオープン
        Dim SourceS As String = My.Application.Info.Title + ".SlingShotTemplate.xls"
        ' The template is a manifest resource named after the application title, so a different
        ' title or resource name makes this stream Nothing.
        Dim TestI As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(SourceS)
        XlsCrt.OpenBookEmbed(xlsPath, TestI)
        ' Writes go to the sheet found by name, not to a fixed index.
        XlsCrt.SheetNo = XlsCrt.SheetNo2("試合情報")
        ' 現在の試合を設定
        Dim Tname As String = "GAME"
        Dim Ds As New DataSet
        Dim Grp11 As Boolean = True
        Dim GameNum As Integer
        ' OrElse runs the query only when gameNo parses. A parse or query failure closes the new
        ' book without saving, and the second workbook is then left untouched.
        If Not Integer.TryParse(gameNo, GameNum) OrElse Get_DataSet(ConnStr + mdbPath, "SELECT * FROM 試合情報 WHERE 試合番号=" + GameNum.ToString, Tname, Ds) = False Then
            XlsCrt.CloseBook(False)
            Return
        End If
        Dim Dt As DataTable = Ds.Tables(Tname)
        ' When no row exists for this game number, only the game number and the date parts from
        ' gDate are written.
        If Dt.Rows.Count < 1 Then
            ' 試合番号
            XlsCrt.Cell("A1", 0, 1).Long = Integer.Parse(gameNo)
            ' 日付、年、月、日を設定
            XlsCrt.Cell("A1", 1, 1).Str = gDate(0)
            ' gDate must have at least seven elements. With an upper bound of 6 this copies
            ' gDate(1) to gDate(4) to positions 6 to 9, and gDate(5) and gDate(6) are then stored
            ' as numbers at 10 and 11.
            For I = 1 To gDate.GetUpperBound(0) - 2
                XlsCrt.Cell("A1", I + 5, 1).Str = gDate(I)
            Next
            XlsCrt.Cell("A1", 10, 1).Long = Integer.Parse(gDate(5))
            XlsCrt.Cell("A1", 11, 1).Long = Integer.Parse(gDate(6))
        Else
            Dim Rn As DataRow = Dt.Rows(0)
            ' Grp11 follows the column count of the row, and only when it is True are columns 145
            ' and 146 copied.
            Grp11 = Rn.ItemArray.Length > 144
            ' 試合番号
            XlsCrt.Cell("A1", 0, 1).Long = Integer.Parse(gameNo)
            ' 日付、年、月、日を設定
            XlsCrt.Cell("A1", 1, 1).Str = gDate(0)
            ' Source columns 2 to 4 map to the same positions. A DBNull is skipped, so the
            ' template's value stays.
            For I = 2 To 4
                If Not IsDBNull(Rn.Item(I)) Then XlsCrt.Cell("A1", I, 1).Str = Rn.Item(I).ToString
            Next
            If Not IsDBNull(Rn.Item(6)) Then XlsCrt.Cell("A1", 5, 1).Str = Rn.Item(6).ToString

            For I = 1 To gDate.GetUpperBound(0) - 2
                XlsCrt.Cell("A1", I + 5, 1).Str = gDate(I)
            Next
            XlsCrt.Cell("A1", 10, 1).Long = Integer.Parse(gDate(5))
            XlsCrt.Cell("A1", 11, 1).Long = Integer.Parse(gDate(6))
            ' チーム名を取り込む
            For I = 14 To 17
                ' Columns 14 to 17 shift down by two, for example column 14 goes to position 12
                ' and column 17 to position 15.
                If Not IsDBNull(Rn.Item(I)) Then XlsCrt.Cell("A1", I - 2, 1).Str = Rn.Item(I).ToString
            Next
            ' 先攻後攻
            If Not IsDBNull(Rn.Item(18)) Then XlsCrt.Cell("A1", 18, 1).Str = Rn.Item(18).ToString
            ' Column 5 goes to position 19 and column 18 goes to position 18, so the order of the
            ' source columns is not preserved.
            If Not IsDBNull(Rn.Item(5)) Then XlsCrt.Cell("A1", 19, 1).Str = Rn.Item(5).ToString
            ' チーム
            If Grp11 = True Then
                For I = 145 To 146
                    ' Offset 129 maps column 145 to position 16 and column 146 to position 17.
                    If Not IsDBNull(Rn.Item(I)) Then XlsCrt.Cell("A1", I - 129, 1).Str = Rn.Item(I).ToString
                Next
            End If
            Rn = Nothing
        End If
        Dt = Nothing
        ' Saves the filled game sheet before the second workbook is opened, because XlsCrt holds
        ' only one open book at a time in this code.
        XlsCrt.CloseBook(True)

        ' チーム名をチーム番号に変更
        Tname = "TEAM"
        Ds = New DataSet
        If Get_DataSet(ConnStr + mdbPath, "SELECT チーム番号 FROM チーム ORDER BY チーム番号", Tname, Ds) = False Then Return

        ' The output name is StartFile plus the game number plus ".xls", in the folder of
        ' xls2Path, and xls2Path is deleted after saving.
        XlsCrt.OpenBook(Path.Combine(Path.GetDirectoryName(xls2Path), StartFile + gameNo + ".xls"), xls2Path)
        For J = 0 To 1
            XlsCrt.SheetNo = J
            ' On each of the first two sheets, the value at position (0,1) holds a team number.
            Dim Team As Integer = XlsCrt.Cell("A1", 0, 1).Long
            Dt = Ds.Tables(Tname)
            ' Replaces that number with its zero-based index in the ordered list. With team
            ' numbers 3, 7 and 9 and a stored 7, the cell becomes 1. A number that is not in the
            ' list stays unchanged.
            For I = 0 To Dt.Rows.Count - 1
                If Team = Dt.Rows(I).Item(0) Then
                    XlsCrt.Cell("A1", 0, 1).Long = I
                    Exit For
                End If
            Next
            Dt = Nothing
        Next
        XlsCrt.CloseBook(True)
        File.Delete(xls2Path)

    End Sub

    ''' <summary>
    ''' The CSV must be UTF-8, and its first line must match the template's header row.
    ''' </summary>
    Private Sub CreateClickLog(ByVal CsvPath As String, ByVal xlsPath As String, ByRef gDate() As String)

        ' クリックログをCSVファイルからxlsファイルへ変換作成する
        Dim BacF As Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(My.Application.Info.Title + ".ClickLog.xls")
        XlsCrt.OpenBookEmbed(xlsPath, BacF)
        XlsCrt.SheetNo = 0
        Dim SR As New StreamReader(CsvPath, System.Text.Encoding.UTF8)
        Try
        ' The first line is the header. A CSV whose fields contain commas is expected to encode
        ' them as "^".
        Dim ReadS() As String = SR.ReadLine.Split(",")

        ' ファイルの書式チェック -----
        Dim J As Integer = 0
        Dim MidS As String
        Do Until J > ReadS.Length - 1
            MidS = XlsCrt.Cell("A1", J, 0).Str
            ' Because of Option Compare Text, header names match without regard to case. The
            ' comparison stops at the first field that differs.
            If ReadS(J) <> MidS Then
                ' 書式不一致
                Exit Do
            End If
            J += 1
        Loop
        ' J reaches ReadS.Length only if every header field matched. Otherwise the book is closed
        ' unsaved and nothing is written.
        If J <> ReadS.Length Then
            SR.Close()
            XlsCrt.CloseBook(False)
            Return
        End If

        ' CSVからxlsへ書き込み
        J = 1
        Dim Count As Integer
        Dim Temp1 As String
        Do Until SR.EndOfStream
            ReadS = SR.ReadLine.Split(",")
            ' Data rows start at index 1 under the header. Each "^" is turned back into a comma.
            XlsCrt.Cell("A1", 0, J).Str = ReadS(0).Replace("^", ",")
            For I As Integer = 1 To 5
                ' Fields 1 to 5 are stored as integers, and blank fields leave the cell empty. A
                ' non-numeric field throws, and the Catch below handles it.
                If "" <> ReadS(I) Then XlsCrt.Cell("A1", I, J).Long = Integer.Parse(ReadS(I))
            Next
            Count = 0
            ' Field 6 gives how many text fields follow. For example, "a^b,1,2,,4,5,2,x,y" writes
            ' "a,b", the numbers, the count 2, and then x and y at 7 and 8.
            If "" <> ReadS(6) Then Count = Integer.Parse(ReadS(6))
            XlsCrt.Cell("A1", 6, J).Long = Count
            For I As Integer = 1 To Count
                XlsCrt.Cell("A1", I + 6, J).Str = ReadS(I + 6).Replace("^", ",")
            Next
            J += 1
        Loop

        ' バージョン情報の書込み
        With My.Application.Info.Version
            XlsCrt.Cell("A1", 7, 1).Str = .Major.ToString.PadLeft(2, "0"c) + .Minor.ToString.PadLeft(2, "0"c) + .Build.ToString.PadLeft(2, "0"c) + .Revision.ToString.PadLeft(2, "0"c)
        End With

        ' 日付、年、月、日を取り出し
        Temp1 = XlsCrt.Cell("A1", 11, 1).Str
        ' gDate is changed in place, so the caller sees the values read from the log. Blank cells
        ' keep the caller's previous values.
        If "" <> Temp1 Then gDate(0) = Temp1
        Temp1 = XlsCrt.Cell("A1", 12, 1).Str
        If "" <> Temp1 Then gDate(1) = Temp1
        For I As Integer = 7 To 9
            ' Positions 7 to 9 of the last written row (J - 1) fill gDate(2) to gDate(4).
            Temp1 = XlsCrt.Cell("A1", I, J - 1).Str
            If Temp1 <> "" Then gDate(I - 5) = Temp1
        Next
        Catch
            ' On any failure the reader and the book are closed without saving, and the exception
            ' is rethrown to the caller.
            SR.Close()
            XlsCrt.CloseBook(False)
            Throw
        End Try
        SR.Close()
        XlsCrt.CloseBook(True)

    End Sub

    ''' <summary>
    ''' Excel印刷プレビュー
    ''' </summary>
    ''' <param name="eFilePath"></param>
    Private Sub Print_Excel(ByVal eFilePath As String, Optional ByVal pSheet As Object = 0, Optional ByVal pdfFName As String = "", Optional ByVal BandW As Boolean = False)
        ' Excel オープン
        If ExcelStart() = False Then Exit Sub
        ' All Excel calls use InvokeMember because objXlApp is late bound, so a misspelled member
        ' name fails only at run time.
        Dim eWBOOK As Object = objXlApp.GetType().InvokeMember(
        "Workbooks",
        BindingFlags.GetProperty,
        Nothing,
        objXlApp,
        Nothing
        )
        Dim eBOOK As Object
        ' Workbooks.Open takes its arguments by position: the file name, UpdateLinks set to 2, and
        ' True to open the book read-only.
        Dim eparam() As Object = New Object() {eFilePath, 2, True}
        Try
            eBOOK = eWBOOK.GetType().InvokeMember(
            "Open",
            BindingFlags.InvokeMethod,
            Nothing,
            eWBOOK,
            eparam
            )
        Catch ex As Exception
            ' If the book cannot be opened, the user gets a message and the method returns without
            ' printing.
            MessageBox.Show(Me, "ファイルを開くことができません。", "印刷エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' pSheetは、名前/序数
        Dim eSheets As Object
        Dim eType As TypeCode = Type.GetTypeCode(pSheet.GetType())
        ' Only a String or an Int32 counts as "all sheets". A zero boxed as another numeric type
        ' goes through Worksheets like any other index.
        If (eType = TypeCode.String AndAlso "" = CStr(pSheet)) OrElse (eType = TypeCode.Int32 AndAlso CInt(pSheet) = 0) Then
            ' すべてのシートを印刷
            If BandW = True AndAlso pdfFName = "" Then
                ' 各シートを白黒に設定する
                eSheets = eBOOK.GetType().InvokeMember(
                    "Worksheets",
                    BindingFlags.GetProperty,
                    Nothing,
                    eBOOK,
                    Nothing
                    )
                Dim eMaxCount As Integer = eSheets.GetType().InvokeMember(
                   "Count",
                    BindingFlags.GetProperty,
                    Nothing,
                    eSheets,
                     Nothing
                    )
                eparam = New Object() {BandW}
                Dim ePSetup As Object
                ' Excel worksheets are indexed from 1, so this loop runs from 1 through Count.
                For I As Integer = 1 To eMaxCount
                    eSheets = eBOOK.GetType().InvokeMember(
                        "Worksheets",
                        BindingFlags.GetProperty,
                        Nothing,
                        eBOOK,
                        New Object() {I}
                        )
                    ePSetup = eSheets.GetType().InvokeMember(
                        "PageSetup",
                        BindingFlags.GetProperty,
                        Nothing,
                        eSheets,
                        Nothing
                        )
                    ePSetup.GetType().InvokeMember(
                        "BlackAndWhite",
                         BindingFlags.SetProperty,
                         Nothing,
                         ePSetup,
                         eparam
                         )
                Next
            End If
            ' The workbook itself becomes the target, so PrintOut or ExportAsFixedFormat covers
            ' every sheet.
            eSheets = eBOOK
        Else
            eparam = New Object() {pSheet}
            Try
                eSheets = eBOOK.GetType().InvokeMember(
                    "Worksheets",
                    BindingFlags.GetProperty,
                    Nothing,
                    eBOOK,
                    eparam
                    )
            Catch ex As Exception
                ' A name or index that Worksheets rejects falls back to the active sheet and does
                ' not fail the print.
                eSheets = eBOOK.GetType().InvokeMember(
                    "ActiveSheet",
                    BindingFlags.GetProperty,
                    Nothing,
                    eBOOK,
                    Nothing
                    )
            End Try
            If BandW = True AndAlso pdfFName = "" Then
                eparam = New Object() {BandW}
                Dim ePSetup As Object = eSheets.GetType().InvokeMember(
                                    "PageSetup",
                                    BindingFlags.GetProperty,
                                    Nothing,
                                    eSheets,
                                    Nothing
                                    )
                ePSetup.GetType().InvokeMember(
                       "BlackAndWhite",
                        BindingFlags.SetProperty,
                        Nothing,
                        ePSetup,
                        eparam
                        )
            End If
        End If

        ' ブックまたはシートを印刷
        ' Excel2010は PrintOutの挙動が不審。該当現象は、設定が複数ページ指定の白黒印刷で発生したもので、あらかじめ1ページで印刷した際に白黒の設定がされていた場合の問題だと思われる。
        ' 対策としては、白黒印刷設定を挟まず、PDFを選択しておくか印刷シートを白黒に設定すればよい。
        Try
        If "" = pdfFName Then
            ' PrintOut receives 1 as its first positional argument, From, so printing starts at
            ' page 1.
            eparam = New Object() {1}
            eSheets.GetType().InvokeMember(
            "PrintOut",
            BindingFlags.InvokeMethod,
            Nothing,
            eSheets,
            eparam
            )
        Else
            ' pdfFName は、PDFファイル名で設定してください。
            ' pdfFName を指定すると、eSheetの指定ページのみで構成したPDFファイルを作成する。
            ' "D:\SlingShot\EventLog.xls"を印刷した場合の"D:\SlingShot\EventLog.pdf"を作成している
            ' ただし、WinXPでPDF画面表示したPDFファイルが6回目のEventLog.pdf書き込みの時にアクセス許可に失敗する
            ' PrintOutだと、PDFが印刷系の場合、ソースシートに複数ページが指定されていても
            ' PDFにされるのが1ページになってしまう。
            ' Excel2010のPDF出力機能(ExportAsFixedFormat)を使ってPDF化する。
            If 14 <= CDbl(objXlApp.GetType().InvokeMember(
                   "Version",
                    BindingFlags.GetProperty,
                    Nothing,
                    objXlApp,
                    Nothing
                    )) Then
                ' The 0 passed to ExportAsFixedFormat selects PDF. If Excel's version is below 14,
                ' nothing is exported and no error is raised.
                eparam = New Object() {0, pdfFName}
                eSheets.GetType().InvokeMember(
                "ExportAsFixedFormat",
                BindingFlags.InvokeMethod,
                Nothing,
                eSheets,
                eparam
                )
            End If
        End If
        Finally
        ' The workbook is closed even when printing or export throws, and the exception still
        ' propagates.
        eBOOK.GetType().InvokeMember(
                "Close",
                BindingFlags.InvokeMethod,
                Nothing,
                eBOOK,
                Nothing
                )
        End Try
    End Sub

    ''' <summary>
    ''' The default print queue is captured before Reader starts, and only that queue is watched.
    ''' </summary>
    Private Sub Print_PDF(ByVal pFilePath As String)
        ' AcroRd32プロセスのスタートアップ情報を設定する
        ' PrintQueueにたまっているPDFデータをAdobeを用いて印刷する
        Dim StartInfo As New Process
        StartInfo.StartInfo.FileName = Me.AdobePath
        StartInfo.StartInfo.Verb = "open"
        ' /n /t "ファイル名"    /n 新しいインスタンスで起動 /t 既定のプリンターで印刷する
        StartInfo.StartInfo.Arguments = " /n /t """ + pFilePath + """"
        StartInfo.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        StartInfo.StartInfo.CreateNoWindow = True

        Dim Prnlocal As LocalPrintServer = New LocalPrintServer()
        Dim MyPrinter As PrintQueue = Prnlocal.DefaultPrintQueue
        ' There are two polling phases of up to 60 seconds each. The first waits for a job to
        ' appear, and the second waits for that job to finish.
        StartInfo.Start()
        ' AcroRd32プロセスの起動によるPrintQueueの追加が完了するまで待機
        Dim Error1 As Boolean = True
        Dim CountX As Integer
        Dim I As Integer = 0
        Const T_time As Integer = 500
        Dim Working As List(Of PrintSystemJobInfo)
        Do
            Thread.Sleep(T_time)   ' PrintQueueの追加を待機する  500 m秒
            I += +T_time
            If I > 60000 Then
                ' PrintQueueの追加が60秒を超えた時Fail
                Error1 = False
                Exit Do
            End If
            If MyPrinter.NumberOfJobs > 0 Then
                ' PrintQueueの最後のレコードがPDFか確認する
                Working = New List(Of PrintSystemJobInfo)
                For Each pt As PrintSystemJobInfo In MyPrinter.GetPrintJobInfoCollection()
                    Working.Add(pt)
                Next
                ' Only the last job in the queue is checked. Its name must end in ".pdf", compared
                ' without regard to case, for its JobIdentifier to be kept for the second phase.
                If Working.Item(Working.Count - 1).Name.EndsWith(".pdf", True, Nothing) Then
                    CountX = Working.Item(Working.Count - 1).JobIdentifier
                    Exit Do
                End If
            End If
            ' Refresh reloads the queue state, so the next NumberOfJobs value is current.
            MyPrinter.Refresh()
        Loop
        ' The timer is reset so that the completion wait gets its own 60-second budget.
        I = 0
        ' 印刷ジョブの完了を待機 ==================================
        Dim Pji As Printing.PrintSystemJobInfo = Nothing
        ' A timeout in the first phase leaves Error1 False, and this loop is skipped.
        Do While Error1
            ' PrintQueueのPDFデータの状態をチェック
            Thread.Sleep(T_time)   ' PrintQueueの状態確認を待機する   500 m秒
            MyPrinter.Refresh()
            I += +T_time
            Try
                ' A job that has already left the queue makes GetJob throw, and that also ends the
                ' wait.
                Pji = MyPrinter.GetJob(CountX)
            Catch ex As Exception
                Error1 = False
                Exit Do
            End Try
            ' A job that is Printing already counts as done here, so the wait ends once output
            ' begins and does not wait for it to complete.
            If (Pji.JobStatus And PrintJobStatus.Completed) = PrintJobStatus.Completed OrElse
                (Pji.JobStatus And PrintJobStatus.Deleted) = PrintJobStatus.Deleted OrElse
                (Pji.JobStatus And PrintJobStatus.Deleting) = PrintJobStatus.Deleting OrElse
                (Pji.JobStatus And PrintJobStatus.Printed) = PrintJobStatus.Printed OrElse
                (Pji.JobStatus And PrintJobStatus.Printing) = PrintJobStatus.Printing OrElse
                (Pji.JobStatus And PrintJobStatus.Retained) = PrintJobStatus.Retained Then    'スプールから削除
                Exit Do
            ElseIf (Pji.JobStatus And PrintJobStatus.Error) = PrintJobStatus.Error OrElse
                (Pji.JobStatus And PrintJobStatus.Offline) = PrintJobStatus.Offline OrElse
                (Pji.JobStatus And PrintJobStatus.PaperOut) = PrintJobStatus.PaperOut OrElse
                (Pji.JobStatus And PrintJobStatus.UserIntervention) = PrintJobStatus.UserIntervention OrElse
                I > 60000 Then
                ' Error, offline, paper-out, user intervention or a second timeout clears Error1,
                ' so the loop ends at its next check.
                Error1 = False
            End If

        Loop
        ' Reader is stopped in every case, whether printing succeeded or timed out.
        StartInfo.Kill()
    End Sub

#End Region

    '''<summary>
    '''投手交代情報を変更する
    '''</summary>
    Private Sub I_Change(ByVal T_B As Integer)

        ' 投手交代
        ' 投手情報を書き込む
        Dim TB As String = T_B.ToString
        ' T_B picks the image set by its digit prefix, 0 or 1. The same value also selects the
        ' LeftHand check box that Draw_Pitcher uses.
        Draw_Pitcher(T_B)
        ' Each Bitmap(Type, name) loads an embedded resource scoped to this form's type, and every
        ' label gets a new bitmap on each call.
        Label2.Image = New System.Drawing.Bitmap(Me.GetType, TB + "Catcher.png")
        CType(Label2.Image, Bitmap).MakeTransparent()
        Label3.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label3.Image, Bitmap).MakeTransparent()
        Label4.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label4.Image, Bitmap).MakeTransparent()
        Label5.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label5.Image, Bitmap).MakeTransparent()
        Label6.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label6.Image, Bitmap).MakeTransparent()
        Label7.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label7.Image, Bitmap).MakeTransparent()
        Label8.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label8.Image, Bitmap).MakeTransparent()
        Label9.Image = New System.Drawing.Bitmap(Me.GetType, TB + "FieldPlayer.png")
        CType(Label9.Image, Bitmap).MakeTransparent()
        ' The pitcher label takes its text colour from Runner01 when T_B is 0 and from Runner11
        ' for any other value.
        Label1.ForeColor = If(T_B = 0, Runner01.ForeColor, Runner11.ForeColor)

    End Sub

    ''' <summary>
    ''' 投手画像表示（左利き対応）
    ''' </summary>
    Private Sub Draw_Pitcher(ByVal T_B As Integer)

        Dim PitcherImage As Bitmap = New System.Drawing.Bitmap(Me.GetType, T_B.ToString + "Pitcher.png")
        ' The horizontal flip is done before MakeTransparent and before the image is assigned, so
        ' a left-handed pitcher is shown mirrored.
        If LeftHand(T_B).Checked Then PitcherImage.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PitcherImage.MakeTransparent()
        Label1.Image = PitcherImage

    End Sub

    ''' <summary>
    ''' ラベルを点滅する
    ''' </summary>
    Private Sub Blink(ByVal Mode As Integer, ByVal index As String)

        ' The search also covers nested containers, and only the first control found named "Label"
        ' plus index is used, so at least one match must exist.
        Dim LCont() As Control = Me.Controls.Find("Label" + index, True)
        Dim C1 As Color
        Dim C0 As Color
        Dim TC As Integer
        Select Case Mode
            Case 1
                ' TC is the tone frequency in hertz for Console.Beep, and C0 is the flash colour.
                ' A mode other than 1 or 2 hides the label during the beep.
                TC = 523
                C0 = Color.PaleTurquoise
            Case 2
                TC = 659
                C0 = Color.PaleGreen
            Case Else
                TC = 800
                C0 = SystemColors.Control
        End Select
        C1 = LCont(0).BackColor
        LCont(0).Visible = (C0 <> SystemColors.Control)
        LCont(0).BackColor = C0
        ' Refresh repaints the label before Beep blocks the UI thread for 250 ms. Without it the
        ' flash would never be drawn.
        LCont(0).Refresh()
        System.Console.Beep(TC, 250)
        ' The original colour and visibility are restored after the beep, so the blink leaves no
        ' trace.
        LCont(0).BackColor = C1
        LCont(0).Visible = True
    End Sub

    ''' <summary>
    ''' ポイントを加算する
    ''' </summary>
    Private Sub PointUp(Optional ByVal addPoint As Integer = 1)

        Dim CPoint As Integer
        ' イニングのポイントアップ
        PointL(InningTB, InningCt \ 2).Text = (Integer.Parse(PointL(InningTB, InningCt \ 2).Text) + addPoint).ToString
        ' The total is updated by the same amount, so the sum of the inning cells and TlPoint stay
        ' in step.
        CPoint = Integer.Parse(TlPoint(InningTB).Text) + addPoint
        TlPoint(InningTB).Text = CPoint.ToString
        ' データの加点
        InningRecUp(InningCt, 14, 0, addPoint)

    End Sub

    ''' <summary>
    ''' BSカウント
    ''' </summary>
    Public Function BSF_CountUp(ByVal Mode As Integer, Optional ByVal CountData As String = "") As String
        ' Mode の下位6bit
        '  0    クリア
        '  1    ボール
        '  2    ストライク
        '  3    ファール
        '  &H20 カウントデータ取得
        '  &H21 カウントデータ設定
        ' Mode の上位bit
        '  &H40  W / w
        '  &H80  P / p
        '  &H100 I

        Static C1 As String = ""
        ' These Static locals keep their values between calls for each form instance. C1 holds the
        ' pitch results and C2 the matching sign characters, one character per pitch.
        Static C2 As String = ""

        Dim H As Microsoft.VisualBasic.VbStrConv
        Dim Cb As Integer = 0

        ' bCountFlag decides whether the letters "B" and "S" are stored in upper or lower case.
        H = If(bCountFlag, VbStrConv.Uppercase, VbStrConv.Lowercase)
        ' 1～3 中断処理の場合
        If 0 < Mode AndAlso 4 > Mode Then
            ' オーダー処理↑初期化および終了後の書き込み
            Exit_OrderMode()
            ' This check uses the whole Mode value, so a ball or strike that carries a flag bit,
            ' such as &H41, does not leave order mode here.
            AdvancedCheck(False, 0, "")
        End If

        ' モード別処理
        Select Case (Mode And &H3F)
            Case 0
                ' ボールカウントの初期化
                PitchCount()
                C1 = ""
                C2 = ""
            Case 1
                ' ボール
                ' ボール情報の登録
                PitchCount()
                C1 = C1 + StrConv("B", H)   ' 新しい一球とサイン
                If (Mode And &H40) <> 0 Then
                    C2 = C2 + "W"
                ElseIf (Mode And &H80) <> 0 Then
                    C2 = C2 + "P"
                ElseIf (Mode And &H100) <> 0 Then
                    C2 = C2 + "I"
                Else
                    C2 = C2 + StrConv("B", H)
                End If
                Cb = 1
            Case 2
                ' ストライク
                ' ストライク情報の登録
                PitchCount()
                C1 = C1 + StrConv("S", H)   ' 新しい一球とサイン
                If (Mode And &H40) <> 0 Then
                    C2 = C2 + "w"
                ElseIf (Mode And &H80) <> 0 Then
                    C2 = C2 + "p"
                Else
                    C2 = C2 + StrConv("S", H)   ' 新しい一球とサイン
                End If
                Cb = 1
            Case 3
                ' ファール
                PitchCount()
                C1 = C1 + "F"           ' 新しい一球とサイン
                C2 = C2 + "F"
                Cb = 1
            Case &H20
                ' Returns the state as "C2,C1". Mode &H21 reads it back in the same order.
                Return C2 & "," & C1
            Case &H21
                C1 = Split(CountData, ",")(1)
                ' CountData must contain a comma, or index 1 is out of range. Restoring the state
                ' does not advance the count, because Cb stays 0.
                C2 = Split(CountData, ",")(0)
                Cb = 0
            Case Else
                ' An unknown mode returns without updating the labels.
                Return ""
        End Select

        ' ボール及びストライクの集計
        Dim C3 As Integer = 0
        Dim C4 As Integer = 0
        Dim C5 As String
        For I As Integer = 0 To C1.Length - 1   ' 0～

            C5 = C1.Substring(I, 1)
            ' B and b count as balls, and S, s and F count as strikes. For example, C1 "BsF" gives
            ' one ball and two strikes.
            If C5 = "B" OrElse C5 = "b" Then
                C3 = C3 + 1
            ElseIf C5 = "S" OrElse C5 = "s" OrElse C5 = "F" Then
                C4 = C4 + 1
            End If
        Next
        ' BCountLabel shows all pitches, while the dots stop at 3 balls and 2 strikes, so a foul
        ' after two strikes does not add a dot.
        BCountLabel.Text = C1.Length.ToString
        BallLabel.Text = New String("●"c, If(3 < C3, 3, C3))
        StrikeLabel.Text = New String("●"c, If(2 < C4, 2, C4))
        If (DataVer And R2024) = 0 Then
            ' The ball and strike buttons are disabled when their count is full, except when
            ' DataVer has the R2024 bit set.
            BallButtonA.CtmEnabled = 3 > C3
            StrikeButtonA.CtmEnabled = 2 > C4
        End If
        ' KillA is enabled only once two or more strikes are counted.
        KillA.CtmEnabled = (2 <= C4)

        ' カウント更新
        ' =====================================================================
        If 0 <> Cb Then
            ' Only a new ball, strike or foul passes Cb = 1 on to bCountUp. Clearing and restoring
            ' the state do not.
            bCountUp(Cb, False)
        End If
        Return ""
    End Function

    Private Sub BSCountClear()
        ' Mode 0 empties both strings and resets the labels and buttons, without calling
        ' Exit_OrderMode or bCountUp.
        BSF_CountUp(0, "")
    End Sub

    Private Sub PointClear()
        For T As Integer = TlPoint.GetLowerBound(0) To TlPoint.GetUpperBound(0)
            ' イニングのポイント初期化
            For I As Integer = 0 To PointL.GetUpperBound(1)
                ' Inning cells are left blank, not "0", and their colour is reset. Only the totals
                ' are set to "0".
                PointL(T, I).Text = ""
                PointL(T, I).BackColor = SystemColors.Control
            Next
            ' トータルのポイント初期化
            TlPoint(T).Text = "0"
        Next
    End Sub

End Class
