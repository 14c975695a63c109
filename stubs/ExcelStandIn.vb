' Stand-in for Microsoft Excel (COM "Excel.Application", late bound). Excel is a host program that this
' platform lacks; CreateObject("Excel.Application") reaches this class through its ProgId. It opens a
' workbook file (sheet names read with NPOI), and ends each print in a print log instead of a printer:
' PrintOut adds one line to PrintLog.txt beside the program (AppDomain base directory):
'   time <TAB> workbook file <TAB> sheet name, or * for the whole book <TAB> copies <TAB> colour|mono
' ExportAsFixedFormat writes the sheet, or the whole book, as a PDF through the workbook library.
' Cells(row, column).Value reads the book; HPageBreaks lists the row breaks as Excel's page break preview
' does (the manual ones and the automatic ones from the row heights and the A4 page) and Add sets one;
' Save writes the book back.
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
        Public ReadOnly Property ActiveWindow As New Window()

        Public Sub Quit()
            Workbooks.Items.Clear()
        End Sub

        ' args are PrintOut's (From, To, Copies, ...); Copies is 1 when not given.
        Friend Shared Sub WritePrint(fileName As String, sheetName As String, args() As Object, blackAndWhite As Boolean)
            Dim n As Integer = If(args.Length < 3 OrElse args(2) Is Nothing OrElse args(2) Is Type.Missing, 1, CInt(args(2)))
            File.AppendAllText(PrintLog, String.Join(vbTab, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), fileName, sheetName, n.ToString(), If(blackAndWhite, "mono", "colour")) & vbLf)
        End Sub

    End Class

    Public Class Window
        ' 1 normal view, 2 page break preview; the stand-in lists the same breaks in both.
        Public Property View As Integer = 1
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
        Private ActiveIndex As Integer

        Friend Sub New(owner As Workbooks, fileName As String)
            Me.Owner = owner
            FullName = fileName
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Data = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            End Using
            For i As Integer = 0 To Data.NumberOfSheets - 1
                SheetList.Add(New Worksheet(Me, Data.GetSheetName(i), i))
            Next
            ActiveIndex = Data.ActiveSheetIndex
        End Sub

        ' The book as read, with the changes made through the stand-in (page breaks).
        Friend ReadOnly Data As NPOI.SS.UserModel.IWorkbook

        Public Sub Save()
            Using fs As New FileStream(FullName, FileMode.Create, FileAccess.Write)
                Data.Write(fs)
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
            Using fs As New FileStream(work, FileMode.Create, FileAccess.Write)
                Data.Write(fs)   ' the book as it stands, unsaved changes included
            End Using
            crt.OpenBook(work, "")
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

        Friend ReadOnly Property Sheet As NPOI.SS.UserModel.ISheet
            Get
                Return Book.Data.GetSheetAt(Index)
            End Get
        End Property

        Public Sub Activate()
            Book.Data.SetActiveSheet(Index)
        End Sub

        ''' <summary>Cells(row, column), both 1-based.</summary>
        Public ReadOnly Property Cells(Row As Object, Column As Object) As Range
            Get
                Return New Range(Me, CInt(Row), CInt(Column))
            End Get
        End Property

        Public ReadOnly Property Rows(Row As Object) As Range
            Get
                Return New Range(Me, CInt(Row), 1)
            End Get
        End Property

        Public Sub ResetAllPageBreaks()
            For Each r As Integer In Sheet.RowBreaks
                Sheet.RemoveRowBreak(r)
            Next
        End Sub

        Public ReadOnly Property HPageBreaks As HPageBreaks
            Get
                Return New HPageBreaks(Me)
            End Get
        End Property

        ''' <summary>HPageBreaks(i), 1-based.</summary>
        Public ReadOnly Property HPageBreaks(Index As Object) As HPageBreak
            Get
                Return New HPageBreak(New Range(Me, New HPageBreaks(Me).Rows()(CInt(Index) - 1), 1))
            End Get
        End Property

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

    Public Class Range

        Private ReadOnly Owner As Worksheet
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Friend Sub New(owner As Worksheet, row As Integer, column As Integer)
            Me.Owner = owner
            Me.Row = row
            Me.Column = column
        End Sub

        ''' <summary>The cell's value: text, number or Boolean; Nothing when empty.</summary>
        Public ReadOnly Property Value As Object
            Get
                Dim c As NPOI.SS.UserModel.ICell = Owner.Sheet.GetRow(Row - 1)?.GetCell(Column - 1)
                If c Is Nothing Then Return Nothing
                Dim t As NPOI.SS.UserModel.CellType = If(c.CellType = NPOI.SS.UserModel.CellType.Formula, c.CachedFormulaResultType, c.CellType)
                Select Case t
                    Case NPOI.SS.UserModel.CellType.Numeric : Return c.NumericCellValue
                    Case NPOI.SS.UserModel.CellType.Boolean : Return c.BooleanCellValue
                    Case NPOI.SS.UserModel.CellType.String
                        Return If("" = c.StringCellValue, Nothing, c.StringCellValue)
                    Case Else : Return Nothing
                End Select
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The row breaks of a sheet as page break preview shows them: the manual ones, and an automatic one
    ''' wherever the rows after the last break no longer fit on the page (A4 in the sheet's orientation,
    ''' less the top and bottom margins and the repeated title rows, at the sheet's print scale).
    ''' </summary>
    Public Class HPageBreaks

        Private ReadOnly Owner As Worksheet

        Friend Sub New(owner As Worksheet)
            Me.Owner = owner
        End Sub

        ' The first row (1-based) of each page after the first.
        Friend Function Rows() As List(Of Integer)
            Dim sheet As NPOI.SS.UserModel.ISheet = Owner.Sheet
            Dim setup As NPOI.SS.UserModel.IPrintSetup = sheet.PrintSetup
            Dim scale As Double = If(sheet.FitToPage OrElse setup.Scale <= 0, 100, setup.Scale) / 100
            Dim page As Double = (If(setup.Landscape, 595, 842) - 72 * (sheet.GetMargin(NPOI.SS.UserModel.MarginType.TopMargin) + sheet.GetMargin(NPOI.SS.UserModel.MarginType.BottomMargin))) / scale
            Dim titles As Double = 0
            If sheet.RepeatingRows IsNot Nothing Then
                For r As Integer = sheet.RepeatingRows.FirstRow To sheet.RepeatingRows.LastRow
                    titles += Height(sheet, r)
                Next
            End If
            Dim manual As New HashSet(Of Integer)(sheet.RowBreaks)
            Dim result As New List(Of Integer)
            Dim used As Double = 0
            For r As Integer = 0 To sheet.LastRowNum
                Dim h As Double = Height(sheet, r)
                If 0 < used AndAlso page < used + h Then
                    result.Add(r + 1)
                    used = titles
                End If
                used += h
                If manual.Contains(r) Then
                    result.Add(r + 2)
                    used = titles
                End If
            Next
            Return result
        End Function

        Private Shared Function Height(sheet As NPOI.SS.UserModel.ISheet, r As Integer) As Double
            Dim row As NPOI.SS.UserModel.IRow = sheet.GetRow(r)
            If row Is Nothing Then Return sheet.DefaultRowHeightInPoints
            Return If(row.ZeroHeight, 0, row.HeightInPoints)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows().Count
            End Get
        End Property

        ''' <summary>Add(Before): a manual break above the row Before.</summary>
        Public Sub Add(Before As Range)
            Owner.Sheet.SetRowBreak(Before.Row - 2)
        End Sub

    End Class

    Public Class HPageBreak
        Public ReadOnly Property Location As Range

        Friend Sub New(location As Range)
            Me.Location = location
        End Sub
    End Class

End Namespace
