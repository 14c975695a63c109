' Stand-in for Microsoft Excel (COM "Excel.Application", late bound). Excel is a host program that this
' platform lacks; CreateObject("Excel.Application") reaches this class through its ProgId. It opens a
' workbook file (sheet names read with NPOI), and ends each print in a print log instead of a printer:
' PrintOut adds one line to PrintLog.txt beside the program (AppDomain base directory):
'   time <TAB> workbook file <TAB> sheet name, or * for the whole book <TAB> copies <TAB> colour|mono
' ExportAsFixedFormat writes the sheet, or the whole book, as a PDF through the workbook library.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace ExcelStandIn

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application

        Public Shared ReadOnly Property PrintLog As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrintLog.txt")
            End Get
        End Property

        Public ReadOnly Property Version As String = "16.0"
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean = False
        Public ReadOnly Property Workbooks As New Workbooks()

        Public Sub Quit()
            Workbooks.Items.Clear()
        End Sub

        ' args are PrintOut's (From, To, Copies, ...); Copies is 1 when not given.
        Friend Shared Sub WritePrint(fileName As String, sheetName As String, args() As Object, blackAndWhite As Boolean)
            Dim n As Integer = If(args.Length < 3 OrElse args(2) Is Nothing OrElse args(2) Is Type.Missing, 1, CInt(args(2)))
            File.AppendAllText(PrintLog, String.Join(vbTab, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), fileName, sheetName, n.ToString(), If(blackAndWhite, "mono", "colour")) & vbLf)
        End Sub

    End Class

    Public Class Workbooks

        Friend ReadOnly Items As New List(Of Workbook)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim book As New Workbook(Me, Path.GetFullPath(Filename))
            Items.Add(book)
            Return book
        End Function

    End Class

    Public Class Workbook

        Private ReadOnly Owner As Workbooks
        Public ReadOnly Property FullName As String
        Private ReadOnly SheetList As New List(Of Worksheet)
        Private ReadOnly ActiveIndex As Integer

        Friend Sub New(owner As Workbooks, fileName As String)
            Me.Owner = owner
            FullName = fileName
            Using book As NPOI.SS.UserModel.IWorkbook = NPOI.SS.UserModel.WorkbookFactory.Create(fileName, Nothing, True)
                For i As Integer = 0 To book.NumberOfSheets - 1
                    SheetList.Add(New Worksheet(Me, book.GetSheetName(i), i))
                Next
                ActiveIndex = book.ActiveSheetIndex
            End Using
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(FullName)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(SheetList)
            End Get
        End Property

        ''' <summary>Worksheets(1-based index or name); an unknown sheet throws as Excel does.</summary>
        Public ReadOnly Property Worksheets(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim sheet As Worksheet = SheetList.Find(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If sheet Is Nothing Then Throw New COMException("Subscript out of range", &H8002000B)
                    Return sheet
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > SheetList.Count Then Throw New COMException("Subscript out of range", &H8002000B)
                Return SheetList(i - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return SheetList(ActiveIndex)
            End Get
        End Property

        ''' <summary>PrintOut(From, To, Copies, ...) as Excel's; late-bound callers pass any number of them.</summary>
        Public Sub PrintOut(ParamArray args() As Object)
            Application.WritePrint(FullName, "*", args, SheetList.TrueForAll(Function(s) s.PageSetup.BlackAndWhite))
        End Sub

        Public Sub ExportAsFixedFormat(Type As Object, Filename As Object)
            ExportPdf(CStr(Filename), -1)
        End Sub

        Friend Sub ExportPdf(pdfName As String, sheetIndex As Integer)
            Dim crt As New JalvoRia.ExcelCreator.Creator()
            If ".xlsx" = Path.GetExtension(FullName).ToLowerInvariant() Then crt.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.xlsx
            Dim work As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & Path.GetExtension(FullName))
            crt.OpenBook(work, FullName)
            If 0 <= sheetIndex Then crt.SheetNo = sheetIndex
            crt.CloseBook(True, pdfName, 0 <= sheetIndex)
            File.Delete(work)
        End Sub

        Public Sub Close(ParamArray args() As Object)
            Owner.Items.Remove(Me)
        End Sub

    End Class

    Public Class Sheets

        Private ReadOnly Items As List(Of Worksheet)

        Friend Sub New(items As List(Of Worksheet))
            Me.Items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

    End Class

    Public Class Worksheet

        Private ReadOnly Book As Workbook
        Private ReadOnly Index As Integer
        Public ReadOnly Property Name As String
        Public ReadOnly Property PageSetup As New PageSetup()

        Friend Sub New(book As Workbook, name As String, index As Integer)
            Me.Book = book
            Me.Name = name
            Me.Index = index
        End Sub

        Public Sub PrintOut(ParamArray args() As Object)
            Application.WritePrint(Book.FullName, Name, args, PageSetup.BlackAndWhite)
        End Sub

        Public Sub ExportAsFixedFormat(Type As Object, Filename As Object)
            Book.ExportPdf(CStr(Filename), Index)
        End Sub

    End Class

    Public Class PageSetup
        Public Property BlackAndWhite As Boolean
    End Class

End Namespace
