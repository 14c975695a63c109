' Records game statistics into a spreadsheet through XlsCrt, whose SheetNo is a single shared
' cursor: every write lands on whichever sheet was selected last, so each method selects its sheet
' before writing and several select the caller's sheet again before returning. ButtonCheck answers
' whether a numbered command may run now, judged from control state. Add_Row creates a player row,
' or updates one, on a batter or pitcher sheet and on a result sheet kept at the same row number.
' intCountUp adds counts and mirrors them into a per-position summary sheet (Page+12), while
' InningRecUp keeps per-inning totals and feeds ContCountUp's streak tracking. DataAdjust runs
' last, compacting and completing every sheet.
Option Compare Text

Imports System.Runtime.Serialization.Formatters.Binary
Imports CharConvSpl

Imports JalvoRia.ExcelCreator.Xls
#If VBC_VER >= 4.0 Then
Imports Microsoft
#End If

Partial Public Class SlingShotMain
    Inherits Form


    ''' <summary>
    ''' intBcode is a command code; intOpt's meaning differs per case, and codes without their own
    ''' case return True.
    ''' </summary>
    Private Function ButtonCheck(ByVal intBcode As Integer, ByVal intOpt As Integer) As Boolean
        Select Case intBcode
            ' These codes simply follow the Enabled state of the CmdButton at the same index.
            Case 0 To 6, 14 To 19, 21 To 26
                ButtonCheck = CmdButton(intBcode).Enabled

            Case 7
                ButtonCheck = TableLayoutPanel1.Visible And Out1.Enabled

            Case 8
                ButtonCheck = TableLayoutPanel2.Visible And Out2.Enabled

            Case 9
                ButtonCheck = TableLayoutPanel3.Visible And Out3.Enabled

            Case 10
                If CmdButton(intBcode).Enabled = False Then
                    ButtonCheck = False
                Else
                    ' Only the low three bits of intOpt choose the sub-check: intOpt 9 gives 9 And
                    ' 7 = 1, so OutLabel.Visible decides; results 3 to 7 give False.
                    Select Case (intOpt And 7)
                        Case 0
                            ButtonCheck = (0 < ChangeCode) And ("" <> fcPos)
                        Case 1
                            ButtonCheck = OutLabel.Visible
                        Case 2
                            ' AndAlso means RunnerCheck runs only while OutLabel is visible.
                            ButtonCheck = OutLabel.Visible AndAlso RunnerCheck()
                        Case Else
                            ButtonCheck = False
                    End Select
                End If

            Case 11
                ButtonCheck = TableLayoutPanel1.Visible And Go1.Enabled

            Case 12
                ButtonCheck = TableLayoutPanel2.Visible And Go2.Enabled

            Case 13
                ButtonCheck = TableLayoutPanel3.Visible And Go3.Enabled

            Case 20
                ' Allowed when the button is enabled and either intOpt is 1 or BallLabel holds at
                ' least three characters.
                ButtonCheck = CmdButton(intBcode).Enabled And ((1 = intOpt Or 3 <= BallLabel.Text.Length))

            Case 27
                ButtonCheck = Not (INextA.Enabled) And InningTB = intOpt

            Case 28
                ' And binds tighter than Xor, so intOpt must equal InningTB with its low bit
                ' flipped: InningTB 4 accepts only 5, and InningTB 5 only 4.
                ButtonCheck = Not (INextA.Enabled) And intOpt = (InningTB Xor 1)

            Case 31
                ' intOpt is used as a 1-based column into PointL; both cells must be empty and
                ' intOpt must not exceed Tie_Break(0).
                ButtonCheck = ("" = PointL(0, intOpt - 1).Text) AndAlso ("" = PointL(0, Tie_Break(1) - 1).Text) AndAlso intOpt <= Tie_Break(0)

            Case 32
                ' Under Option Compare Text this caption comparison ignores case.
                ButtonCheck = Not (INextA.Enabled) AndAlso ("中断(&X)" = GameStop.Text)

            Case 33
                ButtonCheck = intOpt = InningTB

            Case 98
                ButtonCheck = GameStart.Enabled

            Case 99
                ' ExeMode 3 permits code 99 whatever GameEnd's state.
                If (3 = ExeMode) Then
                    ButtonCheck = True
                Else
                    ButtonCheck = GameEnd.Enabled
                End If

            Case Else
                ButtonCheck = True
        End Select
    End Function


    ''' <summary>
    ''' Rx is ByRef: 0 asks for a new row, whose number is returned in Rx; a nonzero Rx updates that
    ''' row. Page bit 2 clear selects the batter layout, set selects the pitcher layout; bit 1 picks
    ''' the team side.
    ''' </summary>
    Private Sub Add_Row(ByVal Page As Integer, ByVal unNo As String, ByVal idName As String, ByVal idNo As String, ByVal DefP As String, ByVal bOrder As Integer, ByRef Rx As Integer)
        Dim i As Integer

        XlsCrt.SheetNo = SheetNo(Page)
        If 0 = Rx Then
            ' RowNo(Page) holds the last used row, so rows are 1-based and the new row is appended
            ' after it.
            RowNo(Page) += 1
            If 0 = (Page And 2) Then
                XlsCrt.Cell("A1", 0, RowNo(Page)).Long = bOrder
                XlsCrt.Cell("A1", 27, RowNo(Page)).Long = 1
                ' Page And 1 picks this side's team combo, whose selected index maps through
                ' TeamNo to the team number.
                XlsCrt.Cell("A1", 28, RowNo(Page)).Long = TeamNo(TeamC(Page And 1).SelectedIndex)
                XlsCrt.Cell("A1", 29, RowNo(Page)).Long = GameNo
                XlsCrt.Cell("A1", 9, RowNo(Page)).Str = idName
                XlsCrt.Cell("A1", 10, RowNo(Page)).Str = unNo             ' 同姓同名球団があるときのため
                XlsCrt.Cell("A1", 5, RowNo(Page)).Str = DefP
                XlsCrt.Cell("A1", 30, RowNo(Page)).Str = GameInfo.Label27.Text   ' 試合終了時に更新
                If "" <> idNo Then XlsCrt.Cell("A1", 31, RowNo(Page)).Str = idNo
                XlsCrt.Cell("A1", 32, RowNo(Page)).Str = "0"    ' ""から"0"に変更 V03.00
                XlsCrt.Cell("A1", 33, RowNo(Page)).Str = TitleName(0)
                XlsCrt.Cell("A1", 34, RowNo(Page)).Long = 0     ' 打
                XlsCrt.Cell("A1", 35, RowNo(Page)).Long = 0     ' 得点
                XlsCrt.Cell("A1", 36, RowNo(Page)).Long = 0     ' 四死球
                XlsCrt.Cell("A1", 1, RowNo(Page)).Long = 0      ' 三振
                XlsCrt.Cell("A1", 2, RowNo(Page)).Long = 0     ' 失策
                XlsCrt.Cell("A1", 3, RowNo(Page)).Long = 0     ' 合計塁打
                ' Columns 11 to 26 start at zero so later intCountUp additions begin from a known
                ' value.
                For i = 11 To 26
                    XlsCrt.Cell("A1", i, RowNo(Page)).Long = 0
                Next
                ' Column 63 keeps the current position; intCountUp matches it, with column 10,
                ' against the summary sheet.
                XlsCrt.Cell("A1", 63, RowNo(Page)).Str = DefP
                For i = 0 To 13
                    XlsCrt.Cell("A1", 67 + i, RowNo(Page)).Long = 0
                Next
                ' 試合結果データ追加
                XlsCrt.SheetNo = SheetNo(6 + (Page And 1))
                ' The result sheet (6 or 7 by side) is written at the same row number as the
                ' batter sheet; DataAdjust relies on this by copying the row count across.
                XlsCrt.Cell("A1", 0, RowNo(Page)).Str = idName
                XlsCrt.Cell("A1", 1, RowNo(Page)).Str = unNo
                XlsCrt.Cell("A1", 2, RowNo(Page)).Long = 1     ' GamesWon 
                For i = 3 To 8
                    XlsCrt.Cell("A1", i, RowNo(Page)).Long = 0
                Next
                XlsCrt.Cell("A1", 9, RowNo(Page)).Long = GameNo
                XlsCrt.Cell("A1", 10, RowNo(Page)).Long = TeamNo(TeamC(Page And 1).SelectedIndex)
                XlsCrt.Cell("A1", 11, RowNo(Page)).Str = TeamC(Page And 1).Text
                ' (Page And 1) Xor 1 selects the opposing side's combo.
                XlsCrt.Cell("A1", 12, RowNo(Page)).Str = TeamC(Page And 1 Xor 1).Text
                XlsCrt.Cell("A1", 15, RowNo(Page)).Str = idNo
                XlsCrt.Cell("A1", 16, RowNo(Page)).Long = Page And 1
                XlsCrt.Cell("A1", 17, RowNo(Page)).Str = TitleName(0)
                XlsCrt.Pos(0, RowNo(Page), 17, RowNo(Page)).Attr.Box()
                ' With ctData 0 nothing is added; the call only finds or appends this player's
                ' summary row on sheet Page+12.
                intCountUp(Page, RowNo(Page), 0, 0)
                ' intCountUp and the result-sheet writes moved the cursor, so the batter sheet is
                ' selected again.
                XlsCrt.SheetNo = SheetNo(Page)
            Else
                '-- 投手データ追加 202009
                XlsCrt.Cell("A1", 22, RowNo(Page)).Long = 2
                XlsCrt.Cell("A1", 23, RowNo(Page)).Long = TeamNo(TeamC(Page And 1).SelectedIndex)
                XlsCrt.Cell("A1", 24, RowNo(Page)).Long = GameNo
                XlsCrt.Cell("A1", 1, RowNo(Page)).Str = unNo
                XlsCrt.Cell("A1", 2, RowNo(Page)).Str = idName
                XlsCrt.Cell("A1", 3, RowNo(Page)).Long = 0
                XlsCrt.Cell("A1", 4, RowNo(Page)).Long = 0
                XlsCrt.Cell("A1", 25, RowNo(Page)).Str = GameInfo.Label27.Text   ' 試合終了時に更新
                If "" <> idNo Then XlsCrt.Cell("A1", 26, RowNo(Page)).Str = idNo
                XlsCrt.Cell("A1", 27, RowNo(Page)).Str = "0"
                XlsCrt.Cell("A1", 28, RowNo(Page)).Str = TitleName(0)
                XlsCrt.Cell("A1", 29, RowNo(Page)).Long = 1
                XlsCrt.Cell("A1", 30, RowNo(Page)).Long = 0
                ' This loop also rewrites columns 3 and 4 set above, leaving every column from 3
                ' to 21 at zero.
                For i = 3 To 21
                    XlsCrt.Cell("A1", i, RowNo(Page)).Long = 0
                Next
                ' The pitcher result sheet is 8 or 9 by side, at the same row number; this branch
                ' returns with that sheet selected.
                XlsCrt.SheetNo = SheetNo(8 + (Page And 1))
                XlsCrt.Cell("A1", 0, RowNo(Page)).Str = idName
                XlsCrt.Cell("A1", 1, RowNo(Page)).Str = unNo
                XlsCrt.Cell("A1", 2, RowNo(Page)).Long = 1     ' GamesWon 
                For i = 3 To 8
                    XlsCrt.Cell("A1", i, RowNo(Page)).Long = 0
                Next
                XlsCrt.Cell("A1", 9, RowNo(Page)).Long = GameNo
                XlsCrt.Cell("A1", 10, RowNo(Page)).Long = TeamNo(TeamC(Page And 1).SelectedIndex)
                XlsCrt.Cell("A1", 11, RowNo(Page)).Str = TeamC(Page And 1).Text
                XlsCrt.Cell("A1", 12, RowNo(Page)).Str = TeamC(Page And 1 Xor 1).Text
                XlsCrt.Cell("A1", 15, RowNo(Page)).Str = idNo
                XlsCrt.Cell("A1", 16, RowNo(Page)).Long = Page And 1
                XlsCrt.Cell("A1", 17, RowNo(Page)).Str = TitleName(0)
                XlsCrt.Pos(0, RowNo(Page), 17, RowNo(Page)).Attr.Box()
            End If
            ' Callers keep this row number and pass it back later to reach the update branch.
            Rx = RowNo(Page)
        Else
            ' Updating an existing row happens only for batters; for pitchers a nonzero Rx changes
            ' nothing.
            If 0 = (Page And 2) Then
                Dim NowOrder As Integer
                NowOrder = XlsCrt.Cell("A1", 0, Rx).Long
                ' The smallest batting order seen for the player is kept.
                If bOrder < NowOrder Then XlsCrt.Cell("A1", 0, Rx).Long = bOrder
                Dim Flag As Boolean = False
                Dim Str As String
                ' Columns 5 to 8 hold up to four positions; the loop stops at the first empty one,
                ' and Flag reflects only the last filled slot compared. If all four are filled, i
                ' ends at 9.
                For i = 5 To 8
                    Str = XlsCrt.Cell("A1", i, Rx).Str
                    If "" = Str Then Exit For
                    Flag = (DefP = Str)
                Next
                ' Example: column 5 is "SS" and column 6 is empty; DefP "SS" stops the loop at 6
                ' with Flag True, so nothing is added, while DefP "2B" is written into column 6.
                If Flag = False AndAlso i <= 8 Then
                    XlsCrt.Cell("A1", i, Rx).Str = DefP
                End If
                XlsCrt.Cell("A1", 63, Rx).Str = DefP
                ' The summary row is keyed by the position just stored in column 63, so a new
                ' position gets its own summary row.
                intCountUp(Page, Rx, 0, 0)
                XlsCrt.SheetNo = SheetNo(Page)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps record code Rx to an inning-sheet column Cx and adds addValue at row rInning+1 on sheet
    ''' 10; unmapped codes return without writing. plLineNo is the row passed on to ContCountUp.
    ''' </summary>
    Private Sub InningRecUp(ByVal rInning As Integer, ByVal Rx As Integer, ByVal plLineNo As Integer, Optional ByVal addValue As Integer = 1)
        Dim Cx As Integer
        Dim ctx As Integer

        Select Case Rx
            Case 13 ' 敢 "本数"
                Cx = 7
            Case 24 ' 犠打
                Cx = 4
            Case 25 ' 犠飛
                Cx = 5
            Case 26 ' 走塁妨害
                Cx = 6
            Case 14 ' 盗塁
                Cx = 3
            Case 15 ' 失策
                Cx = 2
            Case 21 ' 塁打数
                Cx = 8
            Case 20 ' K
                Cx = 9
            ' These codes and every other code record no inning total.
            Case 16, 17, 18, 19, 22, 23
                Exit Sub
            Case Else
                Exit Sub
        End Select

        XlsCrt.SheetNo = SheetNo(10)
        ' rInning 0 writes row 1; the new total ctx also serves as the streak marker below.
        ctx = XlsCrt.Cell("A1", Cx, rInning + 1).Long + addValue
        XlsCrt.Cell("A1", Cx, rInning + 1).Long = ctx

        If 13 = Rx Then
            ' Code 13 tracks streaks on result sheet 6 or 7, chosen by rInning parity: rInning 3
            ' gives 6 + 1 = 7.
            ContCountUp(rInning, 6 + (rInning And 1), plLineNo, True, ctx)
        ElseIf 20 = Rx Then
            ' Code 20 uses the opposite parity: rInning 3 gives 8 + (1 Xor 1) = sheet 8, and
            ' rInning 2 gives sheet 9.
            ContCountUp(rInning, 8 + (rInning And 1 Xor 1), plLineNo, True, ctx)
        End If
    End Sub

    ''' <summary>
    ''' ctMode True extends a streak on row Rx and ctMode False breaks it. Positions are stored as
    ''' rInning*256+HitCt: inning 5 with count 2 gives 1282.
    ''' </summary>
    Private Sub ContCountUp(ByVal rInning As Integer, ByVal Page As Integer, ByVal Rx As Integer, ByVal ctMode As Boolean, Optional ByVal HitCt As Integer = 0)
        Dim tCt As Integer
        XlsCrt.SheetNo = SheetNo(Page)
        If ctMode Then
            ' Column 4 counts, and column 3 marks, only while column 2 is positive.
            If 0 < XlsCrt.Cell("A1", 2, Rx).Long Then
                XlsCrt.Cell("A1", 4, Rx).Long = XlsCrt.Cell("A1", 4, Rx).Long + 1
                XlsCrt.Cell("A1", 3, Rx).Long = rInning * 256 + HitCt
            End If
            ' Column 8 is the running streak and column 7 the mark of its latest step.
            tCt = XlsCrt.Cell("A1", 8, Rx).Long
            tCt += 1
            XlsCrt.Cell("A1", 8, Rx).Long = tCt
            XlsCrt.Cell("A1", 7, Rx).Long = rInning * 256 + HitCt
            ' The best streak in column 6, and its mark in column 5, change only when strictly
            ' exceeded, so the earliest time a length was reached is kept.
            If XlsCrt.Cell("A1", 6, Rx).Long < tCt Then
                XlsCrt.Cell("A1", 6, Rx).Long = tCt
                XlsCrt.Cell("A1", 5, Rx).Long = rInning * 256 + HitCt
            End If
        Else
            ' A break clears columns 2, 8 and 7 but leaves the best in columns 6 and 5 and the
            ' count in column 4.
            XlsCrt.Cell("A1", 2, Rx).Long = 0
            XlsCrt.Cell("A1", 8, Rx).Long = 0                        ' 現連続四死球数
            XlsCrt.Cell("A1", 7, Rx).Long = 0
        End If

        ' Sheets 6 and 7 are also mirrored onto sheet 11, row 1 for sheet 6 and row 2 for sheet 7,
        ' with HitCt 0; sheet 11 does not recurse again. The cursor is left on the last sheet
        ' written.
        If 6 = Page Or 7 = Page Then
            ContCountUp(rInning, 11, 1 + (Page And 1), ctMode, 0)
        End If

    End Sub

    ''' <summary>
    ''' A positive ctData is added to cell Cx on row Rx, or ORed in when OrFlag is set; zero or
    ''' negative values leave the main sheet alone. For batter pages 0 and 1 without OrFlag the
    ''' change is mirrored onto summary sheet Page+12.
    ''' </summary>
    Private Sub intCountUp(ByVal Page As Integer, ByVal Rx As Integer, ByVal Cx As Integer, ByVal ctData As Integer, Optional ByVal OrFlag As Boolean = False)
        Dim tCt, RecRow As Integer
        Dim Str, Str2, Str3 As String
        Dim Str4 As Integer

        XlsCrt.SheetNo = SheetNo(Page)
        If 0 < ctData Then
            tCt = XlsCrt.Cell("A1", Cx, Rx).Long
            If OrFlag Then
                tCt = tCt Or ctData
            Else
                tCt += ctData
            End If
            XlsCrt.Cell("A1", Cx, Rx).Long = tCt
        End If
        If 0 = Page Or 1 = Page Then
            If Not (OrFlag) Then
                Str = XlsCrt.Cell("A1", 10, Rx).Str
                Str2 = XlsCrt.Cell("A1", 9, Rx).Str
                Str3 = XlsCrt.Cell("A1", 63, Rx).Str
                Str4 = XlsCrt.Cell("A1", 0, Rx).Long
                Dim Str5 As String
                Str5 = XlsCrt.Cell("A1", 31, Rx).Str
                XlsCrt.SheetNo = SheetNo(Page + 12)
                ' Summary rows are keyed by position (column 5) and uniform number (column 10). If
                ' none matches, the loop ends at RowNo+1 and that row is appended.
                For RecRow = 1 To RowNo(Page + 12)
                    If Str3 = XlsCrt.Cell("A1", 5, RecRow).Str AndAlso
                        Str = XlsCrt.Cell("A1", 10, RecRow).Str Then Exit For
                Next
                If RecRow > RowNo(Page + 12) Then
                    RowNo(Page + 12) = RecRow
                    XlsCrt.Cell("A1", 0, RecRow).Long = Str4
                    XlsCrt.Cell("A1", 5, RecRow).Str = Str3
                    XlsCrt.Cell("A1", 9, RecRow).Str = Str2
                    XlsCrt.Cell("A1", 10, RecRow).Str = Str
                    XlsCrt.Cell("A1", 32, RecRow).Str = Str5
                    XlsCrt.Cell("A1", 27, RecRow).Long = 9
                    XlsCrt.Cell("A1", 28, RecRow).Long = TeamNo(TeamC(Page And 1).SelectedIndex)
                    XlsCrt.Cell("A1", 29, RecRow).Long = GameNo
                    XlsCrt.Cell("A1", 30, RecRow).Long = 1
                    XlsCrt.Cell("A1", 31, RecRow).Str = GameInfo.Label27.Text
                    XlsCrt.Cell("A1", 33, RecRow).Str = TitleName(0)
                    XlsCrt.Cell("A1", 34, RecRow).Str = TeamC(Page And 1).Text
                    For i = 1 To 3
                        XlsCrt.Cell("A1", i, RecRow).Long = 0
                    Next
                    XlsCrt.Cell("A1", 7, RecRow).Long = 0     ' 合計塁打
                    XlsCrt.Cell("A1", 8, RecRow).Long = 0
                    For i = 11 To 26
                        XlsCrt.Cell("A1", i, RecRow).Long = 0
                    Next
                End If
                ' Unlike the main sheet, the summary takes any nonzero ctData, so -1 lowers the
                ' summary only.
                If 0 <> ctData Then
                    tCt = XlsCrt.Cell("A1", Cx, RecRow).Long
                    tCt += ctData
                    XlsCrt.Cell("A1", Cx, RecRow).Long = tCt
                End If
                ' A count in column 2 charges column 8 of each batting slot's summary row with -1;
                ' those calls use Cx 8, so they do not recurse further.
                If 2 = Cx Then
                    For i = 1 To 9
                        intCountUp(Page, PlayerIndex(Page, i, 3), 8, -1)
                    Next
                    Dim BP() As String = {"", ""}
                    ' Only the first "DP" or "OP" position found is used, and the last slot of
                    ' PositionT's second dimension is not examined.
                    For e = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1) - 1
                        If "DP" = PositionT(Page, e).Text Or "OP" = PositionT(Page, e).Text Then
                            BP(0) = PositionT(Page, e).Text
                            BP(1) = UNCombo(Page, e).Text
                            Exit For
                        End If
                    Next
                    If "" <> BP(0) Then
                        ' The recursive calls reselected sheet Page, so the summary sheet is
                        ' selected again before the search.
                        XlsCrt.SheetNo = SheetNo(Page + 12)
                        For FCRow = 1 To RowNo(Page + 12)
                            If BP(0) = XlsCrt.Cell("A1", 5, FCRow).Str AndAlso
                                BP(1) = XlsCrt.Cell("A1", 10, FCRow).Str Then '背番号
                                Dim Swk As Integer
                                Swk = XlsCrt.Cell("A1", 8, FCRow).Long + 1
                                ' Column 8 counts modulo 3 and carries into column 7: column 8 at
                                ' 2 and column 7 at 4 become 0 and 5.
                                XlsCrt.Cell("A1", 8, FCRow).Long = Swk Mod 3
                                Swk = Swk \ 3 + XlsCrt.Cell("A1", 7, FCRow).Long
                                XlsCrt.Cell("A1", 7, FCRow).Long = Swk
                                Exit For
                            End If
                        Next
                    End If
                End If
                XlsCrt.SheetNo = SheetNo(Page)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Final pass after the game: fills derived columns, drops unused rows and keeps the paired
    ''' sheets' row counts equal.
    ''' </summary>
    Private Sub DataAdjust()
        Dim CloseIp(1) As Integer
        Dim tStr As String

        For h = 0 To 1
            XlsCrt.SheetNo = SheetNo(h)
            For j1 = 1 To RowNo(h)
                ' Codes 1, 2 and 3 in column 35 become "L", "R" or "S" in column 4; other values
                ' leave column 4 unchanged.
                Select Case XlsCrt.Cell("A1", 35, j1).Long
                    Case 1
                        XlsCrt.Cell("A1", 4, j1).Str = "L"
                    Case 2
                        XlsCrt.Cell("A1", 4, j1).Str = "R"
                    Case 3
                        XlsCrt.Cell("A1", 4, j1).Str = "S"
                End Select
                If 0 < XlsCrt.Cell("A1", 11, j1).Long Then
                    XlsCrt.Cell("A1", 34, j1).Long = 1 ' Starter(0)
                End If
            Next
            ' The result sheets share row numbers with the batter sheets, so their counts match.
            RowNo(h + 6) = RowNo(h)

            XlsCrt.SheetNo = SheetNo(h + 12)
            For j2 = 1 To RowNo(h + 12)
                Dim Num As Integer
                Dim InnCt As Integer
                tStr = XlsCrt.Cell("A1", 5, j2).Str
                Num = 0
                ' Only positions that parse as integers are converted. The -1 charges summed in
                ' column 8 are made positive and split, and column 7 is overwritten: -7 gives
                ' column 7 = 2 and column 8 = 1.
                If Integer.TryParse(tStr, Num) Then
                    InnCt = XlsCrt.Cell("A1", 8, j2).Long
                    InnCt = Math.Abs(InnCt)
                    XlsCrt.Cell("A1", 7, j2).Long = InnCt \ 3
                    XlsCrt.Cell("A1", 8, j2).Long = InnCt Mod 3
                End If
                For i = 35 To 37
                    If 0 = XlsCrt.Cell("A1", i, j2).Long Then
                        XlsCrt.Cell("A1", i, j2).Long = 0
                    End If
                Next
            Next
        Next

        For ShIx = 2 To 3    ' 全員の情報
            XlsCrt.SheetNo = SheetNo(ShIx)
            Dim Lines() As Integer = {}
            Dim ix As Integer = 0
            ' 球団のゲーム数
            CloseIp(ShIx And 1) = XlsCrt.Cell("A1", 4, 1).Long + XlsCrt.Cell("A1", 19, 1).Long
            If 0 = (DataVer And R2019) Then
                ' Bottom-up deletion keeps unvisited row numbers valid; Lines collects the deleted
                ' rows in descending order.
                For j = RowNo(ShIx) To 1 Step -1
                    If (0 = XlsCrt.Cell("A1", 4, j).Long AndAlso
                        0 = XlsCrt.Cell("A1", 19, j).Long) Then         ' 一度も出場していない選手
                        XlsCrt.RowDelete(j)
                        ReDim Preserve Lines(ix)
                        Lines(ix) = j
                        ix += 1
                        RowNo(ShIx) -= 1
                    End If
                Next
            End If
            XlsCrt.SheetNo = SheetNo(8 + (ShIx And 1))
            If 0 < ix Then
                ' Deleting the same descending rows from pitcher result sheet 8 or 9 keeps it
                ' aligned with sheet 2 or 3.
                For j = Lines.GetLowerBound(0) To Lines.GetUpperBound(0)
                    XlsCrt.RowDelete(Lines(j))
                Next
            End If
            XlsCrt.SheetNo = SheetNo(ShIx)
            For j = 1 To RowNo(ShIx)
                Dim Sr As Integer
                Sr = XlsCrt.Cell("A1", 30, j).Long
                If 1 = Sr Then XlsCrt.Cell("A1", 0, j).Str = "L"
                Sr = XlsCrt.Cell("A1", 4, j).Long
                ' Column 4 keeps the remainder modulo 3 and the quotient is added to column 3: 8
                ' leaves 2 and adds 2.
                XlsCrt.Cell("A1", 4, j).Long = Sr Mod 3
                XlsCrt.Cell("A1", 3, j).Long += Sr \ 3

            Next
            RowNo(ShIx + 6) = RowNo(ShIx)
        Next
        Dim Sn As Integer
        For ShIx = 6 To 9
            XlsCrt.SheetNo = SheetNo(ShIx)
            For e = 1 To RowNo(ShIx)
                ' Convert.ToDateTime parses the date label plus the start or end time label with
                ' the current culture and throws if the text does not parse; ToOADate stores a
                ' spreadsheet date serial.
                XlsCrt.Cell("A1", 13, e).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label28.Text).ToOADate
                XlsCrt.Cell("A1", 13, e).Attr.Format = "yyyy/M/d h:mm"
                XlsCrt.Cell("A1", 14, e).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label29.Text).ToOADate
                XlsCrt.Cell("A1", 14, e).Attr.Format = "yyyy/M/d h:mm"
            Next
        Next
        XlsCrt.SheetNo = SheetNo(10)
        For Sn = RowNo(10) To 1 Step -1
            Dim Ck As Integer
            Dim jix As Integer
            ' If columns 2 to 8 are all zero or less, the loop ends with jix at 9 and the row is
            ' deleted.
            For jix = 2 To 8
                If 0 < XlsCrt.Cell("A1", jix, Sn).Long Then Exit For
            Next
            If 8 < jix Then
                XlsCrt.RowDelete(Sn)
                RowNo(10) -= 1
            Else
                ' Column 1 holds the side, 0 or 1, which picks this team's combo and, via Xor 1,
                ' the opponent's.
                Ck = XlsCrt.Cell("A1", 1, Sn).Long
                XlsCrt.Cell("A1", 10, Sn).Long = GameNo
                XlsCrt.Cell("A1", 11, Sn).Long = TeamNo(TeamC(Ck).SelectedIndex)
                XlsCrt.Cell("A1", 12, Sn).Str = TeamC(Ck).Text
                XlsCrt.Cell("A1", 13, Sn).Str = TeamC(Ck Xor 1).Text
                XlsCrt.Cell("A1", 14, Sn).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label28.Text).ToOADate
                XlsCrt.Cell("A1", 14, Sn).Attr.Format = "yyyy/M/d h:mm"
                XlsCrt.Cell("A1", 15, Sn).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label29.Text).ToOADate
                XlsCrt.Cell("A1", 15, Sn).Attr.Format = "yyyy/M/d h:mm"
                XlsCrt.Cell("A1", 16, Sn).Str = TitleName(0)
            End If
        Next
        ' Column 9 is removed only after the row loop, so the loop's indices refer to the layout
        ' before the removal.
        XlsCrt.ColumnDelete(9)
        XlsCrt.SheetNo = SheetNo(11)
        For Sn = RowNo(11) To 1 Step -1
            Dim Ck As Integer
            Ck = XlsCrt.Cell("A1", 1, Sn).Long
            XlsCrt.Cell("A1", 9, Sn).Long = GameNo
            XlsCrt.Cell("A1", 10, Sn).Long = TeamNo(TeamC(Ck).SelectedIndex)
            XlsCrt.Cell("A1", 11, Sn).Str = TeamC(Ck).Text
            XlsCrt.Cell("A1", 12, Sn).Str = TeamC(Ck Xor 1).Text
            XlsCrt.Cell("A1", 13, Sn).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label28.Text).ToOADate
            XlsCrt.Cell("A1", 13, Sn).Attr.Format = "yyyy/M/d h:mm"
            XlsCrt.Cell("A1", 14, Sn).Value = Convert.ToDateTime(GameInfo.Label27.Text & " " & GameInfo.Label29.Text).ToOADate
            XlsCrt.Cell("A1", 14, Sn).Attr.Format = "yyyy/M/d h:mm"
            XlsCrt.Cell("A1", 15, Sn).Str = TitleName(0)
        Next

        Dim tlStr As String
        ' チーム間データのコピー
        XlsCrt.SheetNo = SheetNo(5)
        ' Row 1's values in columns 10 to 15 and 31 are copied to every other row of sheet 5.
        For i = 12 To 15
            Dim CLong As Integer
            CLong = XlsCrt.Cell("A1", i, 1).Long
            For j = 2 To RowNo(5)
                XlsCrt.Cell("A1", i, j).Long = CLong
            Next
        Next
        For i = 10 To 11
            tStr = XlsCrt.Cell("A1", i, 1).Str
            For j = 2 To RowNo(5)
                XlsCrt.Cell("A1", i, j).Str = tStr
            Next
        Next
        tlStr = XlsCrt.Cell("A1", 31, 1).Str
        For j = 2 To RowNo(5)
            XlsCrt.Cell("A1", 31, j).Str = tlStr
        Next
        For h = 0 To 1
            Dim chIX As Integer
            For j = RowNo(5) To 1 Step -1
                ' Per side (column 2), rows with text "0" in column 4 and zero in column 22 are
                ' removed bottom-up; a starter (column 5 equal to 1) is removed only when that
                ' side's CloseIp is 0.
                If h = XlsCrt.Cell("A1", 2, j).Long AndAlso
                    "0" = XlsCrt.Cell("A1", 4, j).Str AndAlso
                    XlsCrt.Cell("A1", 22, j).Long = 0 Then
                    If 1 = XlsCrt.Cell("A1", 5, j).Long Then         ' Starter
                        If 0 = CloseIp(h) Then
                            XlsCrt.RowDelete(j)
                            RowNo(5) -= 1
                        End If
                    Else
                        XlsCrt.RowDelete(j)
                        RowNo(5) -= 1
                    End If
                End If
            Next
            chIX = 0
            ' Surviving rows of that side with "0" in column 4 are renumbered 1, 2, 3 in sheet
            ' order in column 5.
            For j = 1 To RowNo(5)
                If h = XlsCrt.Cell("A1", 2, j).Long AndAlso
                    "0" = XlsCrt.Cell("A1", 4, j).Str Then
                    chIX += 1
                    XlsCrt.Cell("A1", 5, j).Long = chIX
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Both text edits and selection changes copy the combo's text to the two labels.
    ''' </summary>
    Private Sub TeamCombo1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TeamCombo1.TextChanged, TeamCombo1.SelectedIndexChanged
        Label114.Text = TeamCombo1.Text
        Label119.Text = TeamCombo1.Text
    End Sub

End Class
