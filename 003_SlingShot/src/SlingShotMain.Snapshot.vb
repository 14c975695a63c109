' Saves, restores or trims a per-play snapshot of the scoring form's game state so that plays can
' be undone and redone. In save mode it writes arrays, label texts and control enable and visible
' flags into the working Excel book on sheets LogSheet(0) to LogSheet(2), then copies that book to
' a numbered file. In restore mode it opens such a file and reads the same cells back into the
' form. The layout written by the save branch and the layout read by the restore branch must match
' cell for cell. Every mode finishes by updating the play list in book BookID(3) and the previous
' and next labels and the undo and next buttons on SubForm.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Imports JalvoRia.ExcelCreator
Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form
#Region "???????"
    ''' <summary>
    ''' eCode picks the mode: 0 or 1 saves a snapshot, 4 deletes a play-list row, and any other
    ''' value restores. pIndex numbers the snapshot file, and a negative pIndex means the single
    ''' SuspendData file. strScene, intCode, intData and strData fill the play-list row at pIndex +
    ''' 1. In the Cell calls the second argument is the column offset from A1 and the third is the
    ''' row offset; the play-list code at the end shows this by passing the row from GetMaxData as
    ''' the third argument.
    ''' </summary>
    Private Sub XUndone(ByVal eCode As Integer, ByVal pIndex As Integer, ByVal strScene As String, ByVal intCode As Integer, ByVal intData As Integer, ByRef strData() As String, Optional ByVal AddRow As Boolean = True)
        Dim egCd As Integer = eCode
        ' Save mode 0 becomes mode 1 when RadioButton3 on SubForm is checked. Mode 1 later makes
        ' the play-list entry overwrite row RowX instead of inserting a new row there.
        If eCode = 0 Then egCd += If(SubForm.RadioButton3.Checked, 1, 0)
        Dim Ind As Integer = pIndex
        ' Example: with GameNo 5 and pIndex 7 the file is LogFile & "5_007.xls" in LogPath; with
        ' pIndex -1 it is "SuspendData5.xls".
        Dim XlsFile As String = Path.Combine(LogPath, (If(0 <= pIndex, LogFile & GameNo.ToString & "_" & pIndex.ToString.PadLeft(3, "0"c), "SuspendData" & GameNo.ToString)) & ".xls")
        Dim i As Integer, j As Integer
        If egCd = 0 OrElse 1 = egCd Then
            ' errPos1, and ErrPos further down, survive only when intCode is 32; any other play
            ' clears them before they are saved.
            If 32 <> intCode Then
                errPos1 = ""
            End If
            XlsCrt.SelectBook(BookID(0))
            Dim b As Integer = 0
            ' The loop makes two passes, b = 0 and 1, one per side, each on its own log sheet. The
            ' restore branch reads these same cells back in its loop over LogSheet(i).
            Do
                XlsCrt.SheetNo = LogSheet(b)
                For j = PlayerIndex.GetLowerBound(1) To PlayerIndex.GetUpperBound(1)
                    For i = PlayerIndex.GetLowerBound(2) To PlayerIndex.GetUpperBound(2)
                        ' PlayerIndex is laid out with its third index across columns and its
                        ' second index down rows.
                        XlsCrt.Cell("A1", i + 1, j + 1).Long = PlayerIndex(b, j, i)
                    Next
                Next
                ' Batting starts at column 7 and OldPosition at column 14, on the same rows as
                ' PlayerIndex, so growing any of these arrays moves it into its neighbour's
                ' columns.
                For i = Batting(b).GetLowerBound(0) To Batting(b).GetUpperBound(0)
                    For j = Batting(b).GetLowerBound(1) To Batting(b).GetUpperBound(1)
                        XlsCrt.Cell("A1", j + 7, i + 1).Long = Batting(b)(i, j)
                    Next
                Next
                For i = OldPosition(b).GetLowerBound(0) To OldPosition(b).GetUpperBound(0)
                    For j = OldPosition(b).GetLowerBound(1) To OldPosition(b).GetUpperBound(1)
                        XlsCrt.Cell("A1", i + 14, j + 1).Str = OldPosition(b)(i, j)
                    Next
                Next
                ' Order-label borders are written only for the first snapshot, pIndex 0, but the
                ' restore branch always reads column 16, so later snapshots do not refresh that
                ' column.
                If pIndex = 0 Then
                    For j = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
                        XlsCrt.Cell("A1", 16, j + 1).Long = If(OrderLabel(b, j).BorderStyle = BorderStyle.None, 0, 1)
                    Next
                End If
                b += 1
            Loop Until 2 <= b
            ' LogSheet(2) holds the shared game state. Scalars are in column 1 and label texts in
            ' column 7; runner, score and FP texts start at column 10; side settings are in
            ' columns 14 and 15 and control flags in column 19. The variable-length arrays start
            ' at column 26, with their lengths stored in column 30.
            XlsCrt.SheetNo = LogSheet(2)
            Dim ai As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
            ' The program version goes into column 23, rows 1 to 4.
            XlsCrt.Cell("A1", 23, 1).Long = ai.Version.Major
            XlsCrt.Cell("A1", 23, 2).Long = ai.Version.Minor
            XlsCrt.Cell("A1", 23, 3).Long = ai.Version.Build
            XlsCrt.Cell("A1", 23, 4).Long = ai.Version.Revision
            ai = Nothing
            XlsCrt.Cell("A1", 30, 1).Long = hitDir
            ' A negative hitDir marks that no play-by-play or score-comment arrays are stored.
            ' Both lengths are saved as 0, and the restore branch then leaves PbPArray and
            ' ScoreComm empty.
            If 0 > hitDir Then
                XlsCrt.Cell("A1", 30, 2).Long = 0
                XlsCrt.Cell("A1", 30, 3).Long = 0
            Else
                ' The stored length is the total element count, not the upper bound. Elements go
                ' out row-major into column 31 so the restore branch can rebuild a two-row array.
                ' Example: a 2 by 3 PbPArray stores 6 and fills rows 1 to 6, with element (1, 0)
                ' on row 4.
                XlsCrt.Cell("A1", 30, 2).Long = PbPArray.Length
                If 0 < PbPArray.Length Then
                    b = 0
                    For i = PbPArray.GetLowerBound(0) To PbPArray.GetUpperBound(0)
                        For j = PbPArray.GetLowerBound(1) To PbPArray.GetUpperBound(1)
                            XlsCrt.Cell("A1", 31, b + 1).Str = PbPArray(i, j)
                            b += 1
                        Next
                    Next
                End If
                XlsCrt.Cell("A1", 30, 3).Long = ScoreComm.Length
                If 0 < ScoreComm.Length Then
                    b = 0
                    For i = ScoreComm.GetLowerBound(0) To ScoreComm.GetUpperBound(0)
                        For j = ScoreComm.GetLowerBound(1) To ScoreComm.GetUpperBound(1)
                            XlsCrt.Cell("A1", 32, b + 1).Str = ScoreComm(i, j)
                            b += 1
                        Next
                    Next
                End If
            End If
            ' Strikes is written as text but read back as Long into a new three-element array.
            For i = Strikes.GetLowerBound(0) To Strikes.GetUpperBound(0)
                XlsCrt.Cell("A1", 33, i + 1).Str = Strikes(i)
            Next
            ' Balls is stored column-major with six entries per column j, at row j * 6 + i + 1.
            ' Its total length in column 30 row 4 lets the restore branch resize it. Example:
            ' Balls(5, 1) has length 12 and fills rows 1 to 12, with Balls(2, 1) on row 9.
            XlsCrt.Cell("A1", 30, 4).Long = Balls.Length
            For j = Balls.GetLowerBound(1) To Balls.GetUpperBound(1)
                For i = Balls.GetLowerBound(0) To Balls.GetUpperBound(0)
                    XlsCrt.Cell("A1", 34, j * 6 + i + 1).Str = Balls(i, j)
                Next
            Next
            ' P_C uses the same layout with two entries per column j. Unlike Balls, its size is
            ' not stored, so the restore branch relies on P_C already having the saved shape.
            For j = P_C.GetLowerBound(1) To P_C.GetUpperBound(1)
                For i = P_C.GetLowerBound(0) To P_C.GetUpperBound(0)
                    XlsCrt.Cell("A1", 35, j * 2 + i + 1).Long = P_C(i, j)
                Next
            Next
            ' battCount also depends on its existing bounds when it is read back.
            For i = battCount.GetLowerBound(0) To battCount.GetUpperBound(0)
                XlsCrt.Cell("A1", 40, i + 1).Long = battCount(i)
            Next
            XlsCrt.Cell("A1", 1, 1).Long = InningCt
            XlsCrt.Cell("A1", 1, 2).Long = InningTB
            ' When pIndex is negative the current PlayIndex is stored, so restoring the suspend
            ' file puts the play position back. For numbered snapshots the file number itself is
            ' stored.
            XlsCrt.Cell("A1", 1, 3).Long = If(0 <= pIndex, Ind, PlayIndex)
            XlsCrt.Cell("A1", 1, 5).Long = Tie_Break(1)
            XlsCrt.Cell("A1", 1, 6).Long = H_RFlag
            ' Create_LiveReports and PlayByPlayWr are called with -2 and return a value in IX,
            ' which is stored in rows 7 and 10 of column 1. The restore branch does not read these
            ' rows.
            Dim IX As Integer = 0
            Create_LiveReports(-2, IX)
            XlsCrt.Cell("A1", 1, 7).Long = IX
            PlayByPlayWr(-2, IX)
            XlsCrt.Cell("A1", 1, 10).Long = IX
            ' Bits 0-1 the P language menus, bits 3-4 the L menus and (1, 9) A4縦, as RePlay reads them.
            XlsCrt.Cell("A1", 1, 8).Long = If(MenuJapaneseP.Checked, 1, 0) Or If(MenuEnglishP.Checked, 2, 0) Or If(MenuJapaneseL.Checked, 8, 0) Or If(MenuEnglishL.Checked, 16, 0)
            XlsCrt.Cell("A1", 1, 9).Long = If(MnuPaperA4V.Checked, 1, 0)
            ' ChangeCode and fcPos are kept only for intCode 7 to 9; every other code clears them
            ' before saving.
            If intCode < 7 Or 9 < intCode Then
                ChangeCode = 0
                fcPos = ""
            End If
            If 32 <> intCode Then
                ErrPos = ""
            End If
            XlsCrt.Cell("A1", 1, 11).Long = ChangeCode
            XlsCrt.Cell("A1", 7, 5).Str = fcPos
            XlsCrt.Cell("A1", 7, 6).Str = ErrPos
            XlsCrt.Cell("A1", 7, 7).Str = errPos1
            XlsCrt.Cell("A1", 1, 17).Long = CurFlag
            XlsCrt.Cell("A1", 1, 18).Long = TieInn
            XlsCrt.Cell("A1", 1, 19).Long = TRpitcher
            XlsCrt.Cell("A1", 1, 20).Long = FP_Inning
            Dim K As Integer
            ' A non-numeric TextBox2 is saved as 1, so restore always puts a number back into it.
            If Integer.TryParse(SubForm.TextBox2.Text, K) Then
                XlsCrt.Cell("A1", 1, 12).Long = K
            Else
                XlsCrt.Cell("A1", 1, 12).Long = 1
            End If
            ' InnData sits in column 1 from row 13; with four elements, as ReDim InnData(3) in the
            ' restore branch gives, it fills rows 13 to 16. Rows 17 to 20 follow directly, so a
            ' larger InnData would overwrite CurFlag and the rows after it.
            For j = InnData.GetLowerBound(0) To InnData.GetUpperBound(0)
                XlsCrt.Cell("A1", 1, 13 + j).Long = InnData(j)
            Next
            For j = ResponP.GetLowerBound(0) To ResponP.GetUpperBound(0)
                XlsCrt.Cell("A1", 26, j + 1).Long = ResponP(j)
            Next
            ' PitchNum's total length goes to column 30 row 5 and its elements to column 27, four
            ' per column j. Example: PitchNum(3, 2) has length 12, and PitchNum(1, 2) lands on row
            ' 10.
            XlsCrt.Cell("A1", 30, 5).Long = PitchNum.Length
            For j = PitchNum.GetLowerBound(1) To PitchNum.GetUpperBound(1)
                For i = PitchNum.GetLowerBound(0) To PitchNum.GetUpperBound(0)
                    XlsCrt.Cell("A1", 27, j * 4 + i + 1).Long = PitchNum(i, j)
                Next
            Next
            XlsCrt.Cell("A1", 30, 6).Long = ResBall
            For i = RowNo.GetLowerBound(0) To RowNo.GetUpperBound(0)
                XlsCrt.Cell("A1", 4, i + 1).Long = RowNo(i)
            Next
            ' Home_IN and BSF_CountUp supply the texts for rows 2 and 3. The restore branch hands
            ' those texts back to the same methods with codes 16 and 33.
            XlsCrt.Cell("A1", 7, 1).Str = OutLabel.Text
            XlsCrt.Cell("A1", 7, 2).Str = Home_IN("", 0)
            XlsCrt.Cell("A1", 7, 3).Str = BSF_CountUp(32, "")
            XlsCrt.Cell("A1", 7, 4).Str = BCountLabel.Text
            ' Runner, PointL and FP texts use one column per side i, starting at column 10. Their
            ' blocks start at rows 1, 5 and 19 respectively.
            For i = Runner.GetLowerBound(0) To Runner.GetUpperBound(0)
                For j = Runner.GetLowerBound(1) To Runner.GetUpperBound(1)
                    XlsCrt.Cell("A1", 10 + i, j + 1).Str = Runner(i, j).Text
                Next
            Next
            For i = PointL.GetLowerBound(0) To PointL.GetUpperBound(0)
                For j = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                    XlsCrt.Cell("A1", 10 + i, j + 5).Str = PointL(i, j).Text
                Next
            Next
            For i = FP.GetLowerBound(0) To FP.GetUpperBound(0)
                For j = FP.GetLowerBound(1) To FP.GetUpperBound(1)
                    XlsCrt.Cell("A1", 10 + i, j + 19).Str = FP(i, j)
                Next
            Next
            XlsCrt.Cell("A1", 14, 1).Long = TeamCombo0.SelectedIndex
            XlsCrt.Cell("A1", 15, 1).Long = TeamCombo1.SelectedIndex
            ' In Visual Basic, CInt of a Boolean gives -1 for True and 0 for False, so every flag
            ' cell holds -1 or 0. Restore either tests these cells against 0 or assigns them
            ' straight to Checked, where any nonzero value becomes True again.
            XlsCrt.Cell("A1", 14, 3).Long = CInt(LeftHand(0).Checked)
            XlsCrt.Cell("A1", 15, 3).Long = CInt(LeftHand(1).Checked)
            XlsCrt.Cell("A1", 14, 4).Long = PitchRow(0)
            XlsCrt.Cell("A1", 15, 4).Long = PitchRow(1)
            ' Each batter box's location is compared with the posBatt entries, and the index of
            ' the first equal position is stored. If nothing matches, 0 is stored, so a match on
            ' entry 0 and no match both save 0.
            For j = PictBatter.GetLowerBound(0) To PictBatter.GetUpperBound(0)
                XlsCrt.Cell("A1", 14 + j, 2).Long = 0
                For i = posBatt.GetLowerBound(0) To posBatt.GetUpperBound(0)
                    If PictBatter(j).Location = posBatt(i) Then
                        XlsCrt.Cell("A1", 14 + j, 2).Long = i
                        Exit For
                    End If
                Next
            Next
            ' Panel flags go in column 19, rows 1 to 4 and 35 to 38, around the 30 control flags
            ' that TF puts in rows 5 to 34.
            XlsCrt.Cell("A1", 19, 1).Long = CInt(TableLayoutPanel4.Enabled)
            XlsCrt.Cell("A1", 19, 2).Long = CInt(TableLayoutPanel11.Enabled)
            XlsCrt.Cell("A1", 19, 3).Long = CInt(TableLayoutPanel10.Enabled)
            XlsCrt.Cell("A1", 19, 4).Long = CInt(TableLayoutPanel5.Enabled)
            XlsCrt.Cell("A1", 19, 35).Long = CInt(TableLayoutPanel15.Enabled)
            XlsCrt.Cell("A1", 19, 36).Long = CInt(TableLayoutPanel14.Enabled)
            XlsCrt.Cell("A1", 19, 37).Long = CInt(TableLayoutPanel12.Enabled)
            XlsCrt.Cell("A1", 19, 38).Long = CInt(TRButtonA2.Enabled)

            ' The order of TF fixes the row of each flag, and the restore branch reads rows 5 to
            ' 34 back in the same order. Inserting an entry shifts every later row, and the
            ' restore branch must be changed to match.
            Dim TF() As Boolean = {Out0A.CtmEnabled, Go0A.CtmEnabled, Hit1BA.CtmEnabled, Hit2BA.CtmEnabled, Hit3BA.CtmEnabled, HomeRunA.CtmEnabled, BuntA.CtmEnabled, SFlyA.CtmEnabled, BoBallsA.CtmEnabled, KillA.CtmEnabled, HbPitchA.CtmEnabled, InterFA.CtmEnabled, StrikeButtonA.CtmEnabled, BallButtonA.CtmEnabled, FoulButtonA.CtmEnabled, IPButtonA.CtmEnabled, WPButtonA.CtmEnabled, TRButtonA1.CtmEnabled, PictBatter(0).Visible, PictBatter(1).Visible, BNextA.CtmEnabled, INextA.CtmEnabled, BallLabel.Visible, StrikeLabel.Visible, OutLabel.Visible, ComboBox09.Visible, ComboBox19.Visible, MnuBRSetting.Enabled, P_ChangeA.CtmEnabled, PHButtonA.CtmEnabled}
            For i = TF.GetLowerBound(0) To TF.GetUpperBound(0)
                XlsCrt.Cell("A1", 19, 5 + i).Long = CInt(TF(i))
            Next
            ' The working book is closed, with True passed, before File.Copy takes XlsFile from
            ' ExcelFile0. It is then reopened under BookID(0) and selected again, because the
            ' play-list code below and later calls switch back to it by that ID.
            XlsCrt.CloseBookEx(True, BookID(0))
            File.Copy(ExcelFile0, XlsFile, True)
            XlsCrt.OpenBookEx(ExcelFile0, XlsFile, BookID(0))
            XlsCrt.SelectBook(BookID(0))
            ' Saving at a numbered position discards the redo history: snapshots pIndex + 1,
            ' pIndex + 2 and so on are deleted until the first missing number. Example: with
            ' pIndex 4 and files 005 to 008 present, all four are deleted; a gap at 006 would
            ' leave 007 and 008 on disk.
            If 0 <= pIndex Then
                i = pIndex + 1
                While File.Exists(Path.Combine(LogPath, LogFile & GameNo.ToString & "_" & i.ToString.PadLeft(3, "0"c) & ".xls"))
                    File.Delete(Path.Combine(LogPath, LogFile & GameNo.ToString & "_" & i.ToString.PadLeft(3, "0"c) & ".xls"))
                    i += 1
                End While
                ' Create_PlayByPlay runs once with True and once with False for the same position.
                Create_PlayByPlay(True, 2, pIndex, 0, "", "")
                Create_PlayByPlay(False, 2, pIndex, 0, "", "")
            End If
        ElseIf 4 = egCd Then
            ' Mode 4 removes play-list row Ind + 2, one past the row RowX = Ind + 1 used below. It
            ' then deletes every snapshot from pIndex + 1 on, in the same way as the save branch.
            XlsCrt.SelectBook(BookID(3))
            XlsCrt.SheetNo = 0
            XlsCrt.RowDelete(Ind + 1 + 1, 1)
            i = pIndex + 1
            While File.Exists(Path.Combine(LogPath, LogFile & GameNo.ToString & "_" & i.ToString.PadLeft(3, "0"c) & ".xls"))
                File.Delete(Path.Combine(LogPath, LogFile & GameNo.ToString & "_" & i.ToString.PadLeft(3, "0"c) & ".xls"))
                i += 1
            End While
            ' Here the play-by-play is rebuilt for pIndex + 1 rather than for pIndex.
            Create_PlayByPlay(True, 2, pIndex + 1, 0, "", "")
            Create_PlayByPlay(False, 2, pIndex + 1, 0, "", "")
        Else
            ' This is restore mode. For a numbered snapshot the working book is first closed, with
            ' True passed, and then reopened with XlsFile; the suspend case only opens it.
            If 0 <= pIndex Then
                XlsCrt.CloseBookEx(True, BookID(0))
                XlsCrt.OpenBookEx(ExcelFile0, XlsFile, BookID(0))
                XlsCrt.SelectBook(BookID(0))
            Else
                XlsCrt.OpenBookEx(ExcelFile0, XlsFile, BookID(0))
                XlsCrt.SelectBook(BookID(0))
            End If
            XlsCrt.SheetNo = LogSheet(2)
            InningCt = XlsCrt.Cell("A1", 1, 1).Long
            InningTB = XlsCrt.Cell("A1", 1, 2).Long

            ' InningCt becomes a 1-based inning through integer division by 2, and InningTB picks
            ' the label suffix. Example: InningCt 5 shows inning 3.
            SubForm.TextBox1.Text = ((InningCt \ 2) + 1).ToString
            SubForm.TextBox1.Refresh()
            SubForm.Label1.Text = "回" + If(InningTB = 0, "表", "裏")
            SubForm.Label1.Refresh()
            SubForm.TextBox2.Text = XlsCrt.Cell("A1", 1, 12).Long.ToString
            SubForm.TextBox2.Refresh()
            ' The stored position replaces Ind. For the suspend file, where pIndex is negative,
            ' RowX and the file checks at the end follow the saved position, which is also copied
            ' back to PlayIndex at the end of this branch.
            Ind = XlsCrt.Cell("A1", 1, 3).Long
            Tie_Break(1) = XlsCrt.Cell("A1", 1, 5).Long
            BreakIn.Text = Tie_Break(1).ToString
            GameInfo.TextBox3.Text = Tie_Break(1).ToString
            H_RFlag = XlsCrt.Cell("A1", 1, 6).Long
            ChangeCode = XlsCrt.Cell("A1", 1, 11).Long
            fcPos = XlsCrt.Cell("A1", 7, 5).Str
            ErrPos = XlsCrt.Cell("A1", 7, 6).Str
            errPos1 = XlsCrt.Cell("A1", 7, 7).Str
            CurFlag = XlsCrt.Cell("A1", 1, 17).Long
            TieInn = XlsCrt.Cell("A1", 1, 18).Long
            TRpitcher = XlsCrt.Cell("A1", 1, 19).Long
            FP_Inning = XlsCrt.Cell("A1", 1, 20).Long
            ' CursorChang is called when the saved CurFlag is 0, and again below when hitDir is
            ' negative. CurFlag is set to 1 once the arrays are restored.
            If CurFlag = 0 Then
                CursorChang()
            End If
            ' InnData is resized to four elements before reading, matching rows 13 to 16 of column
            ' 1.
            ReDim InnData(3)
            For j = InnData.GetLowerBound(0) To InnData.GetUpperBound(0)
                InnData(j) = XlsCrt.Cell("A1", 1, 13 + j).Long
            Next
            For j = ResponP.GetLowerBound(0) To ResponP.GetUpperBound(0)
                ResponP(j) = XlsCrt.Cell("A1", 26, j + 1).Long
            Next
            ' The stored length rebuilds PitchNum's second dimension while keeping the current
            ' first dimension; the cell arithmetic assumes that first dimension has four entries.
            ' Example: a stored 12 gives a second upper bound of 2.
            j = XlsCrt.Cell("A1", 30, 5).Long
            ReDim PitchNum(PitchNum.GetUpperBound(0), j \ 4 - 1)
            For j = PitchNum.GetLowerBound(1) To PitchNum.GetUpperBound(1)
                For i = PitchNum.GetLowerBound(0) To PitchNum.GetUpperBound(0)
                    PitchNum(i, j) = XlsCrt.Cell("A1", 27, j * 4 + i + 1).Long
                Next
            Next
            ResBall = XlsCrt.Cell("A1", 30, 6).Long
            ' Only one side's hand checkbox is shown: LeftHand(1) while InningTB is 0 and
            ' LeftHand(0) while it is 1. I_Change receives the other side's index.
            LeftHand(1).Visible = InningTB = 0
            LeftHand(0).Visible = 1 = InningTB
            I_Change(InningTB Xor 1)
            For i = RowNo.GetLowerBound(0) To RowNo.GetUpperBound(0)
                RowNo(i) = XlsCrt.Cell("A1", 4, i + 1).Long
            Next
            hitDir = XlsCrt.Cell("A1", 30, 1).Long
            ' Both arrays start empty, because a (-1, -1) ReDim gives zero elements. A negative
            ' hitDir or a stored length of zero therefore leaves them with Length 0, which the
            ' save branch writes back as 0.
            ReDim PbPArray(-1, -1)
            ReDim ScoreComm(-1, -1)
            If 0 > hitDir Then
                CursorChang()
            Else
                j = XlsCrt.Cell("A1", 30, 2).Long
                If 0 < j Then
                    ' The flat list is split into two rows of j \ 2 elements each. Example: j = 6
                    ' gives PbPArray(1, 2), and element i = 4 goes to (4 \ 3, 4 Mod 3) = (1, 1).
                    ReDim PbPArray(1, (j \ 2) - 1)
                    For i = 0 To j - 1
                        PbPArray(i \ (j \ 2), i Mod (j \ 2)) = XlsCrt.Cell("A1", 31, i + 1).Str
                    Next
                Else
                    ReDim PbPArray(-1, -1)
                End If
                j = XlsCrt.Cell("A1", 30, 3).Long
                If 0 < j Then
                    ReDim ScoreComm(1, (j \ 2) - 1)
                    For i = 0 To j - 1
                        ScoreComm(i \ (j \ 2), i Mod (j \ 2)) = XlsCrt.Cell("A1", 32, i + 1).Str
                    Next
                Else
                    ReDim ScoreComm(-1, -1)
                End If
                CurFlag = 1
            End If
            ' Strikes gets three elements, matching rows 1 to 3 of column 33 when the saved array
            ' had that size.
            ReDim Strikes(2)
            For i = Strikes.GetLowerBound(0) To Strikes.GetUpperBound(0)
                Strikes(i) = XlsCrt.Cell("A1", 33, i + 1).Long
            Next
            j = XlsCrt.Cell("A1", 30, 4).Long
            ' The stored Balls length sets the number of columns. Example: 12 gives Balls(5, 1).
            ReDim Balls(5, j \ 6 - 1)
            For j = Balls.GetLowerBound(1) To Balls.GetUpperBound(1)
                For i = Balls.GetLowerBound(0) To Balls.GetUpperBound(0)
                    Balls(i, j) = XlsCrt.Cell("A1", 34, j * 6 + i + 1).Long
                Next
            Next
            For j = P_C.GetLowerBound(1) To P_C.GetUpperBound(1)
                For i = P_C.GetLowerBound(0) To P_C.GetUpperBound(0)
                    P_C(i, j) = XlsCrt.Cell("A1", 35, j * 2 + i + 1).Long
                Next
            Next
            For i = battCount.GetLowerBound(0) To battCount.GetUpperBound(0)
                battCount(i) = XlsCrt.Cell("A1", 40, i + 1).Long
            Next
            ' Two passes restore each side's sheet. RestorePosition runs for every column of
            ' OldPosition, and the position boxes lose any highlight before Order_Posi is rebuilt
            ' from their texts.
            i = 0
            Do
                XlsCrt.SheetNo = LogSheet(i)
                For j = PlayerIndex.GetLowerBound(1) To PlayerIndex.GetUpperBound(1)
                    For k = PlayerIndex.GetLowerBound(2) To PlayerIndex.GetUpperBound(2)
                        PlayerIndex(i, j, k) = XlsCrt.Cell("A1", k + 1, j + 1).Long
                    Next
                Next
                For j = Batting(i).GetLowerBound(0) To Batting(i).GetUpperBound(0)
                    For k = Batting(i).GetLowerBound(1) To Batting(i).GetUpperBound(1)
                        Batting(i)(j, k) = XlsCrt.Cell("A1", k + 7, j + 1).Long
                    Next
                Next
                For j = OldPosition(i).GetLowerBound(0) To OldPosition(i).GetUpperBound(0)
                    For k = OldPosition(i).GetLowerBound(1) To OldPosition(i).GetUpperBound(1)
                        OldPosition(i)(j, k) = XlsCrt.Cell("A1", j + 14, k + 1).Str
                    Next
                Next
                EditFlag = {True, True}
                For j = OldPosition(i).GetLowerBound(1) To OldPosition(i).GetUpperBound(1)
                    RestorePosition(i, j)
                    PositionT(i, j).BackColor = SystemColors.Control
                Next
                For j = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
                    OrderLabel(i, j).BorderStyle = If(XlsCrt.Cell("A1", 16, j + 1).Long = 0, BorderStyle.None, BorderStyle.FixedSingle)
                Next
                i += 1
            Loop Until 1 < i
            For i = PositionT.GetLowerBound(0) To PositionT.GetUpperBound(0)
                For j = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
                    Order_Posi(i, j) = PositionT(i, j).Text
                Next
            Next
            XlsCrt.SheetNo = LogSheet(2)
            For i = FP.GetLowerBound(0) To FP.GetUpperBound(0)
                For j = FP.GetLowerBound(1) To FP.GetUpperBound(1)
                    FP(i, j) = XlsCrt.Cell("A1", 10 + i, 19 + j).Str
                Next
            Next
            ' This check applies when the saved FP entry belongs to the current inning and its
            ' second column matches the UNCombo entry at the DPNo slot of side InningTB. In that
            ' case that slot of Order_Posi takes the FP value instead of the position box text.
            If FP_Inning = InningCt AndAlso FP(InningTB, 1) = UNCombo(InningTB, DPNo(InningTB)).Text Then
                Order_Posi(InningTB, DPNo(InningTB)) = FP(InningTB, 0)
            End If

            ' OutLabel and BCountLabel are set only after Home_IN, BSF_CountUp and OutCheck run,
            ' so the saved text replaces whatever those calls leave in them.
            Home_IN(XlsCrt.Cell("A1", 7, 2).Str, 16)
            BSF_CountUp(33, XlsCrt.Cell("A1", 7, 3).Str)
            OutCheck(8, "", True)
            OutLabel.Text = XlsCrt.Cell("A1", 7, 1).Str
            BCountLabel.Text = XlsCrt.Cell("A1", 7, 4).Str

            ' Each side's total is rebuilt from its inning cells, with any "X" removed and
            ' non-numeric text counted as 0. Example: cells "2", "X1" and "" give 3. Afterwards
            ' the cell for the current inning, column InningCt \ 2 of side InningTB, is
            ' highlighted.
            For i = 0 To 1
                j = 0
                For l = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                    PointL(i, l).Text = XlsCrt.Cell("A1", 10 + i, 5 + l).Str
                    Dim Pt As Integer
                    j += If(Integer.TryParse(PointL(i, l).Text.Replace("X", ""), Pt), Pt, 0)
                    PointL(i, l).BackColor = SystemColors.Control
                Next
                TlPoint(i).Text = j.ToString
            Next
            PointL(InningTB, InningCt \ 2).BackColor = BLabel.BackColor
            ButtonMove()
            For i = OrderLabel.GetLowerBound(0) To OrderLabel.GetUpperBound(0)
                For j = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
                    OrderLabel(i, j).BackColor = SystemColors.Control
                Next
            Next
            ' Runner column 0 holds the batter's order index, and columns 1 onward hold the
            ' runners'. Each numeric runner entry of side InningTB colours its order label with
            ' RLabel's colour; blank entries are skipped.
            For i = Runner.GetLowerBound(0) To Runner.GetUpperBound(0)
                For j = Runner.GetLowerBound(1) To Runner.GetUpperBound(1)
                    Runner(i, j).Text = XlsCrt.Cell("A1", 10 + i, j + 1).Str
                Next
            Next
            For j = Runner.GetLowerBound(1) + 1 To Runner.GetUpperBound(1)
                Dim K As Integer
                If Integer.TryParse(Runner(InningTB, j).Text, K) Then
                    OrderLabel(InningTB, K).BackColor = RLabel.BackColor
                End If
            Next
            BoxChange(0, XlsCrt.Cell("A1", 14, 2).Long)
            BoxChange(1, XlsCrt.Cell("A1", 15, 2).Long)
            LeftHand(0).Checked = XlsCrt.Cell("A1", 14, 3).Long
            LeftHand(1).Checked = XlsCrt.Cell("A1", 15, 3).Long
            PitchRow(0) = XlsCrt.Cell("A1", 14, 4).Long
            PitchRow(1) = XlsCrt.Cell("A1", 15, 4).Long
            ' Panels are disabled first and re-enabled from their saved flags only after the
            ' buttons and labels have been set.
            TableLayoutPanel10.Enabled = False
            TableLayoutPanel11.Enabled = False
            TableLayoutPanel4.Enabled = False
            TableLayoutPanel5.Enabled = False
            TableLayoutPanel15.Enabled = False
            TableLayoutPanel14.Enabled = False
            TableLayoutPanel12.Enabled = False
            Out0A.CtmEnabled = (XlsCrt.Cell("A1", 19, 5).Long <> 0)
            Go0A.CtmEnabled = (XlsCrt.Cell("A1", 19, 6).Long <> 0)
            Hit1BA.CtmEnabled = (XlsCrt.Cell("A1", 19, 7).Long <> 0)
            Hit2BA.CtmEnabled = (XlsCrt.Cell("A1", 19, 8).Long <> 0)
            Hit3BA.CtmEnabled = (XlsCrt.Cell("A1", 19, 9).Long <> 0)
            HomeRunA.CtmEnabled = (XlsCrt.Cell("A1", 19, 10).Long <> 0)
            BuntA.CtmEnabled = (XlsCrt.Cell("A1", 19, 11).Long <> 0)
            SFlyA.CtmEnabled = (XlsCrt.Cell("A1", 19, 12).Long <> 0)
            BoBallsA.CtmEnabled = (XlsCrt.Cell("A1", 19, 13).Long <> 0)
            KillA.CtmEnabled = (XlsCrt.Cell("A1", 19, 14).Long <> 0)
            HbPitchA.CtmEnabled = (XlsCrt.Cell("A1", 19, 15).Long <> 0)
            InterFA.CtmEnabled = (XlsCrt.Cell("A1", 19, 16).Long <> 0)
            StrikeButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 17).Long <> 0)
            BallButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 18).Long <> 0)
            FoulButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 19).Long <> 0)
            IPButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 20).Long <> 0)
            WPButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 21).Long <> 0)
            TRButtonA1.CtmEnabled = (XlsCrt.Cell("A1", 19, 22).Long <> 0)
            PictBatter(0).Visible = (XlsCrt.Cell("A1", 19, 23).Long <> 0)
            PictBatter(1).Visible = (XlsCrt.Cell("A1", 19, 24).Long <> 0)
            ' PBButtonA takes its state from row 21, the same flag saved for WPButtonA, because TF
            ' has no entry of its own for it.
            PBButtonA.CtmEnabled = (XlsCrt.Cell("A1", 19, 21).Long <> 0)
            ' When side InningTB's batter box is visible, Runner column 0 for that side must hold
            ' an integer, since Integer.Parse is used here rather than the TryParse used for
            ' runners above.
            If PictBatter(InningTB).Visible Then
                OrderLabel(InningTB, Integer.Parse(Runner(InningTB, 0).Text)).BackColor = BLabel.BackColor
            End If
            BallLabel.Visible = XlsCrt.Cell("A1", 19, 27).Long <> 0
            StrikeLabel.Visible = XlsCrt.Cell("A1", 19, 28).Long <> 0
            OutLabel.Visible = XlsCrt.Cell("A1", 19, 29).Long <> 0
            ComboBox09.Visible = XlsCrt.Cell("A1", 19, 30).Long <> 0
            ComboBox19.Visible = XlsCrt.Cell("A1", 19, 31).Long <> 0
            MnuBRSetting.Enabled = XlsCrt.Cell("A1", 19, 32).Long <> 0
            ComboBox19.Visible = XlsCrt.Cell("A1", 19, 31).Long <> 0
            MnuBRSetting.Enabled = XlsCrt.Cell("A1", 19, 32).Long <> 0
            P_ChangeA.CtmEnabled = XlsCrt.Cell("A1", 19, 33).Long <> 0
            PHButtonA.CtmEnabled = XlsCrt.Cell("A1", 19, 34).Long <> 0
            BNextA.CtmEnabled = (XlsCrt.Cell("A1", 19, 25).Long <> 0)
            INextA.CtmEnabled = (XlsCrt.Cell("A1", 19, 26).Long <> 0)
            ' Panels 1 to 3 are enabled exactly when the saved INextA flag in row 26 is 0.
            TableLayoutPanel1.Enabled = XlsCrt.Cell("A1", 19, 26).Long = 0
            TableLayoutPanel2.Enabled = XlsCrt.Cell("A1", 19, 26).Long = 0
            TableLayoutPanel3.Enabled = XlsCrt.Cell("A1", 19, 26).Long = 0
            TableLayoutPanel10.Enabled = XlsCrt.Cell("A1", 19, 3).Long <> 0
            TableLayoutPanel11.Enabled = XlsCrt.Cell("A1", 19, 2).Long <> 0
            TableLayoutPanel4.Enabled = XlsCrt.Cell("A1", 19, 1).Long <> 0
            TableLayoutPanel5.Enabled = XlsCrt.Cell("A1", 19, 4).Long <> 0
            TableLayoutPanel15.Enabled = XlsCrt.Cell("A1", 19, 35).Long <> 0
            TableLayoutPanel14.Enabled = XlsCrt.Cell("A1", 19, 36).Long <> 0
            TableLayoutPanel12.Enabled = XlsCrt.Cell("A1", 19, 37).Long <> 0
            TRButtonA2.Enabled = XlsCrt.Cell("A1", 19, 38).Long <> 0

            ' With H_RFlag set, the other side's position boxes are scanned from the
            ' second-to-last column down. Every "H" or "R" entry is marked red and focused, so
            ' focus ends on the lowest matching column. Only side InningTB then goes through
            ' Exit_Order.
            If H_RFlag Then
                For i = PositionT.GetUpperBound(1) - 1 To PositionT.GetLowerBound(1) Step -1
                    If "H" = PositionT(InningTB Xor 1, i).Text OrElse "R" = PositionT(InningTB Xor 1, i).Text Then
                        PositionT(InningTB Xor 1, i).BackColor = Color.Red
                        PositionT(InningTB Xor 1, i).Focus()
                    End If
                Next i
                Exit_Order(InningTB)
            Else
                Exit_Order(InningTB)
                Exit_Order(InningTB Xor 1)
            End If
            PlayIndex = Ind
        End If
        ' All modes finish on the play list, sheet 0 of book BookID(3), where play Ind lives on
        ' row RowX = Ind + 1.
        XlsCrt.SelectBook(BookID(3))
        XlsCrt.SheetNo = 0
        Dim RowMax As Integer = XlsCrt.GetMaxData(MaxEndPoint.Default).Y
        Dim RowX As Integer = Ind + 1
        ' Only a numbered save writes the row. Mode 0 inserts a blank row at RowX when the list
        ' already reaches that row and AddRow is True, which shifts later plays down; mode 1
        ' overwrites the row in place.
        If 0 <= pIndex AndAlso (egCd = 0 Or 1 = egCd) Then
            If egCd = 0 AndAlso RowMax >= RowX Then
                If AddRow Then XlsCrt.RowInsert(RowX, 1)
            End If
            ' Row layout: column 0 holds the scene text, 1 InningCt, 3 the SubForm count, 4
            ' intCode, 5 intData and 6 strData's length, with strData itself from column 7. Column
            ' 2 is left untouched. Integer.Parse means TextBox2 must hold a number at this point.
            XlsCrt.Cell("A1", 0, RowX).Str = strScene
            XlsCrt.Cell("A1", 1, RowX).Long = InningCt
            XlsCrt.Cell("A1", 3, RowX).Long = Integer.Parse(SubForm.TextBox2.Text)
            XlsCrt.Cell("A1", 4, RowX).Long = intCode
            XlsCrt.Cell("A1", 5, RowX).Long = intData
            XlsCrt.Cell("A1", 6, RowX).Long = strData.Length
            For i = 0 To strData.Length - 1
                XlsCrt.Cell("A1", 7 + i, RowX).Str = strData(i)
            Next i
        End If
        ' Code 99 cuts the list after this play. Example: with RowX 10 and the last data row at
        ' 14, rows 11 to 14 are deleted.
        If 99 = intCode Then
            RowMax = XlsCrt.GetMaxData(MaxEndPoint.Default).Y
            If RowMax > RowX Then XlsCrt.RowDelete(RowX + 1, RowMax - RowX)
        End If
        ' SubForm shows the current scene, the previous one and the next one; the previous one is
        ' blank when pIndex is 0 or below.
        RowMax = XlsCrt.GetMaxData(MaxEndPoint.Default).Y
        SubForm.Label81.Text = XlsCrt.Cell("A1", 0, RowX).Str
        SubForm.Label79.Text = If(0 < pIndex, XlsCrt.Cell("A1", 0, RowX - 1).Str, "")
        If RowX < RowMax Then
            SubForm.Label80.Text = XlsCrt.Cell("A1", 0, RowX + 1).Str
            ' The next play is shown in the normal colour only when ButtonCheck accepts its code
            ' and the low ten bits of its data. Example: &H1405 And &H3FF = &H005. Otherwise, or
            ' when there is no next row, it is shown in red.
            If ButtonCheck(XlsCrt.Cell("A1", 4, RowX + 1).Long, XlsCrt.Cell("A1", 5, RowX + 1).Long And &H3FF) Then
                SubForm.Label80.ForeColor = SystemColors.ControlText
            Else
                SubForm.Label80.ForeColor = Color.Red
            End If
        Else
            SubForm.Label80.Text = ""
            SubForm.Label80.ForeColor = Color.Red
        End If
        XlsCrt.SelectBook(BookID(0))
        ' Undo is enabled when the snapshot for the previous play exists. Example: Ind 7 looks for
        ' LogFile & GameNo & "_006.xls".
        XlsFile = Path.Combine(LogPath, LogFile & GameNo.ToString & "_" & (Ind - 1).ToString.PadLeft(3, "0"c) & ".xls")
        SubForm.PUNDO.Enabled = File.Exists(XlsFile)
        ' Next is enabled exactly when the next-play label kept the normal colour.
        SubForm.NextButton.Enabled = SubForm.Label80.ForeColor = SystemColors.ControlText
    End Sub
#End Region
End Class
