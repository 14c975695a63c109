' Builds a two-sheet live game report workbook next to the executable, from a template embedded in
' the assembly, then saves it with a PDF, optionally prints it, and copies it to a live output
' folder. Data flows from the form's controls and from the statistics workbook BookID(0) into the
' report workbook BookID(1). XlsCrt holds one current book and sheet, so the code switches between
' the two books with SelectBook before every read or write. The first team's sheet is filled and
' then copied, so everything written before the copy appears on both sheets. After that, each
' team's rows are written to its own sheet.
Option Compare Text
Option Explicit On

Imports System.Deployment.Application
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Font
Imports System.Math
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports JalvoRia
Imports JalvoRia.CharConvSpl
Imports JalvoRia.ExcelCreator
Imports JalvoRia.ExcelCreator.Xls
Imports System.Drawing
Imports System.Buffer
Imports System.Windows.Forms

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form


#Region "★印刷"

    ''' <summary>
    ''' Index set to 1 suppresses the italic current-player marking and the file-name suffix. pCt is
    ''' used only to number the live copy when inning naming is off.
    ''' </summary>
    Private Sub Create_LiveReportsExeJ(ByVal Index As Integer, ByVal pCt As Integer)

        ' Fixed output path beside the executable. Each call overwrites the previous report, and
        ' the PDF sits at the same path with ".pdf".
        Dim ExeDir As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "記録速報.xls")

        ' The template stream stays open until End Using, after the report book has been saved or
        ' discarded.
        Using TmpRes As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(My.Application.Info.Title & "." & GameReports)

        ' The report book is opened as BookID(1). Every later switch back to it relies on this ID.
        XlsCrt.OpenBookEmbedEx(ExeDir, TmpRes, BookID(1))
        Try
        XlsCrt.SelectBook(BookID(1))

        Dim L0 As Integer

        With XlsCrt

            ' Only the Japanese layout is kept. The other two template sheets are removed before
            ' the remaining one is renamed for the batting-first team.
            .DeleteSheet(.SheetNo2("速報"), 1)
            .DeleteSheet(.SheetNo2("記録E"), 1)
            .SheetNo = .SheetNo2("記録J")
            .SheetName = "試合記録先攻"


            ' Header values are written before the sheet copy, so the batting-second sheet
            ' inherits them unchanged.
            .Cell("A1", 28, 1).Long = GameNo
            .Cell("A1", 2, 2).Str = GameInfo.TextBox2.Text

            .Cell("A1", 0, 0).Str = TitleName(0)

            .Cell("A1", 13, 2).Str = TitleName(4)         '大会

            ' CDate throws if the label text is not a date. The Catch below then discards the
            ' book.
            .Cell("A1", 5, 2).Str = Format(CDate(GameInfo.Label27.Text), "yyyy年M月d日")
            .Cell("A1", 19, 2).Str = GameInfo.ComboBox11.Text
            .Cell("A1", 26, 2).Str = Format(CDate(GameInfo.Label28.Text), "H時mm分")

            .Cell("A1", 24, 4).Str = GameInfo.ComboBox3.Text
            .Cell("A1", 27, 4).Str = GameInfo.ComboBox4.Text
            .Cell("A1", 24, 5).Str = GameInfo.ComboBox5.Text
            .Cell("A1", 27, 5).Str = GameInfo.ComboBox6.Text
            .Cell("A1", 24, 6).Str = GameInfo.ComboBox9.Text        '審判
            .Cell("A1", 27, 6).Str = GameInfo.ComboBox10.Text       '記録員

            .Cell("A1", 0, 5).Str = Label98.Text
            .Cell("A1", 0, 6).Str = Label114.Text

            .Cell("D8", 0, 0).Str = Label98.Text

            Dim L1 As Integer

            ' Copies the score grid with its row and column swapped, so PointL(L0, L1) lands at
            ' column offset L1 and row offset L0 from G6. Cells whose background differs from the
            ' default control colour are set in italics.
            For L0 = PointL.GetLowerBound(0) To PointL.GetUpperBound(0)
                For L1 = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                    .Cell("G6", L1, L0).Str = PointL(L0, L1).Text
                    If System.Drawing.SystemColors.Control <> PointL(L0, L1).BackColor Then
                        .Cell("G6", L1, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Italic
                    End If
                Next
                ' Each row's total is parsed from its label. Text that is not an integer throws
                ' and aborts the report.
                .Cell("U6", 0, L0).Long = Integer.Parse(TlPoint(L0).Text)
            Next

        End With


        ' Four values are taken from columns 12 to 15 of row 1 on sheet SheetNo(5) of the
        ' statistics book. They are placed as a 2×2 block beside the totals at U6.
        Dim GIn(3) As Integer

        XlsCrt.SelectBook(BookID(0))
        XlsCrt.SheetNo = SheetNo(5)

        For L0 = GIn.GetLowerBound(0) To GIn.GetUpperBound(0)
            GIn(L0) = XlsCrt.Cell("A1", 12 + L0, 1).Long
        Next

        XlsCrt.SelectBook(BookID(1))

        With XlsCrt

            .SheetNo = .SheetNo2("試合記録先攻")
            .Cell("U6", 1, 0).Long = GIn(0)
            .Cell("U6", 2, 0).Long = GIn(1)
            .Cell("U6", 1, 1).Long = GIn(2)
            .Cell("U6", 2, 1).Long = GIn(3)

            Dim AddNo As Integer = .SheetNo2("試合記録先攻")
            ' Copying only after the shared header and score block are complete lets the second
            ' sheet differ in just the side label and team name set next.
            .CopySheet(AddNo, AddNo + 1, "試合記録後攻")

            .SheetNo = AddNo + 1
            .Cell("A8", 0, 0).Str = "後攻"
            .Cell("D8", 0, 0).Str = Label114.Text

        End With

        ' First pass per team (tx 0 then 1). It gathers rows of SheetNo(5) whose column 2 equals
        ' tx and whose column 4 reads "0", and fills the block starting at D37.
        For tx As Integer = 0 To 1
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            ' データソート(集計)
            XlsCrt.SelectBook(BookID(0))

            XlsCrt.SheetNo = SheetNo(5)

            ' Arrays are sized for every row of the sheet. Only the first BatCt entries are
            ' filled.
            Dim BatNm(1, RowNo(5) - 1) As String

            Dim LaSS(8, RowNo(5) - 1) As Integer
            Dim LStl(8) As Integer

            Dim BatCt As Integer = 0

            Dim L1 As Integer

            For L0 = 1 To RowNo(5)
                If XlsCrt.Cell("A1", 2, L0).Long = tx And "0" = XlsCrt.Cell("A1", 4, L0).Str Then

                    BatNm(1, BatCt) = XlsCrt.Cell("A1", 8, L0).Str
                    BatNm(0, BatCt) = XlsCrt.Cell("A1", 9, L0).Str

                    For L1 = LaSS.GetLowerBound(0) To LaSS.GetUpperBound(0)
                        ' Columns 22 to 30 go to LaSS(0..8), and the same values are added into
                        ' LStl as team totals.
                        LaSS(L1, BatCt) = XlsCrt.Cell("A1", 22 + L1, L0).Long
                        LStl(L1) += LaSS(L1, BatCt)
                    Next

                    BatCt += 1

                End If
            Next

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If 0 < BatCt Then

                XlsCrt.SelectBook(BookID(1))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(IIf(tx = 0, "試合記録先攻", "試合記録後攻"))

                ' The first data row's height is reused for every written row, so all rows match
                ' the template.
                Dim l2 As Double = XlsCrt.Cell("D37", 0, 0).RowHeight

                ' 先攻後攻　成績欄
                For L0 = 0 To BatCt - 1
                    ' Only ten rows fit. Extra rows are dropped from the listing but still counted
                    ' in the totals at row 47.
                    If 10 <= L0 Then Exit For
                    XlsCrt.Cell("D37", 0, L0).Str = BatNm(0, L0)
                    XlsCrt.Cell("G37", 0, L0).Str = BatNm(1, L0)

                    For L1 = 2 To 7
                        XlsCrt.Cell("K37", L1 - 2, L0).Long = LaSS(L1, L0)
                    Next
                    XlsCrt.Cell("Q37", 0, L0).Long = LaSS(1, L0)
                    XlsCrt.Cell("R37", 0, L0).Long = LaSS(8, L0)

                    XlsCrt.Cell("H37", 0, L0).Long = (LaSS(0, L0) - LaSS(1, L0)) \ 3
                    If 0 <> (LaSS(0, L0) - LaSS(1, L0)) Mod 3 Then
                        XlsCrt.Cell("I37", 0, L0).Str = "・" & ((LaSS(0, L0) - LaSS(1, L0)) Mod 3).ToString & "/3"
                    End If
                    XlsCrt.Cell("D37", 0, L0).RowHeight = l2

                Next

                ' 先攻後攻　成績欄
                For L1 = 2 To 7
                    XlsCrt.Cell("K47", L1 - 2, 0).Long = LStl(L1)
                Next
                XlsCrt.Cell("Q47", 0, 0).Long = LStl(1)
                XlsCrt.Cell("R47", 0, 0).Long = LStl(8)

                ' The totals row uses the same whole-and-thirds split on the summed values.
                XlsCrt.Cell("H47", 0, 0).Long = (LStl(0) - LStl(1)) \ 3
                If 0 <> (LStl(0) - LStl(1)) Mod 3 Then
                    XlsCrt.Cell("I47", 0, 0).Str = "・" & ((LStl(0) - LStl(1)) Mod 3).ToString & "/3"
                End If

            End If

        Next

        '＋記録速報（集計）
        For tx As Integer = 0 To 1

            XlsCrt.SelectBook(BookID(0))
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            'データソート(記録速報Ｊ)

            Dim IdxA(0, 1) As Integer

            ' DataSort fills IdxA with groups. IdxA(g, 0) is the row count of group g, and IdxA(g,
            ' 1..n) are row numbers on sheet SheetNo(tx). Group 0 is not read.
            DataSort(tx, IdxA)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            XlsCrt.SheetNo = SheetNo(tx)

            Dim BatCt As Integer = 0

            ' BatNm holds three strings per row: columns 5 to 8 joined, column 9, and column 10
            ' (the name matched below). IniNm and IniCt hold 14 inning texts (columns 37 to 50)
            ' and flags (columns 67 to 80).
            Dim BatNm(2, RowNo(tx) - 1) As String
            Dim LaSS(13, RowNo(tx) - 1) As Integer
            Dim LStl(13) As Integer
            Dim IniNm(13, RowNo(tx) - 1) As String
            Dim IniCt(13, RowNo(tx) - 1) As Integer

            Dim NandO(1, 13) As Integer
            Dim TbFlg As Boolean = False
            Dim TbChk As String = ""

            Dim L1 As Integer
            Dim L2 As Integer

            With XlsCrt

                ' The last group is processed last. Its inner bound is read only when that group
                ' starts, so rows appended to it during earlier groups are included.
                For L0 = IdxA.GetLowerBound(0) + 1 To IdxA.GetUpperBound(0)

                    For L1 = 1 To IdxA(L0, 0)

                        BatNm(0, BatCt) = .Cell("A1", 5, IdxA(L0, L1)).Str & .Cell("A1", 6, IdxA(L0, L1)).Str & .Cell("A1", 7, IdxA(L0, L1)).Str & .Cell("A1", 8, IdxA(L0, L1)).Str
                        BatNm(1, BatCt) = .Cell("A1", 9, IdxA(L0, L1)).Str
                        BatNm(2, BatCt) = .Cell("A1", 10, IdxA(L0, L1)).Str

                        ' A row whose name equals TbChk gets order number 10. Such a row therefore
                        ' prints as "FP" and never starts a new bold order slot.
                        LaSS(0, BatCt) = IIf(TbChk = BatNm(2, BatCt), 10, .Cell("A1", 0, IdxA(L0, L1)).Long)

                        LaSS(1, BatCt) = .Cell("A1", 11, IdxA(L0, L1)).Long
                        LaSS(2, BatCt) = .Cell("A1", 12, IdxA(L0, L1)).Long
                        LaSS(3, BatCt) = .Cell("A1", 13, IdxA(L0, L1)).Long
                        LaSS(4, BatCt) = .Cell("A1", 14, IdxA(L0, L1)).Long
                        LaSS(5, BatCt) = .Cell("A1", 15, IdxA(L0, L1)).Long
                        ' LaSS(6) and LaSS(7) each combine two source columns. LaSS(13) comes from
                        ' column 3, so the layout ends up out of column order.
                        LaSS(6, BatCt) = .Cell("A1", 16, IdxA(L0, L1)).Long + .Cell("A1", 17, IdxA(L0, L1)).Long
                        LaSS(7, BatCt) = .Cell("A1", 18, IdxA(L0, L1)).Long + .Cell("A1", 19, IdxA(L0, L1)).Long
                        LaSS(8, BatCt) = .Cell("A1", 20, IdxA(L0, L1)).Long
                        LaSS(9, BatCt) = .Cell("A1", 21, IdxA(L0, L1)).Long
                        LaSS(10, BatCt) = .Cell("A1", 24, IdxA(L0, L1)).Long
                        LaSS(11, BatCt) = .Cell("A1", 25, IdxA(L0, L1)).Long
                        LaSS(12, BatCt) = .Cell("A1", 26, IdxA(L0, L1)).Long
                        LaSS(13, BatCt) = .Cell("A1", 3, IdxA(L0, L1)).Long

                        ' TbFlg becomes True if any inning text of this team contains "（Ｔ）". It
                        ' then triggers the legend written at Z8.
                        For L2 = IniNm.GetLowerBound(0) To IniNm.GetUpperBound(0)
                            IniNm(L2, BatCt) = .Cell("A1", 37 + L2, IdxA(L0, L1)).Str
                            TbFlg = TbFlg Or 0 <= IniNm(L2, BatCt).IndexOf("（Ｔ）")
                            IniCt(L2, BatCt) = .Cell("A1", 67 + L2, IdxA(L0, L1)).Long
                        Next

                        ' 連打なしの２行は一行にする
                        If L0 < IdxA.GetUpperBound(0) AndAlso BatNm(2, BatCt) = UNCombo(tx, UNCombo.GetUpperBound(1)).Text Then

                            ' When a row outside the last group carries the name in the last
                            ' UNCombo slot, it is not kept here. BatCt is not advanced, so the
                            ' next row overwrites this slot, and the row number is appended to the
                            ' last group to be read again there under order number 10.
                            TbChk = UNCombo(tx, UNCombo.GetUpperBound(1)).Text

                            IdxA(IdxA.GetUpperBound(0), 0) += 1
                            ' ReDim Preserve may only grow the last dimension, which is the one
                            ' holding row numbers. It grows by one each time the count passes the
                            ' current bound.
                            If IdxA(IdxA.GetUpperBound(0), 0) > IdxA.GetUpperBound(1) Then ReDim Preserve IdxA(IdxA.GetUpperBound(0), IdxA(IdxA.GetUpperBound(0), 0))

                            IdxA(IdxA.GetUpperBound(0), IdxA(IdxA.GetUpperBound(0), 0)) = IdxA(L0, L1)

                        Else

                            ' 合計
                            For L2 = LaSS.GetLowerBound(0) + 1 To LaSS.GetUpperBound(0)
                                ' Totals start at index 1 so order numbers are never summed.
                                ' Deferred rows are summed only when reached in the last group,
                                ' not twice.
                                LStl(L2) += LaSS(L2, BatCt)
                            Next

                            BatCt += 1
                        End If

                    Next L1

                Next L0

                ' イニング表示可能段数
                Dim T1 As Integer = 0

                ' Works out how many sheet columns each inning needs. NandO(0, i) is 1 if anyone
                ' has an entry in inning i, and NandO(1, i) is the largest comma count, which
                ' gives the extra columns. For example, one entry "a,b,c" makes 1 + 2 = 3 columns.
                ' T1 is the sum over all innings.
                For L1 = IniNm.GetLowerBound(0) To IniNm.GetUpperBound(0)
                    For L2 = IniNm.GetLowerBound(1) To IniNm.GetUpperBound(1)
                        If "" <> IniNm(L1, L2) Then
                            NandO(0, L1) = 1
                            If 0 <= IniNm(L1, L2).IndexOf(",") AndAlso NandO(1, L1) < IniNm(L1, L2).Split(",").Length - 1 Then
                                NandO(1, L1) = IniNm(L1, L2).Split(",").Length - 1
                            End If
                        End If
                    Next
                    T1 += NandO(0, L1) + NandO(1, L1)
                Next L1

                '　記録速報　（Ｊ）
                XlsCrt.SelectBook(BookID(1))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(IIf(tx = 0, "試合記録先攻", "試合記録後攻"))

                If TbFlg Then
                    .Cell("Z8", 0, 0).Str = "（Ｔ）：タイブレーク走者"
                End If

                ' イニング
                Dim IniCx As Integer = 20

                ' Headers start at column 20. The first nine innings get a header even when empty.
                ' From the tenth inning, headers stop at the first inning with no entries, or once
                ' column 39 is passed.
                For L1 = NandO.GetLowerBound(1) To NandO.GetUpperBound(1)

                    ' AndAlso binds tighter than OrElse, so this reads: past column 39, or (tenth
                    ' inning or later and empty).
                    If 39 < IniCx OrElse 9 <= L1 AndAlso NandO(0, L1) = 0 Then Exit For

                    If 0 < NandO(1, L1) Then
                        XlsCrt.Pos(IniCx, 8, IniCx + NandO(1, L1), 8).Attr.MergeCells = True
                    End If

                    ' Shows the inning number in full-width digits followed by 回. A multi-column
                    ' inning is merged first so the label spans all of its columns.
                    .Cell("A1", IniCx, 8).Str = StrConv((L1 + 1).ToString, VbStrConv.Wide, 0) & "回"
                    ' Draws the box from the header row down to row 34 across all of the inning's
                    ' columns.
                    XlsCrt.Pos(IniCx, 8, IniCx + NandO(1, L1), 34).Attr.Box(0, &H1000000, &H70000000)

                    IniCx = IniCx + 1 + NandO(1, L1)

                Next

                ' The template width of one inning column is the base width for scaling.
                Dim tl1 As Double = XlsCrt.Cell("U9", 0, 0).ColWidth

                ' 縮小幅（最大印字幅半角９文字)
                If T1 > 9 Then
                    ' More than nine columns are squeezed into the width of nine. For example, T1
                    ' = 12 gives each column 9/12 of the template width. Columns 39 down to 32 are
                    ' then deleted, keeping 20 to 31.
                    tl1 = tl1 / T1 * 9

                    For L1 = 20 To 39
                        XlsCrt.Cell("A1", L1, 8).ColWidth = tl1
                    Next

                    For L1 = 39 To T1 + 20 Step -1
                        XlsCrt.ColumnDelete(L1, 1)
                    Next

                Else
                    ' With nine or fewer columns, the template's nine widths stay and only columns
                    ' 29 to 39 are removed.
                    For L1 = 39 To 29 Step -1
                        XlsCrt.ColumnDelete(L1, 1)
                    Next

                End If

                ' 先攻後攻　成績欄
                For L1 = 1 To LStl.GetUpperBound(0)
                    ' Totals for LaSS(1..13) go to offsets 1 to 13 from G35, matching the per-row
                    ' layout at G10.
                    XlsCrt.Cell("G35", L1, 0).Long = LStl(L1)
                Next

                Dim ICit As Integer = 0

                ' Lists registered players whose name matches no written row. They are placed
                ' three per line, so ICit = 4 lands at column offset 3 on the second line. The
                ' list stops at 15.
                For L0 = PName(tx).GetLowerBound(0) To PName(tx).GetUpperBound(0)

                    Dim i1 As Integer = BatCt - 1

                    Dim i0 As Integer = 0

                    While i0 <= i1
                        If BatNm(2, i0) = PName(tx)(L0, 2) Then Exit While
                        i0 += 1
                    End While

                    If i0 > BatCt - 1 Then
                        XlsCrt.Cell("U36", ICit Mod 3 * 3, ICit \ 3).Str = PName(tx)(L0, 0)
                        XlsCrt.Cell("W36", ICit Mod 3 * 3, ICit \ 3).Str = PName(tx)(L0, 2)
                        ICit += 1
                    End If

                    If 15 <= ICit Then Exit For

                Next L0


                Dim COlG As Integer = 0
                ' Every row takes the template's first row height before its values are written.
                Dim RowHt As Double = XlsCrt.Cell("A10", 0, 0).RowHeight

                For L0 = 0 To BatCt - 1

                    ' At most 25 rows fit the template. Later rows are not written, though they
                    ' already count in the totals.
                    If 25 <= L0 Then Exit For

                    XlsCrt.Cell("A10", 0, L0).RowHeight = RowHt

                    Dim FgF As Integer = 0

                    ' An order number above 9, including the 10 given to deferred rows, prints as
                    ' "FP".
                    XlsCrt.Cell("A10", 0, L0).Str = IIf(9 < LaSS(0, L0), "FP", LaSS(0, L0).ToString)

                    ' Bit 1 is set on the first row of each new order number (COlG tracks the last
                    ' one seen), or on the starting FP player.
                    If (9 >= LaSS(0, L0) AndAlso COlG <> LaSS(0, L0)) OrElse StartFP(tx) = BatNm(2, L0) Then
                        XlsCrt.Cell("A10", 0, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold
                        COlG = LaSS(0, L0)
                        FgF = FgF Or &H1
                    End If

                    XlsCrt.Cell("B10", 0, L0).Str = BatNm(0, L0)
                    XlsCrt.Cell("D10", 0, L0).Str = BatNm(1, L0)

                    XlsCrt.Cell("G10", 0, L0).Str = BatNm(2, L0)

                    ' Bit 2 is set when the name equals the UNCombo entry for the current order
                    ' slot (COlG − 1).
                    If 1 <> Index Then
                        If BatNm(2, L0) = UNCombo(tx, COlG - 1).Text Then FgF = FgF Or &H2
                    End If

                    ' Bits 1 and 2 map to bold and italic. 0 resets the style set earlier, and 3
                    ' combines both.
                    Select Case FgF

                        Case 0
                            XlsCrt.Cell("A10", 0, L0).Attr.FontStyle = 0

                        Case 1
                            XlsCrt.Cell("A10", 0, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold

                        Case 2
                            XlsCrt.Cell("A10", 0, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Italic

                        Case Else
                            XlsCrt.Cell("A10", 0, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold + JalvoRia.ExcelCreator.FontStyle.Italic

                    End Select


                    ' Writes LaSS(1..13) to offsets 1 to 13 from G10. The order number itself went
                    ' to A10.
                    For L1 = 1 To LaSS.GetUpperBound(0)
                        XlsCrt.Cell("G10", L1, L0).Long = LaSS(L1, L0)
                    Next

                    ' イニング
                    IniCx = 0

                    ' Each inning starts at the column offset the header gave it. IniCx advances
                    ' by the same NandO counts even on rows with no entry, so cells stay aligned
                    ' under the headers.
                    For L1 = IniNm.GetLowerBound(0) To IniNm.GetUpperBound(0)
                        If "" <> IniNm(L1, L0) Then
                            If 0 > IniNm(L1, L0).IndexOf(",") Then
                                XlsCrt.Cell("U10", IniCx, L0).Str = IniNm(L1, L0)
                                ' Text containing 安, 塁打, ２, ３ or 本 gets a coloured font.
                                If 0 <= IniNm(L1, L0).IndexOf("安") OrElse 0 <= IniNm(L1, L0).IndexOf("塁打") OrElse _
                                 0 <= IniNm(L1, L0).IndexOf("２") OrElse 0 <= IniNm(L1, L0).IndexOf("３") OrElse 0 <= IniNm(L1, L0).IndexOf("本") Then
                                    XlsCrt.Cell("U10", IniCx, L0).Attr.FontColor = &H7000000A
                                End If
                                ' For a single-cell inning, any nonzero flag value makes it bold.
                                If 0 <> IniCt(L1, L0) Then
                                    XlsCrt.Cell("U10", IniCx, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold
                                End If
                            Else
                                ' Comma-separated pieces fill consecutive columns. Empty pieces
                                ' still take a column, so they stay aligned with the comma count
                                ' used for the width.
                                Dim Ini() As String = IniNm(L1, L0).Split(",")
                                For L2 = Ini.GetLowerBound(0) To Ini.GetUpperBound(0)
                                    XlsCrt.Cell("U10", IniCx + L2, L0).Str = Ini(L2)
                                    If "" <> Ini(L2) Then
                                        If 0 <= Ini(L2).IndexOf("安") OrElse 0 <= Ini(L2).IndexOf("塁打") OrElse _
                                         0 <= Ini(L2).IndexOf("２") OrElse 0 <= Ini(L2).IndexOf("３") OrElse 0 <= Ini(L2).IndexOf("本") Then
                                            XlsCrt.Cell("U10", IniCx + L2, L0).Attr.FontColor = &H7000000A
                                        End If
                                    End If
                                    ' Piece L2 is bold when bit 2^(L2+1) is set. For example, the
                                    ' second piece (L2 = 1) tests the value 4, so bit 1 is never
                                    ' checked here.
                                    If 0 <> (IniCt(L1, L0) And 2 ^ (L2 + 1)) Then
                                        XlsCrt.Cell("U10", IniCx + L2, L0).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold
                                    End If
                                Next
                            End If
                        End If

                        IniCx = IniCx + NandO(0, L1) + NandO(1, L1)

                    Next L1

                Next L0

            End With

        Next

        Catch
            ' On any failure the report book is closed without saving, so no half-built file is
            ' written. The exception is then rethrown.
            XlsCrt.CloseBookEx(False, BookID(1))
            Throw
        End Try
        ' Saves the book and passes the matching .pdf path. The printing and live-copy steps below
        ' read that PDF.
        XlsCrt.CloseBookEx(True, BookID(1), ExeDir.Replace(".xls", ".pdf"), False)
        End Using

        ' Leaves the statistics book selected for whatever runs next.
        XlsCrt.SelectBook(BookID(0))

        ' Printing works on copies in LogPath, so the report at ExeDir stays unchanged for the
        ' live copy below.
        If MnuPrintOut0.Checked Then

            Dim PrnFlNm As String = IO.Path.Combine(LogPath, "PrintData0.xls")
            File.Copy(ExeDir, PrnFlNm, True)
            File.Copy(ExeDir.Replace(".xls", ".pdf"), PrnFlNm.Replace(".xls", ".pdf"), True)

            If ExcelPro Then
                If MenuBandW.Checked Then
                    ' In black-and-white mode, a second workbook PrintData1.xls is produced from
                    ' PrintData0.xls. Cells at columns 20 to 21 of row 7 are cleared on both
                    ' sheets before printing, and the workbook is deleted afterwards.
                    XlsCrt.OpenBookEx(IO.Path.Combine(LogPath, "PrintData1.xls"), PrnFlNm, BookID(1))

                    XlsCrt.SelectBook(BookID(1))
                    With XlsCrt

                        .SheetNo = .SheetNo2("試合記録先攻")
                        .Pos(20, 7, 21, 7).Clear(1)

                        .SheetNo = .SheetNo2("試合記録後攻")
                        .Pos(20, 7, 21, 7).Clear(1)

                    End With

                    XlsCrt.CloseBookEx(True, BookID(1))
                    Print_Excel(IO.Path.Combine(LogPath, "PrintData1.xls"), 0, "", True)
                    File.Delete(IO.Path.Combine(LogPath, "PrintData1.xls"))
                Else

                    ' Without black-and-white mode, the report at ExeDir is printed directly
                    ' rather than the copy.
                    Print_Excel(ExeDir, 0, "", False)

                End If
            Else

                ' With no Adobe path set, the shell "print" verb is used: on the .xls copy if
                ' CommandCheck reports that verb for .xls, otherwise on the PDF.
                If "" <> AdobePath Then
                    Print_PDF(PrnFlNm.Replace(".xls", ".pdf"))
                Else
                    Dim P1 As New Process()
                    With P1.StartInfo
                        .FileName = IIf(CommandCheck(".xls", "print"), PrnFlNm, PrnFlNm.Replace(".xls", ".pdf"))
                        .Verb = "print"
                    End With
                    P1.Start()
                End If

            End If

        End If

        ' A live copy is made only when a live folder is set. Its name is 記録速報J plus the game
        ' number, and unless Index is 1 it also gets an inning or sequence suffix.
        If "" <> LivePath(0) Then
            Dim LvNm As String = "記録速報J" & GameNo.ToString
            If 1 <> Index Then
                If MnuInningL.Checked Then
                    ' For example, InningCt = 5 gives (5 − 1) \ 2 + 1 = 3, so "_3回" followed by 裏
                    ' when InningTB is 0, otherwise 表.
                    LvNm = LvNm & "_" & CStr((InningCt - 1) \ 2 + 1) & "回" & IIf(InningTB = 0, "裏", "表")
                Else
                    ' The call counter is zero-padded to three digits, so 7 becomes "_007".
                    LvNm = LvNm & "_" & pCt.ToString.PadLeft(3, "0")
                End If
            End If
            LvNm = IO.Path.Combine(LivePath(0), LvNm)
            ' Copy errors are caught and ignored, so the report is still considered done. The FTP
            ' field is set only after the PDF copy succeeds, and only when bit 1 of FTPdocuments
            ' is set and FTP is enabled.
            Try
                If MnuExcel0.Checked Then File.Copy(ExeDir, LvNm & ".xls", True)
                If MnuPDF0.Checked Then
                    File.Copy(ExeDir.Replace(".xls", ".pdf"), LvNm & ".pdf", True)
                    If 0 <> (FTPForm.FTPdocuments And 1) AndAlso MenuFTP.Checked Then FTPForm.TextBox9.Text = LvNm & ".pdf" 'PDFファイル転送指定
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

#End Region

End Class
