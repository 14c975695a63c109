' Records a baseball game pitch by pitch. Mouse handlers for the ball, strike and foul buttons
' pass to exec routines that update the count and log an undo entry through XUndone; once a count
' limit is reached, they go instead to the walk or strikeout paths. RunnerGo and RunnerOut move
' the base labels and keep the responsible-pitcher tallies in ResponP and PitchNum, which LoB
' settles at the end of a half inning. BoB, Hits and At_Bats close a plate appearance and add to
' the batter and pitcher tallies, and to the sheet at SheetNo(5), whose pitcher rows Record4_Add
' creates. Option Compare Text makes the string comparisons here, such as the indexNo and Uno
' matches, case-insensitive.
Option Compare Text

Imports System.IO
Imports JalvoRia.ExcelCreator
Imports JalvoRia.ExcelCreator.Xls

Partial Public Class SlingShotMain
    Inherits Form

#Region "守備画面"
#End Region

#Region "攻撃空白(Batting)Line"
#End Region

#Region "選択チーム情報"

#End Region

#Region "共通エリア"

#End Region

#Region "Excel Records Now Line"
#End Region


    ''' <summary>
    ''' Inserts a horizontal page break above row RowNum through late binding: it reads the sheet's
    ''' indexed Rows property, gets its HPageBreaks collection and calls Add with that row object.
    ''' </summary>
    Private Sub SetBreaks0(ByVal objSheet As Object, ByVal RowNum As Integer)
        Dim objRows As Object
        Dim objVPageBreaks As Object

        objRows = objSheet.GetType.InvokeMember("Rows", Reflection.BindingFlags.GetProperty, Nothing, objSheet, {RowNum})
        objVPageBreaks = objSheet.GetType.InvokeMember("HPageBreaks", Reflection.BindingFlags.GetProperty, Nothing, objSheet, Nothing)
        objVPageBreaks.GetType.InvokeMember("Add", Reflection.BindingFlags.InvokeMethod, Nothing, objVPageBreaks, {objRows})
    End Sub

    ''' <summary>
    ''' For each play-by-play sheet, clears the column-3 Break flags, then sets them again so that
    ''' every page ends at a row whose column 4 holds 1 and fits a page height worked out from the
    ''' paper menu.
    ''' </summary>
    Private Sub SetBreaks_EC()
        Dim bkSheet() As String = {"PlayByPlayJ", "PlayByPlayE"}
        Dim zValue As Double
        Dim xMaxend As Integer
        Dim Heights() As Double
        Dim iIndex() As Integer
        Dim iLoop As Integer
        Dim bCount As Integer

        For ix As Integer = bkSheet.GetLowerBound(0) To bkSheet.GetUpperBound(0)
            zValue = (If(MnuPaperA4V.Checked, 297, 210) - 13 - 9) / 25.4 * 72 * If(MnuPaperA4V.Checked, 0.94, 0.96)
            XlsCrt.SheetNo = XlsCrt.SheetNo2(bkSheet(ix))

            xMaxend = XlsCrt.GetMaxData(MaxEndPoint.MaxPoint).Y
            ' Clears the old flags on rows 1 to xMaxend+1 so that breaks from an earlier run don't
            ' stay behind.
            For xIndex As Integer = 0 To xMaxend
                XlsCrt.Cell("A1", 3, xIndex + 1).Break = False
            Next
            ' Heights(k) is the summed height of rows 0 to k-1, which is the top offset of row k,
            ' so the height of a span is a difference of two entries.
            ReDim Heights(xMaxend + 1)
            ReDim iIndex(0)

            Heights(0) = 0
            bCount = 0
            ' Every row is written into the current iIndex slot, but bCount moves on only after a
            ' row flagged 1, so flagged rows keep their slots and the last slot ends on the final
            ' row. Flags at 3 and 7 with upper bound 10 give {3, 7, 10}.
            For xIndex As Integer = 1 To Heights.GetUpperBound(0)
                Heights(xIndex) = Heights(xIndex - 1) + XlsCrt.Cell("A1", 0, xIndex - 1).RowHeight
                ReDim Preserve iIndex(bCount)
                iIndex(bCount) = xIndex
                If 1 = XlsCrt.Cell("A1", 4, xIndex).Long Then bCount += 1
            Next

            ' Every page's budget is reduced by the height above the first candidate row, and
            ' spans are measured from candidate to candidate.
            zValue -= Heights(iIndex(0))
            iLoop = 0
            For xIndex As Integer = iIndex.GetLowerBound(0) To iIndex.GetUpperBound(0)
                ' When the span from the last break to this candidate overflows, the break goes on
                ' the previous candidate, which becomes the new start. With a budget of 100 and
                ' candidate heights 0, 40, 90, 130, the break falls on the third candidate.
                If zValue < Heights(iIndex(xIndex)) - Heights(iIndex(iLoop)) Then
                    iLoop = xIndex - 1
                    XlsCrt.Cell("A1", 3, iIndex(iLoop)).Break = True
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Removes the runner at base Index (0 is the batter) after OutCheck accepts the out. Returns
    ''' False with nothing changed if OutCheck refuses. For a base runner, cCode receives the
    ''' runner's responsible-pitcher index plus 1.
    ''' </summary>
    Private Function RunnerOut(ByVal Index As Integer, ByRef cCode As Integer) As Boolean
        Exit_OrderMode()

        Dim ox As String = If(Index = 0, "", Index.ToString)
        ' With the bases full, and with two outs shown or a three-ball count, the code sent to
        ' OutCheck becomes "8" in place of the base number.
        If 0 < Index AndAlso Full_Base() Then
            If 2 = OutLabel.Text.Length OrElse 3 = BallLabel.Text.Length Then ox = "8"
        End If

        If Not OutCheck(0, ox, True) Then
            Return False
        End If
        AdvancedCheck(False, 0, "")

        ' Runner labels hold the batting-order number, which indexes OrderLabel and ResponP.
        Dim zUNo As Integer = Integer.Parse(Runner(InningTB, Index).Text)
        Runner(InningTB, Index).Text = ""
        OrderLabel(InningTB, zUNo).BackColor = SystemColors.Control
        ' PitchNum(2, p) counts the runners on base charged to pitcher p. An out removes one and
        ' unlinks the runner by setting ResponP to -1.
        If 0 < Index Then
            cCode = ResponP(zUNo) + 1
            PitchNum(2, ResponP(zUNo)) -= 1
            ResponP(zUNo) = -1
            TRpitcher = 0
        End If
        If Not OutLabel.Visible Then
            WPButtonA.CtmEnabled = KillA.CtmEnabled
            PBButtonA.CtmEnabled = KillA.CtmEnabled
        End If
        IPButtonA.CtmEnabled = RunnerCheck()
        TR_Check()
        Return True
    End Function
    ''' <summary>
    ''' Moves the runner at base Index up one base. Index 3 scores the runner on third, and Index 0
    ''' puts the batter on first and assigns a responsible pitcher. Callers advance several runners
    ''' from the lead base backward so that no label is overwritten.
    ''' </summary>
    Private Sub RunnerGo(ByVal Index As Integer, Optional cFlag As Boolean = True)

        Dim xMsg0 As String = ""
        Dim xMsg1 As String = ""
        If 3 > Index Then
            Runner(InningTB, Index + 1).Text = Runner(InningTB, Index).Text
        Else
            If "" <> Runner(InningTB, 3).Text Then
                Dim zUNo As Integer = Integer.Parse(Runner(InningTB, 3).Text)
                ' TRpitcher packs two batting-order numbers, one in the low 4 bits and one in the
                ' next 4 bits. The nibble that matches the scoring runner is cleared.
                If zUNo = (TRpitcher And 15) Then TRpitcher = (TRpitcher And &HF0)
                If zUNo = TRpitcher \ 16 Then TRpitcher = (TRpitcher And 15)

                ' Builds a Japanese and English pair of run messages from name columns 0 and 4 of
                ' the batting team's player table.
                xMsg0 = PName(InningTB)(UNCombo(InningTB, zUNo - 1).SelectedIndex, 0) & " 得点"
                xMsg1 = PName(InningTB)(UNCombo(InningTB, zUNo - 1).SelectedIndex, 4) & " run"

                OrderLabel(InningTB, zUNo).BackColor = SystemColors.Control
                ' Credits the run to the batter and to the pitcher, adds it to column 30 of that
                ' pitcher's sheet row, and moves the runner from the pitcher's on-base count (row
                ' 2) to his runs-charged count (row 3).
                intCountUp(InningTB, PlayerIndex(InningTB, zUNo, 1), 14, 1, False)
                intCountUp(InningTB Xor 3, PitchNum(0, ResponP(zUNo)), 8, 1, False)
                PitchersData(30, InningTB Xor 1, 1, PitchNum(1, ResponP(zUNo)))
                PitchNum(2, ResponP(zUNo)) -= 1
                PitchNum(3, ResponP(zUNo)) += 1
                PointUp(1)
                ' The message pair goes to the play-by-play log when hitDir is set, otherwise to
                ' ScoreComm when cFlag allows it. ReDim Preserve can grow only the last dimension,
                ' so each entry is a new column.
                If 0 <= hitDir Then
                    ReDim Preserve PbPArray(1, PbPArray.GetUpperBound(1) + 1)
                    PbPArray(0, PbPArray.GetUpperBound(1)) = xMsg0
                    PbPArray(1, PbPArray.GetUpperBound(1)) = xMsg1
                ElseIf cFlag Then
                    ReDim Preserve ScoreComm(1, ScoreComm.GetUpperBound(1) + 1)
                    ScoreComm(0, ScoreComm.GetUpperBound(1)) = xMsg0
                    ScoreComm(1, ScoreComm.GetUpperBound(1)) = xMsg1
                End If
            End If
        End If
        If 0 < Index Then
            Runner(InningTB, Index).Text = ""
            Runner(InningTB, Index).Refresh()
        Else
            PictRunner(InningTB, 0).Visible = False
            Dim zUNo As Integer = Integer.Parse(Runner(InningTB, 1).Text)
            OrderLabel(InningTB, zUNo).BackColor = RLabel.BackColor
            ' The responsible pitcher comes from a pending ChangeCode, which is 1-based and
            ' consumed along with fcPos, or else from the last pitcher column. When ResBall points
            ' at a recorded ball, it comes from that ball's column 5, and ResBall is reset.
            If 0 > ResBall Then
                If 0 < ChangeCode Then
                    ResponP(zUNo) = ChangeCode - 1
                    ChangeCode = 0
                    fcPos = ""
                Else
                    ResponP(zUNo) = PitchNum.GetUpperBound(1)
                End If
            Else
                ResponP(zUNo) = Balls(5, ResBall)
                ResBall = -1
            End If
            PitchNum(2, ResponP(zUNo)) += 1
        End If

        Dim bCheck As Boolean = RunnerCheck()

        IPButtonA.CtmEnabled = RunnerCheck()
        TR_Check()

        ' Sacrifice-fly and bunt stay enabled only while RunnerCheck holds and the out label isn't
        ' two characters long.
        SFlyA.CtmEnabled = bCheck AndAlso 2 <> OutLabel.Text.Length
        BuntA.CtmEnabled = bCheck AndAlso 2 <> OutLabel.Text.Length
    End Sub

#Region "Ballイベント処理"
    ''' <summary>
    ''' A plain left click is an ordinary ball. A shift-left click in ClickMode 1, ButtonCode 1 in
    ''' ClickMode 2, or a right click marks it with pbFlag 1. Without the R2024 bit, a flagged ball,
    ''' a fourth ball, or any other mouse button only blinks the button.
    ''' </summary>
    Private Sub BallButtonA_MouseDown(sender As Object, e As MouseEventArgs) Handles BallButtonA.MouseDown
        Dim bFlag As Boolean = False
        Dim pbFlag As Integer = 0
        Select Case e.Button
            Case MouseButtons.Left
                If (1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode) Then
                    pbFlag = 1
                    bFlag = 0 = (DataVer And R2024)
                End If
            Case MouseButtons.Right
                pbFlag = 1
                bFlag = 0 = (DataVer And R2024)
            Case Else
                bFlag = True
        End Select
        If 0 = (DataVer And R2024) Then bFlag = bFlag Or 3 <= BallLabel.Text.Length

        If bFlag Then
            Blink_Button(BallButtonA)
        Else
            Ball_Excec(pbFlag)
        End If

    End Sub
    ''' <summary>
    ''' bCountFlag is False for a flagged ball, which makes the next bCountUp add zero pitches.
    ''' Under R2024, a flagged ball on three balls goes straight to the walk path.
    ''' </summary>
    Private Sub Ball_Excec(ByVal pbFlag As Integer)
        bCountFlag = 0 = pbFlag
        If 0 <> (DataVer And R2024) And 1 = pbFlag And 3 <= BallLabel.Text.Length Then
            BaseOnBalls(pbFlag * 8, True)
        Else

            Dim UNColor() As String = {}

            BSF_CountUp(1, "")
            BallCount(0)

            PlayIndex += 1
            ' The undo entry packs the pitch location above bit 10 and the flag in bit 0. Location
            ' 3 with the flag gives 3×1024 Or 1 = 3073.
            XUndone(0, PlayIndex, If(1 = pbFlag, "P", "") & "ボール", 0, (Get_BPLocation() * 1024) Or pbFlag, UNColor, True)

        End If

    End Sub

    ''' <summary>
    ''' Left empty; balls are handled on MouseDown so that the button and the Shift key can be read.
    ''' </summary>
    Private Sub BallButton_Click(sender As Object, e As EventArgs) Handles BallButtonA.Click
    End Sub

#End Region

    ''' <summary>
    ''' Closes a plate appearance. The low 8 bits of xIndex give the result type, and bit 256 marks
    ''' an intentional walk. A zero bIndex or pIndex falls back to the current batter or pitcher,
    ''' and pRow 0 means the pitcher's current sheet row.
    ''' </summary>
    Private Sub At_Bats(flag As Boolean, xIndex As Integer, Optional bIndex As Integer = 0, Optional pIndex As Integer = 0, Optional pRow As Integer = 0)
        Dim bType As Integer = xIndex And 255
        Dim xMsg As String = If(18 <= bType, "", Batter(InningTB).Text)
        Home_IN(xMsg, 16)

        Dim zUNo As Integer = Integer.Parse(Batter(InningTB).Text)
        Dim xBIndex As Integer = If(0 = bIndex, PlayerIndex(InningTB, zUNo, 1), bIndex)
        Dim xPIndex As Integer = If(0 = pIndex, PlayerIndex(InningTB Xor 1, 0, 3), pIndex)

        intCountUp(InningTB, xBIndex, 11, 1, False)
        intCountUp(InningTB Xor 3, xPIndex, 5, 1, False)
        PitchersData(24, InningTB Xor 1, 1, pRow)

        ' Chooses which side, batter or pitcher, gets the per-inning records for this result type.
        ' Types 16, 18, 19 and 23 update only the pitcher.
        Select Case bType
            Case 13
                InningRecUp(InningCt, 13, xBIndex, 1)
                ContCountUp(InningCt, 8 + (InningTB Xor 1), xPIndex, False, 0)
            Case 20
                ContCountUp(InningCt, 6 + InningTB, xBIndex, False, 0)
                InningRecUp(InningCt, 20, xPIndex, 1)
            Case 16, 18, 19, 23
                ContCountUp(InningCt, 8 + (InningTB Xor 1), xPIndex, False, 0)
            Case Else
                ContCountUp(InningCt, 6 + InningTB, xBIndex, False, 0)
                ContCountUp(InningCt, 8 + (InningTB Xor 1), xPIndex, False, 0)
        End Select

        If flag Then
            intCountUp(InningTB, xBIndex, 12, 1, False)
            intCountUp(InningTB Xor 3, xPIndex, 6, 1, False)
            PitchersData(25, InningTB Xor 1, 1, pRow)

        End If

        ' With the R2020 bit set, an intentional walk adds zero pitches and bumps the pitcher's
        ' column 33. Any other plate appearance adds one pitch.
        If 0 = (DataVer And R2020) Then
            bCountUp(1, False)
        Else
            If 0 = (xIndex And 256) Then
                bCountUp(1, False)
            Else
                bCountUp(0, True)
            End If
        End If
        ' The batter's side is 1 when the batter picture sits at posBatt(1), otherwise 2. It is
        ' written both as a tally and into the Batting table.
        intCountUp(InningTB, PlayerIndex(InningTB, zUNo, 1), 35, If(posBatt(1) = PictBatter(InningTB).Location, 1, 2), True)
        Batting(InningTB)(PlayerIndex(InningTB, zUNo, 0), 1) = If(posBatt(1) = PictBatter(InningTB).Location, 1, 2)

        If LeftHand(InningTB Xor 1).Checked Then
            Batting(InningTB Xor 1)(PlayerIndex(InningTB Xor 1, 0, 2), 2) = Batting(InningTB Xor 1)(PlayerIndex(InningTB Xor 1, 0, 2), 2) Or 1
            intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), 30, 1, True)
        End If
        PictBatter(InningTB).Visible = False
        ' The batting order wraps from 9 back to 1.
        Batter(InningTB).Text = If(10 = zUNo + 1, 1, zUNo + 1).ToString

        BSCountClear()
        If OrderLabel(InningTB, zUNo).BackColor = BLabel.BackColor Then
            OrderLabel(InningTB, zUNo).BackColor = SystemColors.Control
        End If
        If Not INextA.Enabled Then bNextEchange(True)
    End Sub

#Region "Record4_Add"
    ''' <summary>
    ''' Adds rows to the sheet at SheetNo(5), whose last used row is RowNo(5). Column 5 holds a
    ''' running number for each team and indexNo. For indexNo "0" the new row becomes PitchRow(T_B),
    ''' with the counters zeroed that PitchersData and PitchDisp add to.
    ''' </summary>
    Private Sub Record4_Add(T_B As Integer, indexNo As String, Uno As String, plName As String)
        XlsCrt.SheetNo = SheetNo(5)

        Select Case indexNo
            Case "0", "1"
                Dim xData As Integer = 0
                ' The search runs backward, so the newest matching row supplies the running number
                ' to follow.
                For xIndex As Integer = RowNo(5) To 1 Step -1
                    If T_B = XlsCrt.Cell("A1", 2, xIndex).Long AndAlso indexNo = XlsCrt.Cell("A1", 4, xIndex).Str Then
                        xData = XlsCrt.Cell("A1", 5, xIndex).Long
                        Exit For
                    End If
                Next
                RowNo(5) += 1
                XlsCrt.Cell("A1", 0, RowNo(5)).Long = GameNo
                XlsCrt.Cell("A1", 1, RowNo(5)).Str = GameInfo.Label27.Text
                XlsCrt.Cell("A1", 2, RowNo(5)).Long = T_B
                XlsCrt.Cell("A1", 3, RowNo(5)).Long = TeamNo(TeamC(T_B).SelectedIndex)
                XlsCrt.Cell("A1", 4, RowNo(5)).Str = indexNo
                XlsCrt.Cell("A1", 5, RowNo(5)).Long = xData + 1
                XlsCrt.Cell("A1", 8, RowNo(5)).Str = Uno
                XlsCrt.Cell("A1", 9, RowNo(5)).Str = plName
                XlsCrt.Cell("A1", 22, RowNo(5)).Long = Integer.Parse(indexNo)

                If "0" = indexNo Then
                    PitchRow(T_B) = RowNo(5)

                    For yIndex As Integer = 23 To 30
                        XlsCrt.Cell("A1", yIndex, RowNo(5)).Long = 0
                    Next
                    XlsCrt.Cell("A1", 32, RowNo(5)).Long = 0
                    XlsCrt.Cell("A1", 33, RowNo(5)).Long = 0
                End If
            Case Else
                Dim xData As Integer = 0
                ' A repeated Uno for the same team and index doesn't add a row. Its column-7 count
                ' goes up instead. Otherwise xData keeps the last running number that matched.
                For xIndex As Integer = 1 To RowNo(5)
                    If T_B = XlsCrt.Cell("A1", 2, xIndex).Long AndAlso indexNo = XlsCrt.Cell("A1", 4, xIndex).Str Then
                        xData = XlsCrt.Cell("A1", 5, xIndex).Long
                        If Uno = XlsCrt.Cell("A1", 8, xIndex).Str Then
                            XlsCrt.Cell("A1", 7, xIndex).Long += 1
                            Exit Sub
                        End If
                    End If
                Next

                RowNo(5) += 1
                XlsCrt.Cell("A1", 0, RowNo(5)).Long = GameNo
                XlsCrt.Cell("A1", 1, RowNo(5)).Str = GameInfo.Label27.Text
                XlsCrt.Cell("A1", 2, RowNo(5)).Long = T_B
                XlsCrt.Cell("A1", 3, RowNo(5)).Long = TeamNo(TeamC(T_B).SelectedIndex)
                XlsCrt.Cell("A1", 4, RowNo(5)).Str = indexNo
                XlsCrt.Cell("A1", 5, RowNo(5)).Long = xData + 1
                XlsCrt.Cell("A1", 8, RowNo(5)).Str = Uno
                XlsCrt.Cell("A1", 9, RowNo(5)).Str = plName
                XlsCrt.Cell("A1", 7, RowNo(5)).Long = 1
                XlsCrt.Cell("A1", 22, RowNo(5)).Long = 1
        End Select

    End Sub
#End Region

    ''' <summary>
    ''' The batter is read from base slot 0. The hit tallies are recorded before At_Bats closes the
    ''' plate appearance as type 13.
    ''' </summary>
    Private Sub Hits()
        Dim zUNo As Integer = Integer.Parse(Runner(InningTB, 0).Text)

        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False
        TableLayoutPanel4.Enabled = False

        intCountUp(InningTB, PlayerIndex(InningTB, zUNo, 1), 13, 1, False)
        intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), 7, 1, False)
        PitchersData(26, InningTB Xor 1, 1)
        H_ECountup(InningTB, 0)
        At_Bats(True, 13, 0, 0, 0)
    End Sub
    Private Sub IPitch(cx As Integer)
        intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), cx, 1, False)
        ' Code 17 advances every runner. The loop runs from third down to first so that each base
        ' is empty before the runner behind is copied in.
        If 17 = cx Then
            For iLoop As Integer = 3 To 1 Step -1
                RunnerGo(iLoop, True)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears the runners left on base and stores their count in InnData(2), and stores the total
    ''' runs charged in InnData(1). With more than one pitcher, it then shifts runs charged to later
    ''' pitchers onto earlier pitchers who still have runners left on base.
    ''' </summary>
    Private Sub LoB()
        Dim Cont As Integer = 0

        For iLoop As Integer = 1 To 3
            If "" <> Runner(InningTB, iLoop).Text Then
                Dim zUNo As Integer = Integer.Parse(Runner(InningTB, iLoop).Text)
                intCountUp(InningTB, PlayerIndex(InningTB, zUNo, 1), 22, 1, False)
                Runner(InningTB, iLoop).Text = ""
                Cont += 1
            End If
        Next
        InnData(2) = Cont
        InnData(1) = 0
        Cont = 0

        For iLoop As Integer = PitchNum.GetLowerBound(1) To PitchNum.GetUpperBound(1)
            Cont += PitchNum(3, iLoop)
        Next
        InnData(1) = Cont
        If 0 <> Cont AndAlso 0 <> InnData(2) AndAlso 0 <> PitchNum.GetUpperBound(1) Then

            ' Example: pitcher 0 has one runner still counted on base and pitcher 1 has 2 runs
            ' charged. One run moves, so pitcher 0 gets 1 run and 0 on base, and pitcher 1 keeps 1
            ' run. The tallies and column 30 are adjusted on both sides.
            For iPLoop As Integer = PitchNum.GetLowerBound(1) To PitchNum.GetUpperBound(1) - 1
                If 0 < PitchNum(2, iPLoop) Then
                    For jCLoop As Integer = PitchNum.GetUpperBound(1) To iPLoop + 1 Step -1
                        While 0 < PitchNum(3, jCLoop)
                            PitchNum(2, iPLoop) -= 1
                            PitchNum(3, iPLoop) += 1
                            intCountUp(InningTB Xor 3, PitchNum(0, iPLoop), 8, 1, False)
                            PitchersData(30, InningTB Xor 1, 1, PitchNum(1, iPLoop))
                            PitchNum(3, jCLoop) -= 1
                            intCountUp(InningTB Xor 3, PitchNum(0, jCLoop), 8, -1, False)
                            PitchersData(30, InningTB Xor 1, -1, PitchNum(1, jCLoop))
                            If 0 = PitchNum(2, iPLoop) Then Exit While
                        End While
                        If 0 = PitchNum(2, iPLoop) Then Exit For
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Ends a plate appearance that puts the batter on base. A negative cx skips the batter and
    ''' pitcher tallies but still forces the runners. For 20 the batter index comes from
    ''' StrikeCount; for 18 the pitcher and sheet row come from the recorded ball.
    ''' </summary>
    Private Sub BoB(cx As Integer, Optional IBB As Boolean = False)
        Dim zUNo As Integer
        Dim xHCode As Integer
        Dim xPos As Integer

        PitchCount()

        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False
        TableLayoutPanel4.Enabled = False

        zUNo = Integer.Parse(Runner(InningTB, 0).Text)
        xHCode = Math.Abs(cx)

        Dim xBIndex As Integer = PlayerIndex(InningTB, zUNo, 1)
        Dim xPIndex As Integer = PlayerIndex(InningTB Xor 1, 0, 3)
        xPos = 0
        If 20 = xHCode Then
            xBIndex = StrikeCount(3)
        ElseIf 18 = xHCode Then
            ResBall = BallCount(4)
            xPIndex = Balls(0, ResBall)
            xPos = Balls(3, ResBall)
        End If

        If 0 <> cx Then
            intCountUp(InningTB, xBIndex, xHCode, 1, False)
            ' The pitcher's tally is the batter's code less 6, or less 5 for code 23. Code 18, for
            ' example, goes to pitcher tally 12.
            intCountUp(InningTB Xor 3, xPIndex, xHCode - If(23 = xHCode, 5, 6), 1, False)
        End If

        If 18 = cx OrElse 13 = cx OrElse 19 = cx OrElse 23 = cx OrElse 0 >= cx Then
            Dim iLoop As Integer
            ' Finds the first empty base, which is 4 when the loop runs out with the bases full.
            ' Only the runners behind it are forced. With runners on first and third, only the
            ' runner on first and the batter move.
            For iLoop = 1 To 3
                If "" = Runner(InningTB, iLoop).Text Then
                    Exit For
                End If
            Next

            For jLoop As Integer = iLoop - 1 To 0 Step -1
                RunnerGo(jLoop, True)
            Next
        End If

        Select Case xHCode
            Case 13
                PitchersData(26, InningTB Xor 1, 1)
            Case 18
                PitchersData(27, InningTB Xor 1, 1, xPos)
            Case 19
                PitchersData(27, InningTB Xor 1, 1)
            Case 20
                PitchersData(28, InningTB Xor 1, 1)
        End Select
        If 13 = cx Then H_ECountup(InningTB, 0)

        ' At_Bats gets its extra tallies for 13, 20 or 0, and the intentional-walk flag is carried
        ' in bit 256.
        At_Bats(13 = cx OrElse 20 = xHCode OrElse 0 = cx, xHCode Or If(IBB, 256, 0), xBIndex, xPIndex, xPos)

    End Sub
    ''' <summary>
    ''' Counts a pitch for the current pitcher, but adds zero when the last ball or strike was
    ''' flagged. The flag is then reset, so only one call is affected.
    ''' </summary>
    Private Sub bCountUp(Ctx As Integer, Optional IBBflag As Boolean = False)
        Dim xCt As Integer = If(bCountFlag, Ctx, 0)

        intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), 19, xCt, False)
        PitchDisp(True, InningTB Xor 1, xCt, IBBflag)

        bCountFlag = True
    End Sub
    ''' <summary>
    ''' Adds Ct to column 22 of the pitcher's row, and to column 23 when Mode is set. An intentional
    ''' walk adds 1 to column 33. ResponP(0) is bumped on every call.
    ''' </summary>
    Private Sub PitchDisp(Mode As Boolean, Index As Integer, Ct As Integer, Optional IBBflag As Boolean = False)
        XlsCrt.SheetNo = SheetNo(5)
        Dim iVal As Integer = XlsCrt.Cell("A1", 22, PitchRow(Index)).Long
        XlsCrt.Cell("A1", 22, PitchRow(Index)).Long = iVal + Ct
        If Mode Then
            iVal = XlsCrt.Cell("A1", 23, PitchRow(Index)).Long
            XlsCrt.Cell("A1", 23, PitchRow(Index)).Long = iVal + Ct
        End If
        If IBBflag Then
            iVal = XlsCrt.Cell("A1", 33, PitchRow(Index)).Long
            XlsCrt.Cell("A1", 33, PitchRow(Index)).Long = iVal + 1
        End If

        ResponP(0) += 1
    End Sub

    ''' <summary>
    ''' Adds Ct to column Col on the given row, or on the pitcher's current row when RowN is 0.
    ''' </summary>
    Private Sub PitchersData(Col As Integer, Index As Integer, Ct As Integer, Optional RowN As Integer = 0)
        XlsCrt.SheetNo = SheetNo(5)
        Dim iVal As Integer = XlsCrt.Cell("A1", Col, If(0 = RowN, PitchRow(Index), RowN)).Long
        XlsCrt.Cell("A1", Col, If(0 = RowN, PitchRow(Index), RowN)).Long = iVal + Ct
    End Sub

    Private Sub StrikeButton_Click(sender As Object, e As EventArgs) Handles StrikeButtonA.Click
    End Sub
    ''' <summary>
    ''' Works like Ball_Excec. Under R2024, a flagged strike on two strikes records a strikeout
    ''' through OutCheck and Kill_Exec, with 0 Or 1*8 giving 8.
    ''' </summary>
    Private Sub Strike_Exec(psFlag As Integer)

        bCountFlag = 0 = psFlag

        If 0 <> (DataVer And R2024) And 1 = psFlag And 2 <= StrikeLabel.Text.Length Then
            OutCheck(8, "", True)
            OutCheck(2, "2", True)
            Kill_Exec(0 Or psFlag * 8, False)
        Else

            Dim UNColor() As String = {}

            BSF_CountUp(2, "")

            StrikeCount(1)
            BallCount(1)
            PlayIndex += 1
            XUndone(0, PlayIndex, If(1 = psFlag, "P", "") & "ストライク", 1, (Get_BPLocation() * 1024) Or psFlag, UNColor, True)
        End If
    End Sub

    ''' <summary>
    ''' Same click rules as the ball button, with a limit of two strike marks.
    ''' </summary>
    Private Sub StrikeButtonA_MouseDown(sender As Object, e As MouseEventArgs) Handles StrikeButtonA.MouseDown
        Dim bFlag As Boolean = False
        Dim psFlag As Integer = 0
        Select Case e.Button
            Case MouseButtons.Left
                If (1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode) Then
                    psFlag = 1
                    bFlag = 0 = (DataVer And R2024)
                End If
            Case MouseButtons.Right
                psFlag = 1
                bFlag = 0 = (DataVer And R2024)
            Case Else
                bFlag = True
        End Select
        If 0 = (DataVer And R2024) Then bFlag = bFlag Or 2 <= StrikeLabel.Text.Length

        If bFlag Then
            Blink_Button(StrikeButtonA)
            Exit Sub
        End If

        Strike_Exec(psFlag)

    End Sub

    Private Sub FoulButton_Click(sender As Object, e As EventArgs) Handles FoulButtonA.Click
        FoulBall()
    End Sub
    Private Sub FoulBall()

        Dim UNColor() As String = {}

        ' When strikes are disabled, the foul button flashes for 250 ms. Sleep blocks the UI
        ' thread during the flash, and the foul is still recorded.
        If Not StrikeButtonA.Enabled Then
            Dim vColor As Color = FoulButtonA.BackColor

            FoulButtonA.BackColor = SystemColors.ControlText
            FoulButtonA.ForeColor = SystemColors.Control
            FoulButtonA.Refresh()
            Threading.Thread.Sleep(250)
            FoulButtonA.ForeColor = SystemColors.ControlText
            FoulButtonA.BackColor = SystemColors.Control
            FoulButtonA.Refresh()
        End If

        BSF_CountUp(3, "")
        StrikeCount(9)
        BallCount(9)
        PlayIndex += 1
        ' A foul is logged as kind 2 and never has the flag bit.
        XUndone(0, PlayIndex, "ファウルボール", 2, Get_BPLocation() * 1024, UNColor, True)

    End Sub

    ''' <summary>
    ''' ReadIndex returns a bit mask of lineup errors, where bit i selects message i. A mask of 5
    ''' lists the first and third messages. Bit 0 of Mode0 chooses the visiting-side or home-side
    ''' heading.
    ''' </summary>
    Private Function OrderCheck(Mode0 As Integer, Mode1 As Integer) As Boolean
        Dim xCheckCode As Integer = ReadIndex(Mode0, Mode1)

        If 0 = xCheckCode Then
            Return True
        End If

        Dim xMessge() As String = {"選手名又は守備位置が未入力" + Environment.NewLine _
           , "ＦＰが守備位置以外" + Environment.NewLine _
           , "代打・代送の守備位置が未決定" + Environment.NewLine _
           , "ＦＰが未入力" + Environment.NewLine _
           , "ＤＰ/ＯＰが複数" + Environment.NewLine _
           , "選手が重複" + Environment.NewLine _
           , "守備位置が重複又は不足" + Environment.NewLine}

        Dim errmsg As String = If(0 = (Mode0 And 1), "先攻", "後攻") & "の打順表に誤りがあります" + Environment.NewLine + Environment.NewLine
        For iLoop As Integer = 0 To xMessge.GetUpperBound(0)
            If (xCheckCode And 2 ^ iLoop) <> 0 Then
                errmsg += xMessge(iLoop)
            End If
        Next
        errmsg += Environment.NewLine & "修正後に再実行してください"

        MessageBox.Show(Me, errmsg, "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Return False
    End Function

    Private Sub GameStart_Click(sender As Object, e As EventArgs) Handles GameStart.Click

        If 3 <> ExeMode Then
            ' Outside mode 3, the game starts with the minutes from GameInfo turned into seconds.
            Start_Exec(Convert.ToInt32(GameInfo.NumericUpDown1.Value) * 60)
        Else

            ' Mode 3 resets the inning data and the P_C table to -2, opens the click log, and
            ' replays from PlayIndex -1 by sending a middle-button NEXT. It then shows the record
            ' sub-form if the menu says it is hidden.
            ReDim InnData(3)
            ReDim P_C(1, 2)
            P_C(0, 0) = -2
            P_C(0, 1) = -2
            P_C(0, 2) = -2
            P_C(1, 0) = -2
            P_C(1, 1) = -2
            P_C(1, 2) = -2

            OPEN_ClickLog(Path.Combine(LogPath, ClickLog))
            PlayIndex = -1
            NEXT_Exec(MouseButtons.Middle, True)
            If Not MnuRecordDisp.Checked Then
                AddOwnedForm(SubForm)
                SubForm.Show()
                SubForm.GroupBox1.Enabled = Game AndAlso TableLayoutPanel5.Enabled
                SubForm.GroupBox2.Enabled = Game AndAlso TableLayoutPanel5.Enabled
                MnuRecordDisp.Checked = Not MnuRecordDisp.Checked
            End If

        End If

    End Sub

End Class
