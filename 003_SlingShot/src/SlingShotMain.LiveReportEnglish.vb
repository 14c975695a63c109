' Builds an English game-record workbook from a template embedded in the assembly, saves it next
' to the executable with a PDF copy, and then optionally prints it and copies it to a live folder.
' The data comes from the form's controls and from sheets in the main workbook BookID(0). It is
' written into the output workbook BookID(1), so the code keeps switching the selected book and
' sheet before each read or write. Option Compare Text makes every string "=" below
' case-insensitive. CheckDB separately checks whether a database's 大会名 table has a given minimum
' column count.
Option Compare Text
Imports JalvoRia.ExcelCreator
Imports System.Globalization
Imports CharConvSpl.clsLength
Imports System.IO

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Index and pCt only affect the output: when Index is not 1, the italic flag on batters is
    ''' enabled and the live-folder file name gets a suffix, built from pCt or from the inning.
    ''' Throughout, Cell(anchor, a, b) is used with a as the column offset and b as the row offset
    ''' from the anchor.
    ''' </summary>
    Private Sub Create_LiveReportsExeE(ByVal Index As Integer, ByVal pCt As Integer) '試合用記録EXE版
        ' The PDF path used later is this path with ".xls" replaced by ".pdf".
        Dim GRPath As String = Path.Combine(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "記録速報" & ".xls")
        Dim RernStr As String = My.Application.Info.Title & "." & GameReports '埋め込みリソース名
        Using strm As Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(RernStr)
        ' The template stream opens as book BookID(1), and only that book is closed in the Catch
        ' or after the Try.
        XlsCrt.OpenBookEmbedEx(GRPath, strm, BookID(1))
        ' On any failure the output book is closed unsaved and the exception is rethrown, so no
        ' half-filled report is saved.
        Try
        XlsCrt.SelectBook(BookID(1))
        Dim CurPos() As Integer
        With XlsCrt
            ' Only the 記録E sheet remains; it is renamed and filled first so that it can later be
            ' copied as the second team's sheet.
            .DeleteSheet(.SheetNo2("速報"), 1)
            .DeleteSheet(.SheetNo2("記録J"), 1)
            .SheetNo = .SheetNo2("記録E")
            .SheetName = "試合記録先攻"

            .Cell("A1", 30, 1).Long = GameNo
            .Cell("A1", 2, 3).Str = GameInfo.TextBox2.Text
            .Cell("A1", 0, 0).Str = TitleName(2)
            .Cell("A1", 13, 3).Str = TitleName(3)
            Dim ci As New CultureInfo("en-US")
            ' Uses the en-US culture, so the date is an abbreviated English month, the day without
            ' a leading zero, a comma and a four-digit year with no space. The time on the next
            ' line uses the current culture instead.
            .Cell("A1", 5, 3).Str = CDate(GameInfo.Label27.Text).ToString("MMM d,yyyy", ci)
            If GameInfo.ComboBox11.SelectedIndex >= 0 Then .Cell("A1", 21, 3).Str = Park(GameInfo.ComboBox11.SelectedIndex)
            .Cell("A1", 29, 3).Str = CDate(GameInfo.Label28.Text).ToShortTimeString
            ' An index of -1 means no selection, and the cell is left as in the template.
            ' Umpire-style fields read Staff(0), while the last two read Staff(1) and Staff(2).
            If GameInfo.ComboBox3.SelectedIndex >= 0 Then .Cell("A1", 4, 5).Str = Staff(0)(GameInfo.ComboBox3.SelectedIndex)
            If GameInfo.ComboBox4.SelectedIndex >= 0 Then .Cell("A1", 4, 6).Str = Staff(0)(GameInfo.ComboBox4.SelectedIndex)
            If GameInfo.ComboBox5.SelectedIndex >= 0 Then .Cell("A1", 10, 5).Str = Staff(0)(GameInfo.ComboBox5.SelectedIndex)
            If GameInfo.ComboBox6.SelectedIndex >= 0 Then .Cell("A1", 10, 6).Str = Staff(0)(GameInfo.ComboBox6.SelectedIndex)
            If GameInfo.ComboBox7.SelectedIndex >= 0 Then .Cell("A1", 17, 5).Str = Staff(0)(GameInfo.ComboBox7.SelectedIndex)
            If GameInfo.ComboBox8.SelectedIndex >= 0 Then .Cell("A1", 17, 6).Str = Staff(0)(GameInfo.ComboBox8.SelectedIndex)
            If GameInfo.ComboBox9.SelectedIndex >= 0 Then .Cell("A1", 26, 5).Str = Staff(1)(GameInfo.ComboBox9.SelectedIndex)
            If GameInfo.ComboBox10.SelectedIndex >= 0 Then .Cell("A1", 26, 6).Str = Staff(2)(GameInfo.ComboBox10.SelectedIndex)


            .Cell("A1", 0, 9).Str = EngTeam(TeamCombo0.SelectedIndex)
            .Cell("A1", 0, 10).Str = EngTeam(TeamCombo1.SelectedIndex)
            .Cell("D12", 0, 0).Str = EngTeam(TeamCombo0.SelectedIndex)
            ' The first index of PointL becomes the row offset and the second the column offset. A
            ' label whose background differs from SystemColors.Control is written in italics.
            For xi As Integer = PointL.GetLowerBound(0) To PointL.GetUpperBound(0)
                For yi As Integer = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                    .Cell("M10", yi, xi).Str = PointL(xi, yi).Text
                    If SystemColors.Control <> PointL(xi, yi).BackColor Then .Cell("M10", yi, xi).Attr.FontStyle = FontStyle.Italic
                Next
                ' Integer.Parse throws on a non-numeric total, which sends control to the Catch.
                .Cell("AA10", 0, xi).Long = Integer.Parse(TlPoint(xi).Text)
            Next
        End With
        'ファーストのユニフォーム番号
        ReDim CurPos(3)

        ' Four values from row 1, columns 12 to 15 of main sheet SheetNo(5), are written in pairs
        ' to AA10 at column offsets 2 and 4 on rows 0 and 1.
        XlsCrt.SelectBook(BookID(0))
        XlsCrt.SheetNo = SheetNo(5)
        For i As Integer = CurPos.GetLowerBound(0) To CurPos.GetUpperBound(0)
            CurPos(i) = XlsCrt.Cell("A1", i + 12, 1).Long
        Next
        XlsCrt.SelectBook(BookID(1))
        With XlsCrt
            .SheetNo = .SheetNo2("試合記録先攻")
            .Cell("AA10", 2, 0).Long = CurPos(0)
            .Cell("AA10", 4, 0).Long = CurPos(1)
            .Cell("AA10", 2, 1).Long = CurPos(2)
            .Cell("AA10", 4, 1).Long = CurPos(3)

            Dim I_Ct As Integer = XlsCrt.SheetNo2("試合記録先攻")
            ' The copy is made only after the shared header and scores are filled, so the second
            ' team's sheet inherits them and only the A12 and D12 cells are then changed.
            XlsCrt.CopySheet(I_Ct, I_Ct + 1, "試合記録後攻")
            XlsCrt.SheetNo = I_Ct + 1
            .Cell("A12", 0, 0).Str = "HOME"
            .Cell("D12", 0, 0).Str = EngTeam(TeamCombo1.SelectedIndex)
        End With
        ' For each team t (0, then 1), rows of sheet SheetNo(5) whose column 2 equals t and whose
        ' column 4 reads "0" are gathered. The arrays are sized to RowNo(5), so ct cannot run past
        ' them.
        For t As Integer = 0 To 1
            XlsCrt.SelectBook(BookID(0))
            XlsCrt.SheetNo = SheetNo(5)
            Dim RtData(1, RowNo(5) - 1) As String
            Dim RtPoint(8, RowNo(5) - 1) As Integer
            Dim PointTl(8) As Integer
            Dim ct As Integer = 0
            For i As Integer = 1 To RowNo(5)
                If XlsCrt.Cell("A1", 2, i).Long = t And "0" = XlsCrt.Cell("A1", 4, i).Str Then
                    RtData(1, ct) = XlsCrt.Cell("A1", 8, i).Str
                    RtData(0, ct) = XlsCrt.Cell("A1", 9, i).Str
                    For i2 As Integer = RtPoint.GetLowerBound(0) To RtPoint.GetUpperBound(0)
                        ' Columns 22 to 30 give nine values per row, and the running sums in
                        ' PointTl cover every matching row.
                        RtPoint(i2, ct) = XlsCrt.Cell("A1", 22 + i2, i).Long
                        PointTl(i2) += RtPoint(i2, ct)
                    Next
                    ct += 1
                End If
            Next
            If ct > 0 Then
                XlsCrt.SelectBook(BookID(1))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(If(t = 0, "試合記録先攻", "試合記録後攻"))
                ' The first row's height is copied onto rows 4 and later.
                Dim h As Double = XlsCrt.Cell("D41", 0, 0).RowHeight
                For i As Integer = 0 To ct - 1
                    ' At most 10 rows are written, but the totals on row 51 still include every
                    ' matching row.
                    If i >= 10 Then Exit For
                    XlsCrt.Cell("D41", 0, i).Str = UNtoENGName(t, RtData(1, i))
                    XlsCrt.Cell("K41", 0, i).Str = RtData(1, i)
                    For i2 As Integer = 2 To 7
                        XlsCrt.Cell("O41", i2 - 2, i).Long = RtPoint(i2, i)
                    Next
                    XlsCrt.Cell("U41", 0, i).Long = RtPoint(1, i)
                    XlsCrt.Cell("V41", 0, i).Long = RtPoint(8, i)
                    ' The difference between values 0 and 1 is split into thirds: for 20 and 0,
                    ' the cell shows 6 and M41 gets "・2/3"; for 21 and 0, it shows 7 and M41 stays
                    ' empty.
                    XlsCrt.Cell("L41", 0, i).Long = (RtPoint(0, i) - RtPoint(1, i)) \ 3
                    If (RtPoint(0, i) - RtPoint(1, i)) Mod 3 <> 0 Then XlsCrt.Cell("M41", 0, i).Str = "・" & ((RtPoint(0, i) - RtPoint(1, i)) Mod 3).ToString & "/3"
                    If i >= 4 Then
                        XlsCrt.Cell("D41", 0, i).RowHeight = h
                    End If
                Next
                For i2 As Integer = 2 To 7
                    XlsCrt.Cell("O51", i2 - 2, 0).Long = PointTl(i2)
                Next
                XlsCrt.Cell("U51", 0, 0).Long = PointTl(1)
                XlsCrt.Cell("V51", 0, 0).Long = PointTl(8)
                XlsCrt.Cell("L51", 0, 0).Long = (PointTl(0) - PointTl(1)) \ 3
                If (PointTl(0) - PointTl(1)) Mod 3 <> 0 Then XlsCrt.Cell("M51", 0, 0).Str = "・" & ((PointTl(0) - PointTl(1)) Mod 3).ToString & "/3"
            End If
        Next
        ' DataSort fills RowOdr. The loop below treats RowOdr(r, 0) as a count of the row numbers
        ' stored in RowOdr(r, 1 to count), and it skips group 0.
        For t As Integer = 0 To 1
            XlsCrt.SelectBook(BookID(0))
            Dim RowOdr(0, 1) As Integer
            DataSort(t, RowOdr)
            XlsCrt.SheetNo = SheetNo(t)
            Dim ct As Integer = 0
            Dim RtData(2, RowNo(t) - 1) As String
            Dim RtPoint(13, RowNo(t) - 1) As Integer
            Dim PointTl(13) As Integer
            Dim RPName As String = ""
            For r As Integer = RowOdr.GetLowerBound(0) + 1 To RowOdr.GetUpperBound(0)
                For i As Integer = 1 To RowOdr(r, 0)
                    RtData(0, ct) = XlsCrt.Cell("A1", 5, RowOdr(r, i)).Str & XlsCrt.Cell("A1", 6, RowOdr(r, i)).Str & XlsCrt.Cell("A1", 7, RowOdr(r, i)).Str & XlsCrt.Cell("A1", 8, RowOdr(r, i)).Str
                    RtData(1, ct) = XlsCrt.Cell("A1", 9, RowOdr(r, i)).Str
                    RtData(2, ct) = XlsCrt.Cell("A1", 10, RowOdr(r, i)).Str
                    ' A name that equals RPName gets position 10, which later prints as "FP".
                    RtPoint(0, ct) = If(RPName = RtData(2, ct), 10, XlsCrt.Cell("A1", 0, RowOdr(r, i)).Long)
                    RtPoint(1, ct) = XlsCrt.Cell("A1", 11, RowOdr(r, i)).Long
                    RtPoint(2, ct) = XlsCrt.Cell("A1", 12, RowOdr(r, i)).Long
                    RtPoint(3, ct) = XlsCrt.Cell("A1", 13, RowOdr(r, i)).Long
                    RtPoint(4, ct) = XlsCrt.Cell("A1", 14, RowOdr(r, i)).Long
                    RtPoint(5, ct) = XlsCrt.Cell("A1", 15, RowOdr(r, i)).Long
                    RtPoint(6, ct) = XlsCrt.Cell("A1", 16, RowOdr(r, i)).Long + XlsCrt.Cell("A1", 17, RowOdr(r, i)).Long
                    RtPoint(7, ct) = XlsCrt.Cell("A1", 18, RowOdr(r, i)).Long + XlsCrt.Cell("A1", 19, RowOdr(r, i)).Long
                    RtPoint(8, ct) = XlsCrt.Cell("A1", 20, RowOdr(r, i)).Long
                    RtPoint(9, ct) = XlsCrt.Cell("A1", 21, RowOdr(r, i)).Long
                    RtPoint(10, ct) = XlsCrt.Cell("A1", 24, RowOdr(r, i)).Long
                    RtPoint(11, ct) = XlsCrt.Cell("A1", 25, RowOdr(r, i)).Long
                    RtPoint(12, ct) = XlsCrt.Cell("A1", 26, RowOdr(r, i)).Long
                    RtPoint(13, ct) = XlsCrt.Cell("A1", 3, RowOdr(r, i)).Long
                    ' Outside the last group, a row whose name matches the last UNCombo entry is
                    ' moved instead of counted. ct is not advanced, so its slot is reused. The row
                    ' number is appended to the last group's list, growing the array's last
                    ' dimension, which is the only one ReDim Preserve can change. The last group's
                    ' loop starts later, so its upper bound already includes the appended row, and
                    ' the row is then read with position 10.
                    If r < RowOdr.GetUpperBound(0) AndAlso RtData(2, ct) = UNCombo(t, UNCombo.GetUpperBound(1)).Text Then
                        RPName = UNCombo(t, UNCombo.GetUpperBound(1)).Text
                        RowOdr(RowOdr.GetUpperBound(0), 0) += 1
                        If RowOdr(RowOdr.GetUpperBound(0), 0) > RowOdr.GetUpperBound(1) Then
                            ReDim Preserve RowOdr(RowOdr.GetUpperBound(0), RowOdr(RowOdr.GetUpperBound(0), 0))
                        End If
                        RowOdr(RowOdr.GetUpperBound(0), RowOdr(RowOdr.GetUpperBound(0), 0)) = RowOdr(r, i)
                    Else
                        ' Index 0 holds a position, so it is left out of the totals.
                        For i2 As Integer = RtPoint.GetLowerBound(0) + 1 To RtPoint.GetUpperBound(0)
                            PointTl(i2) += RtPoint(i2, ct)
                        Next
                        ct += 1
                    End If
                Next
            Next
            XlsCrt.SelectBook(BookID(1))
            XlsCrt.SheetNo = XlsCrt.SheetNo2(If(t = 0, "試合記録先攻", "試合記録後攻"))
            Dim PNCt As Integer = 0
            ' Names in PName(t), column 2, that match none of the ct collected rows are listed at
            ' Y14 and AF14. The search is linear, and at most 15 names are listed.
            For o As Integer = PName(t).GetLowerBound(0) To PName(t).GetUpperBound(0)
                Dim yi As Integer = 0
                While yi <= ct - 1
                    If RtData(2, yi) = PName(t)(o, 2) Then Exit While
                    yi += 1
                End While
                If yi > ct - 1 Then
                    XlsCrt.Cell("Y14", 0, PNCt).Str = UNtoENGName(t, PName(t)(o, 2))
                    XlsCrt.Cell("AF14", 0, PNCt).Str = PName(t)(o, 2)
                    PNCt += 1
                End If
                If 15 <= PNCt Then Exit For
            Next
            Dim FootP As Integer = 0
            Dim h As Double = XlsCrt.Cell("A14", 0, 0).RowHeight
            ' At most 25 batters are written, and rows 15 onward copy the first row's height.
            For i As Integer = 0 To ct - 1
                If i >= 25 Then Exit For
                Dim bl As Integer = 0
                XlsCrt.Cell("A14", 0, i).Str = If(RtPoint(0, i) > 9, "FP", RtPoint(0, i).ToString)
                ' Bit 1 of bl (bold) marks a position of 9 or less that differs from the last bold
                ' one, or the StartFP(t) name. FootP remembers that position.
                If (RtPoint(0, i) <= 9 AndAlso FootP <> RtPoint(0, i)) OrElse StartFP(t) = RtData(2, i) Then
                    XlsCrt.Cell("A14", 0, i).Attr.FontStyle = FontStyle.Bold
                    FootP = RtPoint(0, i)
                    bl = bl Or 1
                End If
                XlsCrt.Cell("B14", 0, i).Str = RtData(0, i)
                XlsCrt.Cell("D14", 0, i).Str = UNtoENGName(t, RtData(2, i))
                XlsCrt.Cell("K14", 0, i).Str = RtData(2, i)
                ' Bit 2 of bl (italic) marks a name equal to the UNCombo entry for the current
                ' FootP. For example, bl = 3 gives bold italic below.
                If 1 <> Index AndAlso RtData(2, i) = UNCombo(t, FootP - 1).Text Then
                    bl = bl Or 2
                End If
                Select Case bl
                    Case 0
                        XlsCrt.Cell("A14", 0, i).Attr.FontStyle = FontStyle.Normal
                    Case 1
                        XlsCrt.Cell("A14", 0, i).Attr.FontStyle = FontStyle.Bold
                    Case 2
                        XlsCrt.Cell("A14", 0, i).Attr.FontStyle = FontStyle.Italic
                    Case Else
                        XlsCrt.Cell("A14", 0, i).Attr.FontStyle = FontStyle.Bold Or FontStyle.Italic
                End Select
                ' Values 1 to 13 go one column right per index from K14, whose own cell holds the
                ' name.
                For i2 As Integer = 1 To RtPoint.GetUpperBound(0)
                    XlsCrt.Cell("K14", i2, i).Long = RtPoint(i2, i)
                Next
                If 15 <= i Then
                    XlsCrt.Cell("A14", 0, i).RowHeight = h
                End If
            Next
            For i As Integer = 1 To PointTl.GetUpperBound(0)
                XlsCrt.Cell("K39", i, 0).Long = PointTl(i)
            Next
        Next
        Catch
            ' The output book is closed without saving so that the rethrown error leaves no open
            ' book.
            XlsCrt.CloseBookEx(False, BookID(1))
            Throw
        End Try
        ' Saves the output book and writes the PDF beside it. The template stream is disposed when
        ' the Using block ends.
        XlsCrt.CloseBookEx(True, BookID(1), GRPath.Replace(".xls", ".pdf"), False)
        End Using
        XlsCrt.SelectBook(BookID(0))
        Dim MainBookPath As String
        ' The .xls and .pdf are copied over PrintData0 in LogPath. Excel printing uses GRPath,
        ' Print_PDF uses the copied PDF, and otherwise the shell "print" verb runs on the copied
        ' .xls if CommandCheck reports a print command for .xls, or else on the PDF.
        If MnuPrintOut0.Checked = True Then
            MainBookPath = Path.Combine(LogPath, "PrintData0.xls")
            File.Copy(GRPath, MainBookPath, True)
            File.Copy(GRPath.Replace(".xls", ".pdf"), MainBookPath.Replace(".xls", ".pdf"), True)
            If ExcelPro = True Then
                Print_Excel(GRPath, 0, "", False)
            Else
                If "" <> AdobePath Then
                    Print_PDF(MainBookPath.Replace(".xls", ".pdf"))
                Else
                    Dim PrintProcess As New Process
                    With PrintProcess.StartInfo
                        .FileName = If(CommandCheck(".xls", "print"), MainBookPath, MainBookPath.Replace(".xls", ".pdf"))
                        .Verb = "print"
                    End With
                    PrintProcess.Start()
                End If
            End If
        End If
        If "" <> LivePath(0) Then
            Dim FileName As String = "記録速報E" & GameNo.ToString
            If 1 <> Index Then
                If MnuInningL.Checked Then
                    ' For example, InningCt = 5 gives (4 \ 2) + 1 = 3, then 裏 when InningTB is 0
                    ' and 表 otherwise. In the other branch, pCt = 7 gives "007".
                    FileName &= "_" & ((InningCt - 1) \ 2 + 1).ToString & "回" & If(InningTB = 0, "裏", "表")
                Else
                    FileName &= "_" & pCt.ToString.PadLeft(3, "0"c)
                End If
            End If
            FileName = Path.Combine(LivePath(0), FileName)
            ' An exception from either copy is caught and dropped, so the method still returns
            ' normally.
            Try
                If MnuExcel0.Checked Then File.Copy(GRPath, FileName & ".xls", True)
                If MnuPDF0.Checked Then File.Copy(GRPath.Replace(".xls", ".pdf"), FileName & ".pdf", True)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the file is missing or the query fails. Otherwise it returns whether Mode
    ''' matches "the table has 36 or more columns", so Mode True asks for at least 36 columns and
    ''' Mode False asks for fewer.
    ''' </summary>
    Private Function CheckDB(ByVal dbPath As String, ByVal Mode As Boolean) As Boolean
        If File.Exists(dbPath) Then '開幕試合
            Dim ds As New DataSet
            Dim TBName As String = "Game"
            If Get_DataSet(ConnStr & dbPath, "SELECT * FROM 大会名", TBName, ds) Then
                Return Mode = (36 <= ds.Tables(TBName).Columns.Count)
            End If
        End If
        Return True
    End Function
End Class
