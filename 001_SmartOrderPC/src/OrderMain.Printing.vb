' Builds lineup cards, start lists and score cards from Excel templates embedded in the assembly,
' and also loads order files and exports the database for the form. Button handlers pass printMode
' 3 (print and PDF) when ExcelPro is set and 2 (PDF only) otherwise. Each print routine fills a
' template through Crt1 with PutOrder and PutCard, and saves it into WorkFolder. The saved book
' then goes to Print_Excel0 and/or a PDF save loop. Print_Excel0 shows a PrintDialog and hands the
' chosen copy count to Print_Excel, which drives Excel through late-bound COM on the shared
' objXlApp that ExcelStart creates once.
Option Compare Text
Option Strict Off
Option Explicit On
Imports OpenCvSharp
Imports System.Text
Imports JalvoRia.ExcelCreator
Imports System.IO
Imports System.IO.Compression
Imports JalvoRia.VariableList
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches the executable's folder and all its subfolders for files ending in strExt. The
    ''' first file whose extension matches exactly decides the result: True if the shell lists
    ''' strCommand among its verbs. With Option Compare Text, both comparisons ignore case. Returns
    ''' False when no file matches.
    ''' </summary>
    Private Function CommandCheck(strExt As String, strCommand As String) As Boolean
        Dim files() As String = Directory.GetFiles(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "*" & strExt, SearchOption.AllDirectories)
        For Each fFileName As String In files
            ' The wildcard search can also return longer extensions, so only an exact extension
            ' match is tested; a later file with the same extension is never examined.
            If strExt = Path.GetExtension(fFileName) Then
                Dim cInfo As New ProcessStartInfo(fFileName)
                For Each xCommand As String In cInfo.Verbs
                    If strCommand = xCommand Then
                        Return True
                    End If
                Next
                Return False
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads the App Paths default value for Acrobat, falling back to Reader, and returns the
    ''' executable path through abExeName. The result is True only for file version 8.1 or later:
    ''' 8.0 gives False, 8.1 and 9.0 give True. AndAlso binds tighter than OrElse, so the minor part
    ''' matters only when the major part is exactly 8.
    ''' </summary>
    Private Function AdobeRdCheck(ByRef abExeName As String) As Boolean
        AdobeRdCheck = False
        ' Cleared first so every False return from a missing key leaves the out parameter empty.
        abExeName = ""
        Dim keyName = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Acrobat.exe"
        Dim oSubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyName)
        If IsNothing(oSubKey) Then
            keyName = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe"
            oSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyName)
        End If
        If IsNothing(oSubKey) Then
            Return False
        End If
        Try
            ' The empty name reads the key's default value; a missing value comes back as Nothing,
            ' which VB compares equal to "" in the check below.
            abExeName = oSubKey.GetValue("")
        Catch ex As NullReferenceException
            abExeName = ""
        Finally
            oSubKey.Close()
        End Try
        If "" = abExeName Then
            Return False
        End If
        Dim afvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(abExeName)
        AdobeRdCheck = (8 < afvi.FileMajorPart) OrElse (8 = afvi.FileMajorPart) AndAlso (1 <= afvi.FileMinorPart)
    End Function

    ''' <summary>
    ''' Returns False when Excel cannot be created through its ProgID. Otherwise it creates an
    ''' instance from that COM type, reads Version and returns True for 14 or above. Quit runs in
    ''' Finally, so the instance is closed even if reading Version throws.
    ''' </summary>
    Private Function ExcelCheckA() As Boolean
        Dim aType As Type = Nothing
        Try : aType = CreateObject("Excel.Application").GetType() : Catch : End Try
        If aType Is Nothing Then Return False
        Dim aObject As Object = aType.InvokeMember(Nothing, System.Reflection.BindingFlags.CreateInstance, Nothing, Nothing, Nothing)
        Dim Version As Integer
        Try
            Version = aType.InvokeMember("Version", System.Reflection.BindingFlags.GetProperty, Nothing, aObject, Nothing)
        Finally
            aType.InvokeMember("Quit", System.Reflection.BindingFlags.InvokeMethod, Nothing, aObject, Nothing)
        End Try
        Return (14 <= Version)
    End Function

    ' Excelの操作権取得
    Function ExcelStart() As Boolean
        Dim prm() As Object
        If Not ExcelPro Then Return False
        If Not objXlApp Is Nothing Then Return True

        objXlApp = CreateObject("Excel.Application")
        ' The same {False} array is applied to DisplayAlerts and Visible, so Excel stays hidden
        ' and raises no confirmation prompts, such as when a book is closed without saving.
        prm = {False}       ' 無効
        objXlApp.GetType.InvokeMember("DisplayAlerts", System.Reflection.BindingFlags.SetProperty, Nothing, objXlApp, prm)
        'Excel可視
        objXlApp.GetType.InvokeMember("Visible", System.Reflection.BindingFlags.SetProperty, Nothing, objXlApp, prm)
        Return True
    End Function


    ''' <summary>
    ''' Opens eFilePath read-only and outputs one target per entry of arraySheets. An empty string
    ''' or Int32 zero targets the whole workbook and, when printing, first applies BandW to every
    ''' sheet. Any other value selects a sheet by name or 1-based index. Callers here pass {sheet
    ''' name}, {""} or {1, 2}; the last prints sheets 1 and 2 as two separate PrintOut calls. When
    ''' pdfFName is set, only the first target is exported. The workbook is closed in Finally on
    ''' every path after a successful open.
    ''' </summary>
    Private Sub Print_Excel(eFilePath As String, pCount As Integer, ByRef arraySheets() As Object, Optional pdfFName As String = "", Optional BandW As Boolean = False)
        Dim wbs As Object
        Dim wbo As Object
        Dim ws As Object
        Dim prm() As Object

        If ExcelStart() = False Then Exit Sub
        wbs = objXlApp.GetType.InvokeMember("Workbooks", System.Reflection.BindingFlags.GetProperty, Nothing, objXlApp, Nothing)

        ' Workbooks.Open arguments in order are Filename, UpdateLinks and ReadOnly.
        prm = {eFilePath, 2, True}      ' 読み取り専用
        Try
            wbo = wbs.GetType.InvokeMember("Open", System.Reflection.BindingFlags.InvokeMethod, Nothing, wbs, prm)
        Catch ex As Exception
            MessageBox.Show(Me, "ファイルを開くことができません。", "印刷エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
        For Each as1 In arraySheets
            Dim sheetType As TypeCode = System.Type.GetTypeCode(as1.GetType())
            ' The type code is checked before casting, so a sheet name is never converted to
            ' Integer or an index to String.
            If (TypeCode.String = sheetType AndAlso "" = CType(as1, String)) OrElse (TypeCode.Int32 = sheetType AndAlso 0 = CType(as1, Integer)) Then
                If "" = pdfFName Then
                    '対象シートの設定
                    ws = wbo.GetType.InvokeMember("Worksheets", System.Reflection.BindingFlags.GetProperty, Nothing, wbo, Nothing)
                    Dim sheetCount As Integer = CType(ws.GetType.InvokeMember("Count", System.Reflection.BindingFlags.GetProperty, Nothing, ws, Nothing), Integer)

                    '白黒印刷
                    prm = {BandW}       ' カラー/白黒
                    For i As Integer = 1 To sheetCount
                        ws = wbo.GetType.InvokeMember("Worksheets", System.Reflection.BindingFlags.GetProperty, Nothing, wbo, New Object() {i})

                        Dim PS As Object = ws.GetType.InvokeMember("PageSetup", System.Reflection.BindingFlags.GetProperty, Nothing, ws, Nothing)
                        PS.GetType.InvokeMember("BlackAndWhite", System.Reflection.BindingFlags.SetProperty, Nothing, PS, prm)
                    Next i
                End If
                ' The workbook itself becomes the target, so PrintOut or ExportAsFixedFormat
                ' covers all sheets at once.
                ws = wbo
            Else
                '対象シートの設定
                prm = {as1}
                Try
                    ' A name or index with no matching sheet makes the COM call throw, and the
                    ' active sheet is used instead.
                    ws = wbo.GetType.InvokeMember("Worksheets", System.Reflection.BindingFlags.GetProperty, Nothing, wbo, prm)
                Catch ex As Exception
                    ws = wbo.GetType.InvokeMember("ActiveSheet", System.Reflection.BindingFlags.GetProperty, Nothing, wbo, Nothing)
                End Try

                If "" = pdfFName Then
                    '白黒印刷
                    prm = {BandW}       ' カラー/白黒
                    Dim PS As Object = ws.GetType.InvokeMember("PageSetup", System.Reflection.BindingFlags.GetProperty, Nothing, ws, Nothing)
                    PS.GetType.InvokeMember("BlackAndWhite", System.Reflection.BindingFlags.SetProperty, Nothing, PS, prm)
                End If
            End If

            '印刷命令実行
            If "" = pdfFName Then
                '印刷命令実行
                prm = {Type.Missing, Type.Missing, pCount}      ' 部数
                ' PrintOut takes From, To and Copies; Type.Missing leaves the page range at its
                ' default so only the copy count is set.
                ws.GetType.InvokeMember("PrintOut", System.Reflection.BindingFlags.InvokeMethod, Nothing, ws, prm)
            Else
                ' PDF export is attempted only on Excel Version 14 or later, the same threshold as
                ' ExcelCheckA; on older versions the loop ends with no output.
                If CDbl(objXlApp.GetType.InvokeMember("Version", System.Reflection.BindingFlags.GetProperty, Nothing, objXlApp, Nothing)) < 14 Then Exit For
                prm = {0, pdfFName}     ' Type=PDF, filename
                ws.GetType.InvokeMember("ExportAsFixedFormat", System.Reflection.BindingFlags.InvokeMethod, Nothing, ws, prm)
                Exit For
            End If
        Next as1

        Finally
        'Excelの終了
        wbo.GetType.InvokeMember("Close", System.Reflection.BindingFlags.InvokeMethod, Nothing, wbo, Nothing)
        End Try
    End Sub


    Private Sub Button0_Click(sender As Object, e As EventArgs) Handles Button0.Click
        ' ReadOrder returning 0 leaves the output buttons in their current state; they are enabled
        ' only after a successful read.
        If 0 = ReadOrder() Then Exit Sub
        Button3.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
        Button8.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' CheckedChanged fires for both the button being unchecked and the one being checked, so
        ' only the checked one writes OrderMode.
        If RadioButton1.Checked = True Then OrderMode = 0
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then OrderMode = 1
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim OrderPath As String = GetOpenName1()
        ' An empty path means the open dialog was cancelled.
        If "" <> OrderPath Then ReadOrderA(OrderPath)
    End Sub

    ''' <summary>
    ''' Loads a picked order file whose name must follow Order###_###. For example, Order012_034
    ''' gives game "12" and team "34". CInt drops the leading zeros so the team number matches
    ''' TeamData row 0. Button6 and Button11 are disabled first and re-enabled only when the team is
    ''' found. A name that is too short or not numeric at those positions makes Substring or CInt
    ''' raise.
    ''' </summary>
    Private Sub ReadOrderA(OrderPath As String)
        Label6.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label5.Text = ""
        Button6.Enabled = False
        Button11.Enabled = False

        ' Overwrites the working copy, so OrderA.csv always holds the last file picked.
        File.Copy(OrderPath, Path.Combine(WorkFolder, "OrderA.csv"), True)

        ' Order###_###.csv : 試合番号_チーム番号
        Dim fName As String = Path.GetFileNameWithoutExtension(OrderPath)
        Dim TeamNo As String = CInt(fName.Substring(9, 3)).ToString
        For xx As Integer = 0 To TeamData.GetUpperBound(1)
            If TeamNo = TeamData(0, xx) Then
                Label6.Text = CInt(fName.Substring(5, 3)).ToString
                Label8.Text = TeamNo
                ' TeamData row 1 ends up in Label9, which Print_Score1 later quotes when asking
                ' which side bats first.
                Label9.Text = TeamData(1, xx)
                Label5.Text = TeamData(2, xx)
                Button6.Enabled = True
                Button11.Enabled = True
                Exit For
            End If
        Next
    End Sub

    ' printMode：1=印刷、2=PDF保存（印刷はExcelがある場合のみ。どちらもダイアログのキャンセルで省ける）
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' oIndex 1 selects the lineup card for the loaded order file; any other value selects the
        ' start list.
        Print_Order(1, If(ExcelPro, 3, 2))
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Print_Score(True, If(ExcelPro, 3, 2))
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Print_Order(0, If(ExcelPro, 3, 2))
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Print_Score1(If(ExcelPro, 3, 2))
    End Sub


    ''' <summary>
    ''' oIndex 1 builds the lineup card for game Label6 and team Label8 (e.g. "***" becomes
    ''' "012_034") from LineUpCard.xls. Other values build the start list for GameNoLabel from
    ''' StartList.xls, filling cards 4 and 5. The filled book is saved with CloseBook(True) before
    ''' any printing or PDF output reads it from OutFilePath.
    ''' </summary>
    Private Sub Print_Order(oIndex As Integer, printMode As Integer)
        Dim OutFilePath = Path.Combine(WorkFolder, OutLineUp.Replace("***", Label6.Text.PadLeft(3, "0") & "_" & Label8.Text.PadLeft(3, "0")))
        Dim formName As String = My.Application.Info.Title & ".LineUpCard.xls"
        If 1 <> oIndex Then
            OutFilePath = Path.Combine(WorkFolder, OutStart.Replace("***", GameNoLabel.Text.PadLeft(3, "0")))
            formName = My.Application.Info.Title & ".StartList.xls"
        End If

        Dim crtStream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(formName)
        ' Excel生成の設定に使うメソッド
        Crt1.ExcelFileType = ExcelFileType.xls
        Crt1.OpenBookEmbed(OutFilePath, crtStream)
        Crt1.SheetNo = 0
        ' The name of sheet 0 serves both as the sheet to print and as the label in the save
        ' dialog filter.
        Dim pdfFn As String = Crt1.SheetName
        If 1 = oIndex Then
            PutOrder(0, 16)
        Else
            For CardNo = 4 To 5
                PutOrder(2, CardNo)
                ' Both cards are of the game that 印刷２ loaded (GameNoLabel).
                PutCard(0, 2)
            Next
        End If
        Crt1.CloseBook(True)

        '印刷
        If 1 = (printMode And 1) Then
            ' The copy count comes from UpDown1 for the lineup card or UpDown3 for the start list,
            ' and the user can still change it in the print dialog.
            Print_Excel0(OutFilePath, Convert.ToInt32(If(1 = oIndex, UpDown1.Value, UpDown3.Value)), New Object() {pdfFn}, "", False)
        End If

        'PDF保存
        If 2 = (printMode And 2) Then
            Dim pdfName As String

            Do
                ' Offers the work file's base name with .pdf; cancelling leaves the sub with no
                ' PDF written.
                pdfName = GetSaveFileName(pdfFn & "(*.pdf)|*.pdf", 1, "pdf", Path.GetFileNameWithoutExtension(OutFilePath) & ".pdf")
                If "" = pdfName Then Exit Sub

                Dim xlsName As String = Path.ChangeExtension(pdfName, ".xls")
                ' Declining the overwrite re-opens the save dialog instead of leaving, because an
                ' .xls copy is always written next to the PDF.
                If File.Exists(xlsName) AndAlso DialogResult.Yes <> MessageBox.Show(Me, xlsName & " は既に存在します。" & vbCrLf & "上書きしますか？", "名前を付けて保存の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) Then Continue Do

                ' Keeps an .xls copy beside the PDF, then reopens the saved book through Crt1 and
                ' passes pdfName to CloseBook for the PDF output.
                File.Copy(OutFilePath, xlsName, True)
                Crt1.OpenBook(Path.Combine(WorkFolder, "temp.xls"), OutFilePath)
                Crt1.CloseBook(True, pdfName, True)
                Exit Do
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Builds the score card for GameNoLabel, filling cards 0 and 1 and then PutCard(0, 1). The
    ''' book is saved and output only when pFlag is True. Choosing double-sided swaps the widths of
    ''' columns A and FT on sheet 1: widths 2 and 5 become 5 and 2.
    ''' </summary>
    Private Sub Print_Score(pFlag As Boolean, printMode As Integer)
        Dim OutFilePath = Path.Combine(WorkFolder, OutScore.Replace("***", GameNoLabel.Text.PadLeft(3, "0")))
        Dim formName As String = My.Application.Info.Title & ".ScoreCard.xls"
        Dim crtStream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(formName)
        ' Excel生成の設定に使うメソッド
        Crt1.ExcelFileType = ExcelFileType.xls
        Crt1.OpenBookEmbed(OutFilePath, crtStream)

        Dim pfFlag As Boolean = False
        Dim wc, saveWidth As Double
        If pFlag AndAlso DialogResult.Yes = MessageBox.Show(Me, "両面に印刷しますか？", "スコアカード余白設定", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
            Crt1.SheetNo = 1
            wc = Crt1.Cell("A1").ColWidth
            saveWidth = Crt1.Cell("FT1").ColWidth
            Crt1.Cell("A1").ColWidth = saveWidth
            Crt1.Cell("FT1").ColWidth = wc
            pfFlag = True
        End If
        Dim pdfFn As String = ""
        For CardNo = 0 To 1
            PutOrder(1, CardNo)
        Next
        PutCard(0, 1)
        ' pFlag doubles as the save flag, so a False call fills the template without keeping or
        ' outputting it.
        Crt1.CloseBook(pFlag)

        If pFlag Then
            '印刷
            If 1 = (printMode And 1) Then
                ' Double-sided passes {""} (pdfFn is still empty), so the whole workbook goes out
                ' as one job; otherwise sheets 1 and 2 are printed separately.
                If pfFlag Then Print_Excel0(OutFilePath, 1, New Object() {pdfFn}, "", False) Else Print_Excel0(OutFilePath, 1, New Object() {1, 2}, "", False)
            End If

            'PDF保存
            If 2 = (printMode And 2) Then
                Dim pdfName As String

                Do
                    pdfName = GetSaveFileName("スコアカード(*.pdf)|*.pdf", 1, "pdf", Path.GetFileNameWithoutExtension(OutFilePath) & ".pdf")
                    If "" = pdfName Then Exit Sub

                    Dim xlsName As String = Path.ChangeExtension(pdfName, ".xls")
                    ' Same overwrite loop as the lineup card: declining re-shows the dialog, and
                    ' cancelling ends without a PDF.
                    If File.Exists(xlsName) AndAlso DialogResult.Yes <> MessageBox.Show(Me, xlsName & " は既に存在します。" & vbCrLf & "上書きしますか？", "名前を付けて保存の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) Then Continue Do

                    File.Copy(OutFilePath, xlsName, True)
                    Crt1.OpenBook(Path.Combine(WorkFolder, "temp.xls"), OutFilePath)
                    Crt1.CloseBook(True, pdfName, True)
                    Exit Do
                Loop
            End If
        End If
    End Sub


    ''' <summary>
    ''' When pdfFName is given, it skips the dialog and calls Print_Excel directly. Otherwise it
    ''' opens a print dialog preset to all pages, no collation and pCount copies. Only the copies
    ''' the user confirms are passed on, and cancelling prints nothing.
    ''' </summary>
    Private Sub Print_Excel0(eFilePath As String, pCount As Integer, ByRef arraySheets() As Object, Optional pdfFName As String = "", Optional BandW As Boolean = False)
        If "" <> pdfFName Then
            Print_Excel(eFilePath, pCount, arraySheets, pdfFName, BandW)
            Exit Sub
        End If

        Dim PrintD As New PrintDialog
        PrintD.PrinterSettings = New PrinterSettings
        PrintD.PrinterSettings.PrintRange = PrintRange.AllPages
        ' Page range fields are set to their widest values because AllowSomePages is off and
        ' PrintOut receives no range.
        PrintD.PrinterSettings.MaximumPage = 32767
        PrintD.PrinterSettings.MinimumPage = 1
        PrintD.PrinterSettings.FromPage = 1
        PrintD.PrinterSettings.ToPage = 32767
        PrintD.AllowPrintToFile = False
        PrintD.PrintToFile = False
        PrintD.AllowSelection = False
        PrintD.AllowSomePages = False
        PrintD.PrinterSettings.Collate = False
        PrintD.PrinterSettings.Copies = pCount
        PrintD.ShowNetwork = True
        If PrintD.ShowDialog = DialogResult.OK Then
            Print_Excel(eFilePath, PrintD.PrinterSettings.Copies, arraySheets, pdfFName, BandW)
        End If
        PrintD.Dispose()
    End Sub


    ''' <summary>
    ''' Builds a score card for the loaded order's team only. Answering Yes (team bats first)
    ''' selects card 24 with suffix A, and No selects card 25 with suffix B, e.g. "012_A". Cancel
    ''' exits before any file is touched.
    ''' </summary>
    Private Sub Print_Score1(printMode As Integer)
        Dim CardNo As Integer = 0
        Dim gName = Label6.Text.PadLeft(3, "0") & "_"

        Select Case MessageBox.Show(Me, "『" & Label9.Text & "』は先攻ですか？", "先/後攻の確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Case DialogResult.Yes
                CardNo = 24
                gName += "A"
            Case DialogResult.No
                CardNo = 25
                gName += "B"
            Case DialogResult.Cancel
                Exit Sub
        End Select

        Dim OutFilePath = Path.Combine(WorkFolder, OutScore.Replace("***", gName))
        Dim formName As String = My.Application.Info.Title & ".ScoreCard.xls"
        Dim crtStream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(formName)
        ' Excel生成の設定に使うメソッド
        Crt1.ExcelFileType = ExcelFileType.xls
        Crt1.OpenBookEmbed(OutFilePath, crtStream)

        Dim pdfFlag As Boolean = True
        ' Single-sided copies FT's width into column A so both columns end up the same width, and
        ' pdfFlag becomes False.
        If DialogResult.Yes <> MessageBox.Show(Me, "両面に印刷しますか？", "印刷確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
            Crt1.SheetNo = 1
            Dim saveWidth As Double = Crt1.Cell("FT1").ColWidth
            Crt1.Cell("A1").ColWidth = saveWidth
            pdfFlag = False
        End If

        ' The card number's low bit picks the sheet: 24 And 1 = 0 and 25 And 1 = 1.
        Crt1.SheetNo = CardNo And 1
        Dim pdfFn As String = ""
        PutOrder(1, CardNo)

        PutCard(CardNo, 1)
        Crt1.CloseBook(True)

        '印刷
        If 1 = (printMode And 1) Then
            ' pdfFlag True passes {""} and prints the whole workbook; False prints sheets 1 and 2
            ' separately.
            If pdfFlag Then Print_Excel0(OutFilePath, 1, New Object() {pdfFn}, "", False) Else Print_Excel0(OutFilePath, 1, New Object() {1, 2}, "", False)
        End If

        'PDF保存
        If 2 = (printMode And 2) Then
            Dim pdfName As String

            Do
                pdfName = GetSaveFileName("スコアカード(*.pdf)|*.pdf", 1, "pdf", Path.GetFileNameWithoutExtension(OutFilePath) & ".pdf")
                If "" = pdfName Then Exit Sub

                Dim xlsName As String = Path.ChangeExtension(pdfName, ".xls")
                If File.Exists(xlsName) AndAlso DialogResult.Yes <> MessageBox.Show(Me, xlsName & " は既に存在します。" & vbCrLf & "上書きしますか？", "名前を付けて保存の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) Then Continue Do

                File.Copy(OutFilePath, xlsName, True)
                Crt1.OpenBook(Path.Combine(WorkFolder, "temp.xls"), OutFilePath)
                Crt1.CloseBook(True, pdfName, True)
                Exit Do
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Button3 and Button12 share the same export.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button12.Click
        DBSaveAs()
    End Sub


    ''' <summary>
    ''' Writes the UpDown2 value into 試合番号 of the ＭＴ１ row with 情報ＩＤ=2 before copying, so the
    ''' exported .mdb carries it. The update runs even if the save dialog is then cancelled.
    ''' </summary>
    Private Sub DBSaveAs()
        'Windmillデータファイルは試合を行う事で試合番号が更新される
        Cmd_Execute(ConnStr & DBPath, "UPDATE ＭＴ１ SET 試合番号=" & UpDown2.Value.ToString() & " WHERE 情報ＩＤ=2")
        Dim FileName As String = GetSaveFileName("Windmillデータ(*.mdb)|*.mdb", 1, "mdb", "WindmillDB.mdb")
        If "" = FileName Then Exit Sub
        File.Copy(DBPath, FileName, True)
        MessageBox.Show(Me, "ファイルを出力しました。", "Windmillデータ作成", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

    End Sub

    ''' <summary>
    ''' Reads one team's order row of game GameNo and writes it as a block into a temporary CSV in
    ''' ZipFolder. Index 0 uses the batting-first columns and Index 1 the second team's. Calls must
    ''' come as 0 then 1: 0 clears the CSVs and resets the static oCount, and 1 appends its block
    ''' and writes the final file fName. Returns False when the game number is not numeric, the
    ''' query fails, no row exists or a write fails.
    ''' </summary>
    Private Function GetOrderList1(fName As String, GameNo As String, Index As Integer) As Boolean
        Static oCount As Integer = 0
        Dim uNames() As String = {}
        Dim unNames() As String = {}
        Dim uNameNo() As Integer = {}
        Dim SelectNames(29) As String
        Dim SelectNamesNo(29) As String
        Dim Table As String = "Order"
        Dim ds As New DataSet
        Dim tNo As Integer = 0
        Dim Tname As String = ""

        If 0 = Index Then
            For Each fstr As String In IO.Directory.EnumerateFiles(ZipFolder, "*.csv")
                ' Removes every CSV in ZipFolder, including leftovers from an earlier run, so the
                ' temp file starts fresh.
                File.Delete(fstr)
            Next
            oCount = 0
        End If

        '試合番号は数値のみ受け付ける
        Dim gameNoValue As Integer
        ' Only a parsed integer goes into the SQL text.
        If Not Integer.TryParse(GameNo, gameNoValue) Then Return False

        'SQL文の取得
        Dim SQLstr As New StringBuilder
        '基本フィールド名の取得
        SQLstr.Append("SELECT Ｔ打順表.試合番号,Ｔ打順表.先攻チーム番号 AS チーム番号,チーム.チーム名")

        '打者と守備位置の取得
        For iX As Integer = 1 To 30
            SQLstr.Append(",Ｔ打順表.先氏名" & StrConv(iX.ToString, VbStrConv.Wide, 0))
        Next
        For iX As Integer = 1 To 30
            SQLstr.Append(",Ｔ打順表.先背番号" & StrConv(iX.ToString, VbStrConv.Wide, 0))
        Next
        For iX As Integer = 1 To 10
            SQLstr.Append(",Ｔ打順表.先位置" & StrConv(iX.ToString, VbStrConv.Wide, 0))
        Next
        SQLstr.Append(" FROM Ｔ打順表 LEFT JOIN チーム ON Ｔ打順表.先攻チーム番号 = チーム.チーム番号 " & "WHERE Ｔ打順表.試合番号 = " & gameNoValue.ToString())
        Dim SQLst As String = SQLstr.ToString()
        ' Replacing every 先 with 後 switches the names, numbers, positions, the joined team key and
        ' its alias to the second team's columns in one step.
        If 1 = Index Then SQLst = SQLst.Replace("先", "後")

        If Not Get_DataSet(ConnStr & DBPath, SQLst, Table, ds) Then Return False
        Dim tb As DataTable = ds.Tables(Table)
        If 1 > tb.Rows.Count Then Return False

        'データの読込
        Dim rw As DataRow = tb.Rows(0)
        ' Row layout: 0 game, 1 team number, 2 team name, 3-32 names 1-30, 33-62 numbers 1-30,
        ' 63-72 positions 1-10.
        tNo = rw.Item(1)
        Tname = rw.Item(2).ToString
        Dim memCount = 9
        '試合中変更した人数分の選手を呼ぶ
        If True = IsDBNull(rw.Item(12)) Then
            memCount = 9
        Else
            memCount = 10
        End If
        ' uNameNo gets 30 slots to hold lineup numbers plus extras; uNames and unNames hold only
        ' the lineup.
        ReDim uNameNo(SelectNames.GetUpperBound(0)), uNames(memCount - 1)
        ReDim unNames(memCount - 1)
        For iX As Integer = 0 To memCount - 1
            SelectNames(iX) = rw.Item(iX + 3).ToString
            uNames(iX) = rw.Item(iX + 33).ToString
            uNameNo(iX) = rw.Item(iX + 33)
            unNames(iX) = rw.Item(iX + 63).ToString
        Next
        ReDim SelectNamesNo(uNameNo.GetUpperBound(0))       '選手の背番号を格納する変数にサイズを設定
        Dim cNo As Integer = 0
        cNo = 0
        ' Appends further players from name 11 onward after the lineup, stopping at the first null
        ' or after 20 extras, which is column 32 (name 30).
        Do
            If True = IsDBNull(rw.Item(13 + cNo)) Then Exit Do
            SelectNames(memCount + cNo) = rw.Item(13 + cNo).ToString
            uNameNo(memCount + cNo) = rw.Item(43 + cNo)
            cNo += 1
        Loop Until cNo > 19
        ' Trims the lists to the real count, e.g. 9 lineup players plus 5 extras gives 14 entries.
        ReDim Preserve SelectNames(memCount + cNo - 1)
        ReDim Preserve SelectNamesNo(memCount + cNo - 1)
        ReDim Preserve uNameNo(memCount + cNo - 1)

        rw = Nothing
        tb = Nothing

        '選手の候補背番号をソートする
        Array.Sort(uNameNo, SelectNames)

        For iX As Integer = 0 To uNameNo.GetUpperBound(0)
            SelectNamesNo(iX) = uNameNo(iX).ToString
        Next

        '背番号を表の並び、現在使われている並び番号に置き換える
        For rc0 As Integer = uNames.GetLowerBound(0) To uNames.GetUpperBound(0)
            For rc1 As Integer = SelectNamesNo.GetLowerBound(0) To SelectNamesNo.GetUpperBound(0)
                If uNames(rc0) = SelectNamesNo(rc1) Then
                    uNames(rc0) = rc1.ToString
                    Exit For
                End If
            Next
        Next
        ' oCount keeps the larger of the two teams' list lengths for the header.
        If oCount < SelectNames.Length Then oCount = SelectNames.Length
        Dim tmpName As String = Path.Combine(ZipFolder, "tmpOrderList" & GameNo & ".csv")
        Try
            ' Index 0 creates the file and Index 1 appends. Each block has five lines: index, team
            ' number and name; names; numbers; lineup indexes; positions.
            Dim sw As StreamWriter = New StreamWriter(tmpName, (0 <> Index), System.Text.Encoding.UTF8)
            sw.Write(Index.ToString & "," & tNo.ToString & "," & Tname)
            sw.Write(Environment.NewLine)
            sw.Write(String.Join(",", SelectNames))
            sw.Write(Environment.NewLine)
            sw.Write(String.Join(",", SelectNamesNo))
            sw.Write(Environment.NewLine)
            sw.Write(String.Join(",", uNames))
            sw.Write(Environment.NewLine)
            sw.Write(String.Join(",", unNames))
            sw.Write(Environment.NewLine)
            sw.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "ファイル出力エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        ' The final file has a header line (product name, version, OrderList), a line with Label4,
        ' TieBreak, GameNo, oCount and JDL, and then both team blocks. The temp file is deleted
        ' only after this write succeeds.
        If 1 = Index Then
            Try
                Dim sw As StreamWriter = New StreamWriter(fName, False, System.Text.Encoding.UTF8)
                sw.Write(My.Application.Info.ProductName.ToString & "," & My.Application.Info.Version.ToString & ",OrderList,0")
                sw.Write(Environment.NewLine)
                sw.Write(Label4.Text & "," & TieBreak.ToString & "," & GameNo & "," & oCount.ToString & "," & JDL)
                sw.Write(Environment.NewLine)
                sw.Write(rdTempFile(tmpName))
                sw.Close()
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "ファイル出力エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
            File.Delete(tmpName)
        End If
        Return True
    End Function
End Class
