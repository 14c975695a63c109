' Stand-in for Microsoft Excel (COM "Excel.Application", late bound). Excel is a host program that this
' platform lacks; CreateObject("Excel.Application") reaches this class through its ProgId. It opens a
' workbook file (sheet names read with NPOI), and ends each print in a print log instead of a printer:
' PrintOut adds one line to PrintLog.txt beside the program (AppDomain base directory):
'   time <TAB> workbook file <TAB> sheet name, or * for the whole book <TAB> copies <TAB> colour|mono
' ExportAsFixedFormat writes the sheet, or the whole book, as a PDF through the workbook library.
' Cells(row, col).Value reads the book's cells; HPageBreaks holds the manual row breaks (Add, Count,
' Item(i).Location.Row, ResetAllPageBreaks) and Save writes them into the file. It lays out no
' pages, so it reports no automatic breaks.
' For a league's standings table: Worksheets can be looped over (For Each), Cells(row, col).Value can
' be set (Save writes it), Cells.Find(What, After, LookIn, LookAt, ...) searches the sheet row by row
' after a cell and wraps around, and a cell gives its Row, Column, Address and MergeArea (Rows.Count,
' Columns.Count). ActiveWindow keeps ScrollRow and ScrollColumn; there is no window to scroll.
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
        Public Property View As Integer = 1
        Public Property ScrollRow As Integer = 1
        Public Property ScrollColumn As Integer = 1
    End Class

    Public Class Workbooks

        Friend ReadOnly Items As New List(Of Workbook)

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
        Friend ReadOnly Book As NPOI.SS.UserModel.IWorkbook

        Friend Sub New(owner As Workbooks, fileName As String)
            Me.Owner = owner
            FullName = fileName
            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Book = NPOI.SS.UserModel.WorkbookFactory.Create(stream)
            End Using
            For i As Integer = 0 To Book.NumberOfSheets - 1
                SheetList.Add(New Worksheet(Me, Book.GetSheetName(i), i))
            Next
            ActiveIndex = Book.ActiveSheetIndex
        End Sub

        Friend Sub Activate(index As Integer)
            ActiveIndex = index
            Book.SetActiveSheet(index)
        End Sub

        ''' <summary>Writes the book, with its page breaks, back to its file.</summary>
        Public Sub Save()
            Using stream As New FileStream(FullName, FileMode.Create, FileAccess.Write)
                Book.Write(stream)
            End Using
        End Sub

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
        Implements IEnumerable

        Private ReadOnly Items As List(Of Worksheet)

        Friend Sub New(items As List(Of Worksheet))
            Me.Items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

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

        Friend ReadOnly Property Sheet As NPOI.SS.UserModel.ISheet
            Get
                Return Book.Book.GetSheetAt(Index)
            End Get
        End Property

        Public Sub Activate()
            Book.Activate(Index)
        End Sub

        ''' <summary>Cells: all the cells of the sheet.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Dim version As NPOI.SS.SpreadsheetVersion = Book.Book.SpreadsheetVersion
                Return New Range(Me, 1, 1, version.MaxRows, version.MaxColumns)
            End Get
        End Property

        ''' <summary>Cells(row, column), both 1-based.</summary>
        Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Get
                Return New Range(Me, RowIndex, ColumnIndex)
            End Get
        End Property

        Public ReadOnly Property Rows(RowIndex As Integer) As Range
            Get
                Return New Range(Me, RowIndex, 1)
            End Get
        End Property

        Public ReadOnly Property HPageBreaks As HPageBreaks
            Get
                Return New HPageBreaks(Me)
            End Get
        End Property

        ''' <summary>HPageBreaks(i): the i-th break (1-based), as Excel's collection default.</summary>
        Public ReadOnly Property HPageBreaks(Index As Integer) As HPageBreak
            Get
                Return New HPageBreaks(Me).Item(Index)
            End Get
        End Property

        Public Sub ResetAllPageBreaks()
            For Each row As Integer In Sheet.RowBreaks
                Sheet.RemoveRowBreak(row)
            Next
        End Sub

    End Class

    ''' <summary>A block of cells from (Row, Column), Height rows by Width columns; one cell by default.</summary>
    Public Class Range
        Private ReadOnly Owner As Worksheet
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Private ReadOnly Height As Integer
        Private ReadOnly Width As Integer
        ' What Count counts: the cells, or the rows or columns of a range's Rows or Columns.
        Private ReadOnly CountOf As String

        Friend Sub New(owner As Worksheet, row As Integer, column As Integer, Optional height As Integer = 1, Optional width As Integer = 1, Optional countOf As String = "cells")
            Me.Owner = owner
            Me.Row = row
            Me.Column = column
            Me.Height = height
            Me.Width = width
            Me.CountOf = countOf
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Owner, Row, Column, Height, Width, "rows")
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Owner, Row, Column, Height, Width, "columns")
            End Get
        End Property

        Public ReadOnly Property Count As Long
            Get
                Select Case CountOf
                    Case "rows"
                        Return Height
                    Case "columns"
                        Return Width
                End Select
                Return CLng(Height) * Width
            End Get
        End Property

        ''' <summary>Address as Excel gives it by default: absolute, e.g. $H$10 or $H$10:$K$11.</summary>
        Public ReadOnly Property Address As String
            Get
                Dim first As String = New NPOI.SS.Util.CellReference(Row - 1, Column - 1, True, True).FormatAsString()
                If 1 = Height AndAlso 1 = Width Then Return first
                Return first & ":" & New NPOI.SS.Util.CellReference(Row + Height - 2, Column + Width - 2, True, True).FormatAsString()
            End Get
        End Property

        ''' <summary>The merged block the cell lies in, or the cell itself.</summary>
        Public ReadOnly Property MergeArea As Range
            Get
                For Each area As NPOI.SS.Util.CellRangeAddress In Owner.Sheet.MergedRegions
                    If area.IsInRange(Row - 1, Column - 1) Then
                        Return New Range(Owner, area.FirstRow + 1, area.FirstColumn + 1, area.LastRow - area.FirstRow + 1, area.LastColumn - area.FirstColumn + 1)
                    End If
                Next
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Find(What, After, LookIn, LookAt, SearchOrder, SearchDirection, MatchCase, ...): the first
        ''' cell of the range past After (row by row, left to right) whose value is What (LookAt 1,
        ''' xlWhole) or holds it (LookAt 2, xlPart), going round to the range's start; After itself
        ''' comes last. Nothing when no cell matches. It searches by rows and forwards only.
        ''' </summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing,
                             Optional SearchOrder As Object = Nothing, Optional SearchDirection As Object = Nothing, Optional MatchCase As Object = Nothing,
                             Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
            Dim text As String = CStr(What)
            Dim comparison As StringComparison = If(MatchCase IsNot Nothing AndAlso CBool(MatchCase), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim whole As Boolean = LookAt IsNot Nothing AndAlso 1 = CInt(LookAt)
            Dim start As Range = If(TryCast(After, Range), New Range(Owner, Row, Column))
            Dim first As Range = Nothing
            For Each sheetRow As NPOI.SS.UserModel.IRow In Owner.Sheet
                If sheetRow.RowNum + 1 < Row OrElse sheetRow.RowNum + 1 >= Row + Height Then Continue For
                For Each cell As NPOI.SS.UserModel.ICell In sheetRow.Cells
                    If cell.ColumnIndex + 1 < Column OrElse cell.ColumnIndex + 1 >= Column + Width Then Continue For
                    Dim found As New Range(Owner, cell.RowIndex + 1, cell.ColumnIndex + 1)
                    Dim value As Object = found.Value
                    If value Is Nothing Then Continue For
                    If whole AndAlso Not String.Equals(value.ToString(), text, comparison) Then Continue For
                    If Not whole AndAlso 0 > value.ToString().IndexOf(text, comparison) Then Continue For
                    If found.Row > start.Row OrElse (found.Row = start.Row AndAlso found.Column > start.Column) Then Return found
                    If first Is Nothing Then first = found
                Next
            Next
            Return first
        End Function

        ''' <summary>The cell's number or text; Nothing when it is empty. Set writes a text, number or truth value.</summary>
        Public Property Value As Object
            Get
                Dim cell As NPOI.SS.UserModel.ICell = Owner.Sheet.GetRow(Row - 1)?.GetCell(Column - 1)
                If cell Is Nothing Then Return Nothing
                Select Case If(cell.CellType = NPOI.SS.UserModel.CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Case NPOI.SS.UserModel.CellType.Numeric
                        Return cell.NumericCellValue
                    Case NPOI.SS.UserModel.CellType.Boolean
                        Return cell.BooleanCellValue
                    Case NPOI.SS.UserModel.CellType.String
                        Return If("" = cell.StringCellValue, Nothing, cell.StringCellValue)
                End Select
                Return Nothing
            End Get
            Set(value As Object)
                Dim sheetRow As NPOI.SS.UserModel.IRow = If(Owner.Sheet.GetRow(Row - 1), Owner.Sheet.CreateRow(Row - 1))
                Dim cell As NPOI.SS.UserModel.ICell = If(sheetRow.GetCell(Column - 1), sheetRow.CreateCell(Column - 1))
                If value Is Nothing Then
                    cell.SetBlank()
                ElseIf TypeOf value Is String Then
                    cell.SetCellValue(CStr(value))
                ElseIf TypeOf value Is Boolean Then
                    cell.SetCellValue(CBool(value))
                Else
                    cell.SetCellValue(CDbl(value))
                End If
            End Set
        End Property
    End Class

    ''' <summary>The sheet's manual breaks above rows, in row order.</summary>
    Public Class HPageBreaks
        Private ReadOnly Owner As Worksheet

        Friend Sub New(owner As Worksheet)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Owner.Sheet.RowBreaks.Length
            End Get
        End Property

        Public ReadOnly Property Item(Index As Integer) As HPageBreak
            Get
                Dim rows() As Integer = Owner.Sheet.RowBreaks
                Array.Sort(rows)
                ' NPOI keeps the break after a 0-based row r; the 1-based row below it is r + 2.
                Return New HPageBreak(New Range(Owner, rows(Index - 1) + 2, 1))
            End Get
        End Property

        ''' <summary>Add(Before): a break above the range's row.</summary>
        Public Function Add(Before As Range) As HPageBreak
            Owner.Sheet.SetRowBreak(Before.Row - 2)
            Return New HPageBreak(Before)
        End Function
    End Class

    Public Class HPageBreak
        Public ReadOnly Property Location As Range

        Friend Sub New(location As Range)
            Me.Location = location
        End Sub
    End Class

    Public Class PageSetup
        Public Property BlackAndWhite As Boolean
    End Class

End Namespace
