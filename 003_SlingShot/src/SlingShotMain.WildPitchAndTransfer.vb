' Records wild pitches and passed balls, batting interference, illegal batted balls and
' obstruction during scoring, and copies game data files into a tournament .mdb database; small
' handlers also check for Excel and keep UI controls in step. The recording routines follow one
' order: take xFlag from AdvancedCheck(0, 0, "") times 1024, build batter and pitcher descriptions
' with the current count, update counts and runners, increment PlayIndex, log the play through
' XUndone, then write play-by-play lines under that same PlayIndex. The transfer loops until the
' user confirms a database, then asks for data files one at a time and validates each before
' Trans_Windmill runs. Option Compare Text makes every string comparison here case-insensitive,
' including the file extension and tournament name checks.
Option Compare Text

Imports System.IO
Imports System.IO.Compression


Imports System.Data.OleDb

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------------------------------
    'ランナー等の補正進塁(WPB/PB/走塁妨害/走塁死/封殺失策) ../20 Case 50-52,91 /24 Case 36-46,55-57,73-76,95-99
    '-----------------------------------------------------------------------------------------------------------------
    'Index 0:aWP, 1:aPB, 2:BO, 3:走妨, 4:先,5:後走本住,6:先,7:後タッチプレー封殺,8:後,9:先,10:後封殺失策
    'bFlag 1:三進, 2:三本, 3:三封,  5:二進, 6:二本, 7:二封, 9:一進,10:一本,11:一封,13:一失進,14:一失本,15:一失封,
    '     17:ボーク4, 18捕妨死球, 19:一盗塁, 21:二盗塁, 25:三盗塁, 33:一帰還, 37:二帰還, 41:三帰還
    '---------------------------------------------------------------------------------------------------------------
    '総set数 256 =(0-127)+(128-255)->/128(0/1),/64(0/2),/32 (0/3),/16 (0/4),/8(0/5),/4(0/6),/2(0/7),/1(0/8)
    '追加分       128=80+48->/30(0/9),/3(0/10),++
    '---------------------------------------------------------------------------------------------------------------
    Private Sub WPButton_Exec(ByVal Index As Integer, ByVal bFlag As Integer, ByVal Mode As Boolean)

        ' Batter is the 1-based batting-order slot shown for the side at bat (InningTB); Batter -
        ' 1 indexes UNCombo, and InningTB Xor 1 is the fielding side throughout this file.
        Dim Batter As Integer = Integer.Parse(Me.Batter(InningTB).Text)
        ' Multiplying by 1024 shifts the AdvancedCheck result above the low ten bits, so it can be
        ' ORed with bFlag without overlap: a result of 1 with bFlag 1 gives 1025.
        Dim xFlag As Integer = AdvancedCheck(0, 0, "") * 1024
        ' 167 Generate play-by-play descriptions for batter and pitcher based on the pitch or bat type
        Dim batterName As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 0)
        ' The batter and pitcher names come from the same PName row, picked by the batter's combo
        ' selection, at columns 0 and 4.
        Dim pitcherName As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 4)
        ' The position string is Index + 1: "1" (pitcher) for a wild pitch and "2" (catcher) for a
        ' passed ball, looked up on the fielding side.
        Dim PbPBat As String = If(Index = 0, "暴投:", "捕逸:") & Get_SeatName(1, (Index + 1).ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1), False)
        Dim PbPPit As String = If(Index = 0, "wild pitch by ", "passed ball by ") & Get_SeatName(0, (Index + 1).ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1), False)
        ' Balls and strikes are the character lengths of the two count labels. "*" is a
        ' placeholder later replaced by the outcome, so 3 balls and 1 strike gives "name *(3-1)",
        ' which becomes "name 四球(3-1)". A non-"0" BCountLabel appends "/" and the second
        ' comma-separated field of BSF_CountUp(32, "").
        Dim PbPED1 As String = batterName & " *(" & Me.BallLabel.Text.Length.ToString & "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"
        Dim PbPED2 As String = pitcherName & " *(" & Me.BallLabel.Text.Length.ToString & "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"

        ' 169 Check runner result mode
        Dim IPFlag As Boolean = RunnerCheck()

        ' 170 Handle different cases based on the result mode
        If bFlag = 0 Then
            ' bFlag 0 is the ball side of the button. With INextA enabled it leaves at once and
            ' does not blink the button.
            If Me.INextA.Enabled Then Exit Sub

            ' Three balls already shown means this pitch is ball four.
            If 3 = Me.BallLabel.Text.Length Then
                ' 188 Update play-by-play descriptions for Ball 4 checks
                PbPED1 = PbPED1.Replace("*", "四球")
                PbPED2 = PbPED2.Replace("*", "walked")

                ' 178 Check for additional runner
                If Not IPFlag Then
                    ' Mode True skips the confirmation. Cancel leaves before any count, runner or
                    ' log change.
                    If Not Mode AndAlso DialogResult.OK <> MessageBox.Show(Me, "打者走者は二塁まで進塁しましたね？", "状況確認",
                                             MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
                        Exit Sub
                    End If

                    ' IPitch(16) runs only for a wild pitch (Index 0), in every branch of this
                    ' method. A passed ball never reaches it.
                    If Index = 0 Then IPitch(16)

                    BoB(18, False)
                    AdvancedCheck(0, 0, "")
                    RunnerGo(1, 1)

                    ' PlayIndex is incremented before XUndone so the log entry, AdvancedCheck and
                    ' both play-by-play calls share one index. The kind code is Index + 3: 3 for a
                    ' wild pitch and 4 for a passed ball.
                    PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(四球)", "捕逸(四球)"), Index + 3, xFlag Or bFlag, New String() {}, True)
                    ' Both descriptions travel to AdvancedCheck as one string joined by "|".
                    AdvancedCheck(1, PlayIndex, PbPED1 & "|" & PbPED2)

                    ' The first argument pairs 1 with the Japanese batter text and 0 with the
                    ' English pitcher text; slot 5 receives the WP/PB fielder tag.
                    Create_PlayByPlay(1, 5, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, PbPPit, "")
                    Exit Sub
                End If

                ' When RunnerCheck is True, ball four goes through BoB(18) with no confirmation,
                ' no RunnerGo and no AdvancedCheck record.
                BoB(18, False)

                If Index = 0 Then IPitch(16)

                PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(ボール)", "捕逸(ボール)"), Index + 3, xFlag Or bFlag, New String() {}, True)

                ' Unlike the other ball-four path, this one writes the walk description at slot 1
                ' and the fielder tag at slot 5.
                Create_PlayByPlay(1, 1, PlayIndex, 1, PbPED1, "") : Create_PlayByPlay(1, 5, PlayIndex, 2, PbPBat, "")
                Create_PlayByPlay(0, 1, PlayIndex, 1, PbPED2, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, PbPPit, "")
                Exit Sub
            End If

            ' 180 Check for ball-only configuration
            If IPFlag Then
                If Index = 0 Then IPitch(16)

                ' Flag 1 (ball) is ORed with 64 for a wild pitch or 128 for a passed ball, so a
                ' passed ball gives 129.
                BSF_CountUp(1 Or If(Index = 0, 64, 128), "")

                BallCount(0)

                PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(ボール)", "捕逸(ボール)"), Index + 3, xFlag Or bFlag, New String() {}, True)

                Create_PlayByPlay(1, 1, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 1, PlayIndex, 2, PbPPit, "")
                Exit Sub
            End If

        Else
            ' Nonzero bFlag is the strike side. With INextA enabled, the only case handled is two
            ' strikes already shown; any other count leaves without a blink.
            If Me.INextA.Enabled Then
                If 2 <> Me.StrikeLabel.Text.Length Then Exit Sub

                PbPED1 = PbPED1.Replace("*", "三振")
                PbPED2 = PbPED2.Replace("*", "struck out")

                If Index = 0 Then IPitch(16)

                ' strPbP is cleared before BoB and read after it, so any text it holds then is
                ' appended to the descriptions, and it is cleared again once written.
                strPbP = {"", ""}
                BoB(-20, False)

                PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(三振)", "捕逸(三振)"), Index + 3, xFlag Or bFlag, New String() {}, True)

                Create_PlayByPlay(1, 1, PlayIndex, 1, PbPED1 & strPbP(0), "") : Create_PlayByPlay(0, 1, PlayIndex, 1, PbPED2 & strPbP(1), "")
                strPbP = {"", ""}
                Create_PlayByPlay(1, 5, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, PbPPit, "")
                Exit Sub
            End If

            ' 197 Check for "Checked out special"
            If 2 = Me.StrikeLabel.Text.Length Then
                ' A third strike with RunnerCheck False is treated as a dropped third strike and
                ' needs confirmation unless Mode is True.
                If Not IPFlag Then
                    ' 198 Ask for confirmation of "Swing and out"
                    If Not Mode AndAlso DialogResult.OK <> MessageBox.Show(Me, "振り逃げですね？", "状況確認",
                                             MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
                        Exit Sub
                    End If

                    If Index = 0 Then IPitch(16)

                    strPbP = {"", ""}

                    BoB(-20, False)

                    PbPED1 = PbPED1.Replace("*", "三振") : PbPED2 = PbPED2.Replace("*", "struck out")
                    ' The real-play code marks whether the dropped third strike came from a wild
                    ' pitch or a passed ball.
                    PutRealPlay(PlayerIndex(InningTB, Batter, 1), If(Index = 0, "暴振逃", "捕振逃"), 0, False)

                    PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(三振)", "捕逸(三振)"), Index + 3, xFlag Or bFlag, New String() {}, True)
                    Create_PlayByPlay(1, 1, PlayIndex, 1, PbPED1 & " 振り逃げ", "") : Create_PlayByPlay(0, 1, PlayIndex, 1, PbPED2 & " dropped third strike", "")
                    strPbP = {"", ""}
                    Create_PlayByPlay(1, 5, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, PbPPit, "")
                    Exit Sub
                End If

                ' With runners on, the pitch is counted before StrikeOut. A False result leaves
                ' without logging or blinking.
                PitchCount()

                ' 199 Make the state of "Checked out special"
                strPbP = {"", ""} : Dim DFlag As String = ""
                If Not StrikeOut(Mode, 0, DFlag) Then Exit Sub

                ' 200 Update play-by-play descriptions
                PbPED1 = PbPED1.Replace("*", "三振") : PbPED2 = PbPED2.Replace("*", "struck out")

                ' The wild-pitch IPitch call runs only after StrikeOut has succeeded.
                If Index = 0 Then IPitch(16)

                PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(三振)", "捕逸(三振)"), Index + 3, xFlag Or bFlag, New String() {}, True)

                Create_PlayByPlay(1, 1, PlayIndex, 1, PbPED1 & strPbP(0), "") : Create_PlayByPlay(0, 1, PlayIndex, 1, PbPED2 & strPbP(1), "")
                Create_PlayByPlay(1, 5, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, PbPPit, "")
                strPbP = {"", ""}
                Exit Sub
            End If

            ' 206 Update play-by-play descriptions for strikes
            If Index = 0 Then IPitch(16)

            ' Flag 2 (strike) is ORed with the WP/PB bit, so a wild pitch gives 66 and a passed
            ' ball 130.
            BSF_CountUp(2 Or If(Index = 0, 64, 128), "")

            ' This path is reached only below two strikes, so the strike is simply added, and
            ' BallCount(1) runs with it.
            StrikeCount(1) : BallCount(1)
            PlayIndex += 1 : XUndone(0, PlayIndex, If(Index = 0, "暴投(ストライク)", "捕逸(ストライク)"), Index + 3, xFlag Or bFlag, New String() {}, True)

            Create_PlayByPlay(1, 1, PlayIndex, 2, PbPBat, "") : Create_PlayByPlay(0, 1, PlayIndex, 2, PbPPit, "")
            Exit Sub

        End If
        ' 210 Blink the button if the execution fails
        Blink_Button(If(Index = 0, Me.WPButtonA, Me.PBButtonA))
        '-----------------------------------------------------------------------------------------------------------------
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    'File/Printer  ../9, 354 Dim 書込みエラー処理 /1, 190 Dim MenuDataTransfer_Click " ExcelPro: VI "
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub MenuExit_Click(sender As Object, e As EventArgs) Handles MenuExit.Click
        ' Closing the form is the only action of this menu item.
        Me.Close()
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub PBButton_Click(sender As Object, e As EventArgs) Handles PBButtonA.Click
        ' The click only leaves order mode. Recording is driven by other handlers of this button.
        Exit_OrderMode()
    End Sub
    '-----------------------------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------------------------
    'PINCH / 打数ラベル変更 ../1, 177,
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub InterF_Click(sender As Object, e As EventArgs) Handles InterFA.Click
        ' As with the passed-ball button, the click only leaves order mode, and the interference
        ' work is done in the MouseDown handler.
        Exit_OrderMode()
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    'Const InterFF = 2,0:UF:Out,18:UF:E,19:UF:A,22:UF:拾失,23:UF:拾失E,47:UF:拾失E2
    'Const InterFF = 4,0:UF:Out,18:UF:E,19:UF:A,22:UF:拾失,23:UF:拾失E, 8:UF:拾失E2本
    '-----------------------------------------------------------------------------------------------------------------
    ' 243-268 Interference / 打撃・走塁妨害 ../5
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub InterF_MouseDown(sender As Object, e As MouseEventArgs) Handles InterFA.MouseDown
        ' bFlag 2 is batting interference and 3 is running obstruction; Obstruction maps them to
        ' the catcher and the first baseman.
        Dim bFlag As Integer = 2
        Select Case e.Button
            Case MouseButtons.Left
                ' 249 Status check for the runner
                If Not OutCheck(4, "", True) Then Exit Sub

                ' ClickMode 1 reads keyboard modifiers and ClickMode 2 reads ButtonCode. Shift or
                ' code 1 selects obstruction, Ctrl or code 2 selects the
                ' interference/illegal-batted dialog, and anything else selects batting
                ' interference.
                If (1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode) Then
                    bFlag = 3 :
                    Obst_Exec(bFlag, 0, 0)
                ElseIf (1 = ClickMode AndAlso My.Computer.Keyboard.CtrlKeyDown) OrElse (2 = ClickMode AndAlso 2 = ButtonCode) Then
                    ' Both this branch and the middle-button branch pass 0, so the user is asked
                    ' to choose. The middle button reaches it without the OutCheck(4, ...) gate.
                    Illegal_Batted(0)
                Else
                    Obst_Exec(bFlag, 0, 0)
                End If
            Case MouseButtons.Right
                If Not OutCheck(4, "", True) Then Exit Sub
                bFlag = 3 : Obst_Exec(bFlag, 0, 0)
            Case MouseButtons.Middle
                Illegal_Batted(0)
        End Select

    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub Illegal_Batted(ByVal Flag As Integer)

        ' Flag 0 opens the Yes/No/Cancel dialog. The loop runs at most once, because each answer
        ' either sets a nonzero value or leaves. A nonzero Flag skips the dialog, and any value
        ' other than 4 is then handled as an illegal batted ball.
        Dim xxFlag = Flag
        While 0 = xxFlag
            ' 315 打撃・走塁妨害
            Select Case MessageBox.Show(Me, "守備妨害は 『はい(Y)』" & System.Environment.NewLine & "不正打球は 『いいえ(N)』",
                   "妨害の確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    xxFlag = 4
                Case DialogResult.No
                    xxFlag = 5
                Case Else
                    Exit Sub
            End Select
        End While

        RadioButton1.Checked = True
        ' The result of this OutCheck call is not used.
        OutCheck(17, ">2", True)

        Dim xFlag As Integer = AdvancedCheck(0, 0, "") * 1024
        Dim Batter As Integer = Integer.Parse(Me.Batter(InningTB).Text)
        ' 231 Define play-by-play descriptions for batting interference and illegal batting

        Dim PbPIng As String = If(4 = xxFlag, " 守備妨害", " 不正打球")
        ' PbPIng goes into the description, PbPBat is the short code for PutRealPlay, and PbPPit
        ' is the English text.
        Dim PbPBat As String = If(4 = xxFlag, " 守妨害", " 不正打")
        Dim PbPPit As String = If(4 = xxFlag, " interference", " illegal batted ball")
        Dim PbPED1 As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 0) & PbPIng & "(" & Me.BallLabel.Text.Length.ToString &
                               "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"
        Dim PbPED2 As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 4) & PbPPit & "(" & Me.BallLabel.Text.Length.ToString &
                               "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"
        ' Slot 5 of each language gets the get_APplayer text instead of a fielder tag.
        Dim StrPlayer10 As String = get_APplayer(1, "")
        Dim StrPlayer50 As String = get_APplayer(0, "")

        ' 233 UNDO info
        Dim buf() As String = {My.Forms.SubForm.RichTextBox1.Text & ">" & My.Forms.SubForm.RichTextBox2.Text}

        ' Nothing is recorded when OutCheck(0, ...) is False, and the descriptions built above are
        ' discarded.
        If OutCheck(0, "", True) Then

            PitchCount()
            PutRealPlay(PlayerIndex(InningTB, Batter, 1), PbPBat, 0, False)
            ' Three input panels are disabled after the play is recorded.
            TableLayoutPanel10.Enabled = False
            TableLayoutPanel11.Enabled = False
            TableLayoutPanel4.Enabled = False
            At_Bats(1, 0, 0, 0, 0)

            ' Kind code 23 is shared with obstruction; the xxFlag bits (4 or 5) tell the two
            ' entries apart.
            PlayIndex += 1 : XUndone(0, PlayIndex, If(4 = xxFlag, "守備妨害", "不正打球"), 23, xFlag Or xxFlag, buf, True)
            Create_PlayByPlay(1, 1, PlayIndex, 1, PbPED1, "") : Create_PlayByPlay(1, 5, PlayIndex, 2, StrPlayer10, "")
            Create_PlayByPlay(0, 1, PlayIndex, 1, PbPED2, "") : Create_PlayByPlay(0, 5, PlayIndex, 2, StrPlayer50, "")
        End If


    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' Dim Obstruction Execution ../191 Dim Illegal_Batted(1 Ref xxFlag)/5, 163 Dim Obst_Exec(ifFlag,xFlag,":モード")/1
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub Obst_Exec(ByVal bFlag As Integer, ByVal xFlag0 As Integer, ByVal Mode As Boolean)

        ' The same gate as in InterF_MouseDown, repeated so that any direct caller is also
        ' checked.
        If Not OutCheck(4, "", True) Then Exit Sub

        ' xxFlag is passed ByRef to Obstruction, which may change it to 6 (fielder obstructed) or
        ' 0 (enter an error instead).
        Dim xxFlag = xFlag0
        RadioButton1.Checked = True

        Dim xFlag As Integer = AdvancedCheck(0, 0, "") * 1024
        Dim Batter As Integer = Integer.Parse(Me.Batter(InningTB).Text)

        ' 272 Determine the type of obstruction (batting or running)
        Dim MSG1 As String = If(2 = bFlag, " 打撃", " 走塁") & "妨害"
        ' MSG1 is the spaced description text and MSG2 the short real-play code; bFlag 2 means
        ' batting, anything else running.
        Dim MSG2 As String = If(2 = bFlag, "打", "走") & "妨害"
        Dim MSG3 As String = " obstruction "

        ' 274 Generate play-by-play descriptions for batter and pitcher
        Dim PbPED1 As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 0) & MSG1 & "(" & Me.BallLabel.Text.Length.ToString &
                               "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"
        Dim PbPED2 As String = PName(InningTB)(UNCombo(InningTB, Batter - 1).SelectedIndex, 4) & MSG3 & "(" & Me.BallLabel.Text.Length.ToString &
                               "-" & Me.StrikeLabel.Text.Length.ToString &
                               If("0" = Me.BCountLabel.Text, "", "/" & Me.BSF_CountUp(32, "").Split(",")(1)) & ")"

        ' 276 Check runner Status
        Dim RQFlag As Boolean = Full_Base()

        ' 277 Execute obstruction and Play Log
        If Obstruction(bFlag, xxFlag, Mode) Then

            ' Update the score count, runner position, and bat result
            If RQFlag Then intCountUp(InningTB, PlayerIndex(InningTB, Batter, 1), 15, 1, False) : InningRecUp(InningCt, 15, 0, 1)
            ' When the bases were loaded, the line above adds 1 to counter 15 for the batter and
            ' for the inning, and RQFlag is also passed to PutRealPlay.
            PutRealPlay(PlayerIndex(InningTB, Batter, 1), MSG2, 0, RQFlag)

            ' Flag packing: xxFlag * 128 sits above bFlag and below xFlag. With xxFlag 6 and bFlag
            ' 3, 768 Or 3 gives 771, plus 1024 per AdvancedCheck unit. With xxFlag 0 only bFlag
            ' remains.
            PlayIndex += 1 : XUndone(0, PlayIndex, If(2 = bFlag, "打撃", "走塁") & "妨害", 23, xFlag Or (xxFlag * 128) Or bFlag, New String() {}, True)
            AdvancedCheck(1, PlayIndex, PbPED1 & "|" & PbPED2)

            ' xxFlag 6 (the user answered Yes) names the fielder at position bFlag in both
            ' languages, adds 1 to that fielder's counter 3, and calls H_ECountup for the fielding
            ' side.
            If 6 = xxFlag Then
                '282 Update play-by-play descriptions
                Create_PlayByPlay(1, 5, PlayIndex, 2, If(2 = bFlag, "打撃妨害:", "走塁妨害:") & Get_SeatName(1, bFlag.ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1), False), "") : Create_PlayByPlay(0, 5, PlayIndex, 2, "obstruction by " & Get_SeatName(0, bFlag.ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1), False), 1)
                intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, bFlag, 3), 3, 1, False)
                H_ECountup(InningTB Xor 1, 1)
                Exit Sub
            End If

            ' Reached when xxFlag is not 6, for example 0 after the user was told to enter an
            ' error; generic text is written with no fielder named.
            Create_PlayByPlay(1, 5, PlayIndex, 2, If(2 = bFlag, "打撃妨害", "走塁妨害"), "") : Create_PlayByPlay(0, 5, PlayIndex, 2, "obstruction", "")

        End If
        '-----------------------------------------------------------------------------------------------------------------
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' ./WP/PB/BO/..,
    ' 新たな状況下での妨害の扱い 3776-3784,3806-3828:指名打者/4163-4165,4290-4291,4304:BT+B/4816-4819:BT+S
    ' Advancedに吸収:4848:BT+S+BB/4957:先B3/4998,5387:後B3/5178:先RX/5223:後RX
    ' 4172:WP以降/3826,3827,4165,4291,4304:失点UNDO/4926,4976,5363,5418,安打Undo
    ' Dim Obstruction ../2, 285 Const ObstIndexA = 4,0:UF:Out,18:UF:E,19:UF:A,22:UF:拾失,23:UF:拾失E,47:UF:拾失E2
    '-----------------------------------------------------------------------------------------------------------------
    ' 287-288 Const ObstIndexB = 24:三進,25:三本,26:三封,28:二進,29:二本,30:二封,32:一進,33:一本,34:一封,47:UF:拾失E2,
    '        41:一+三進,42:一+二進,43:二+三進,44:一+二+三進,73:一失走Inning(61:一失三,62:一失二,63:一失一),20:WP,21:PB,
    '--------------------------------------------------------------------------------------------------------------
    '290-320 Obstruction / 打撃・走塁妨害 ../4
    '-----------------------------------------------------------------------------------------------------------------
    Private Function Obstruction(ByVal ifPos As Integer, ByRef xxFlag As Integer, ByVal Mode As Boolean) As Boolean
        '-----------------------------------------------------------------------------------------------------------------
        ' 138 Define obstruction reason
        Dim ReasonA As String = ""

        ' The return type is Boolean, so Return 0 and Return 1 convert to False and True. Cases 0
        ' and 8 finish with IPitch(17) and skip the reason question and BoB(23). Case 18 asks two
        ' questions. Any unlisted ifPos returns False.
        Select Case ifPos
            Case 0  '--------------------------------------------------------------------------------------------------
                ' 140 Handle illegal pitching
                If Not Mode AndAlso DialogResult.Cancel = MessageBox.Show(Me, "不正投球ですね",
                                           "不正投球", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then Return 0
                IPitch(17)
                Return 1
            Case 2  '--------------------------------------------------------------------------------------------------
                ' ReasonA is the fielder named in the question below: the catcher for batting and
                ' the first baseman for running.
                ReasonA = "捕手の打撃"
            Case 3  '--------------------------------------------------------------------------------------------------
                ReasonA = "一塁手の走塁"
            Case 8  '--------------------------------------------------------------------------------------------------
                ' 141 Handle illegal pitching and hit by pitch
                If Not Mode AndAlso DialogResult.Cancel = MessageBox.Show(Me, "不正投球・死球も重なりましたね",
                                           "不正投球", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then Return 0
                IPitch(17)
                Return 1
            Case 18  '-------------------------------------------------------------------------------------------------
                ' 142 Handle illegal pitching and batting interference
                If Not Mode AndAlso DialogResult.Cancel = MessageBox.Show(Me, "不正投球・打撃妨害も重なりましたね",
                                           "不正投球", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then Return 0
                ReasonA = "捕手の打撃"
            Case Else : Return 0
        End Select
        '-----------------------------------------------------------------------------------------------------------------

        ' 144 Handle obstruction reason based on the mode
        If Not Mode Then
            Select Case MessageBox.Show(Me, ReasonA & "妨害ですか？",
                                           "打撃・走塁妨害", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    xxFlag = 6
                Case DialogResult.No
                    ' Answering No only prompts the user to enter an error on the fielder; xxFlag
                    ' 0 makes Obst_Exec write generic text.
                    MessageBox.Show("妨害した選手に失策を入力してください。", "打撃・走塁妨害",
                                           MessageBoxButtons.OK, MessageBoxIcon.Information)
                    xxFlag = 0
                Case DialogResult.Cancel
                    ' Cancel returns before BoB or IPitch, so nothing is recorded.
                    Return 0
            End Select
        End If

        ' For case 18, IPitch(17) waits until after the reason question, so a Cancel there leaves
        ' it unrecorded.
        If 18 = ifPos Then IPitch(17)

        ' Only the catcher and first-baseman paths reach BoB(23).
        BoB(23, False)
        Return 1

    End Function

    '================================================================================================================
    ' ./ 744 Dim MenuDataTransfer_Click ../1, 454 Dim XDataTransfer
    '================================================================================================================
    Private Sub XDataTransfer()

        ' ExName holds the tournament name read from the database and is compared later with each
        ' data file.
        Dim ExName As String = ""
        Dim CupName As String = ""


        Dim PresentationDialog As New OpenFileDialog()
        ' The loop repeats until a database with a readable name is confirmed; Cancel on the file
        ' dialog ends the whole transfer.
        While True

            PresentationDialog.Title = "Windmillデータベースを開く"
            PresentationDialog.Filter = "Windmillデータベース (*.mdb)|*.mdb"
            PresentationDialog.FilterIndex = 1
            PresentationDialog.RestoreDirectory = True
            PresentationDialog.CheckFileExists = True

            If PresentationDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

            CupName = PresentationDialog.FileName

            Dim DS As New DataSet
            ' The file path is appended to the ConnStr prefix, and the first row of the 大会名 table
            ' supplies the name.
            If Get_DataSet(ConnStr & CupName, "SELECT 大会名 FROM 大会名", "Game", DS) Then
                If 0 < DS.Tables("Game").Rows.Count Then
                    If Not IsDBNull(DS.Tables("Game").Rows(0).Item("大会名")) Then
                        ExName = DS.Tables("Game").Rows(0).Item("大会名").ToString
                        If DialogResult.OK = MessageBox.Show(Me, "大会名" & System.Environment.NewLine & ExName & System.Environment.NewLine &
                        "宜しいですか？", "データベース確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) Then
                            Exit While
                        End If
                    End If
                End If
            End If

            ' Reached when the query fails, the table is empty, the value is DBNull, or the user
            ' cancels the name confirmation; the file dialog then opens again.
            MessageBox.Show(Me, "大会名が確認できません。", "データベースエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End While

        ' 754 Open SlingShot Game data file
        While True

            PresentationDialog.Title = "SlingShotデータファイルを開く"
            PresentationDialog.Filter = "SlingShot試合データ (*.Xls;*.Zip)|*.Xls;*.Zip"
            PresentationDialog.FilterIndex = 1
            PresentationDialog.RestoreDirectory = True
            PresentationDialog.CheckFileExists = True
            ' FileName is cleared so the database path is not offered as the data file.
            PresentationDialog.FileName = ""

            ' Cancel here ends the transfer; data already sent stays in the database.
            If PresentationDialog.ShowDialog() = DialogResult.Cancel Then Exit While

            Dim xFile = PresentationDialog.FileName

            ' Option Compare Text lets ".XLS" and ".ZIP" match too. Any other extension opens the
            ' dialog again.
            If ".xls" = Path.GetExtension(xFile) Then
                ' Do nothing
            ElseIf ".zip" = Path.GetExtension(xFile) Then
                ' GetSSDataFile replaces xFile with the extracted workbook path through its ByRef
                ' parameter.
                If Not GetSSDataFile(xFile) Then Continue While
            Else
                Continue While
            End If


            ' Open the Excel file
            If XlsCrt.ReadBook(xFile) < 0 Then
                ' A negative ReadBook result means the workbook could not be opened.
                MessageBox.Show(Me, "ファイルを読込みできません。", "データファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue While
            End If

            ' Six sheets are looked up by name; index 0 is the first batting sheet and index 4 the
            ' game-info sheet, both used below.
            SheetNo = New Integer() _
                {XlsCrt.SheetNo2("先打撃守備"), XlsCrt.SheetNo2("後打撃守備"), XlsCrt.SheetNo2("先投手"), XlsCrt.SheetNo2("後投手"),
                    XlsCrt.SheetNo2("試合情報"), XlsCrt.SheetNo2("速報")}
            ' RowNo is sized to match SheetNo and receives each sheet's last used row.
            ReDim RowNo(SheetNo.GetUpperBound(0))

            Dim ik As Integer = 0
            For ik = 0 To SheetNo.GetUpperBound(0)
                ' A negative sheet number marks a missing sheet. Exit For leaves ik at that index,
                ' while a full pass leaves ik at 6.
                If 0 > SheetNo(ik) Then Exit For

                XlsCrt.SheetNo = SheetNo(ik)
                RowNo(ik) = XlsCrt.GetMaxData(JalvoRia.ExcelCreator.MaxEndPoint.MaxPoint).Y

            Next

            ' Example: if the third name is missing, ik stops at 2, which is at most 5, and the
            ' file is rejected.
            If ik <= SheetNo.GetUpperBound(0) Then
                XlsCrt.CloseBook(False)
                MessageBox.Show(Me, "SlingShotのデータファイルではありません。", "データファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue While
            End If

            ' Both the game-info sheet and the first batting sheet must have at least one used
            ' row.
            If 0 >= RowNo(4) OrElse 0 >= RowNo(0) Then
                XlsCrt.CloseBook(False)
                MessageBox.Show(Me, "データがありません。", "データファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue While
            End If

            XlsCrt.SheetNo = SheetNo(4)
            ' Three integers read at offsets from A1 on the game-info sheet are passed to
            ' Trans_Windmill.
            Dim ExData As Integer = XlsCrt.Cell("A1", 0, 1).Long
            Dim InD1 As Integer = XlsCrt.Cell("A1", 10, 1).Long
            Dim InD2 As Integer = XlsCrt.Cell("A1", 11, 1).Long

            XlsCrt.SheetNo = SheetNo(0)
            ' The tournament name stored in the first batting sheet is compared with the database
            ' name, ignoring case.
            Dim CupData As String = XlsCrt.Cell("A1", 33, 1).Str

            If ExName <> CupData Then
                ' The default button is Cancel, so pressing Enter skips a file whose name does not
                ' match.
                If DialogResult.OK <> MessageBox.Show(Me, "大会名が違います。" & System.Environment.NewLine &
                    "Windmill" & System.Environment.NewLine & ExName & System.Environment.NewLine &
                    "データファイル" & System.Environment.NewLine & CupData &
                    System.Environment.NewLine & "読込みを続行しますか？", "データエラー",
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) Then

                    XlsCrt.CloseBook(False)
                    Continue While
                End If
            End If

            ' A False result from CheckWindmillEx stops the whole transfer, not just this file.
            If Not CheckWindmillEx(CupName) Then
                XlsCrt.CloseBook(False)
                Exit While
            End If
            '-----------------------------------------------------------------------------------------------------------------

            If Not Trans_Windmill(CupName, ExData, InD1, InD2) Then

                ' The book is closed before the question; Yes moves on to the next file and No
                ' ends the transfer.
                XlsCrt.CloseBook(False)
                If DialogResult.No <> MessageBox.Show(Me, "転送に失敗しました。" & System.Environment.NewLine &
                        "次のデータを転送しますか？", "データ転送", MessageBoxButtons.YesNo, MessageBoxIcon.Error) Then
                    Continue While
                End If
                Exit While
            End If

            XlsCrt.CloseBook(False)

            ' The same Yes/No choice follows a successful transfer.
            If DialogResult.No <> MessageBox.Show(Me, "転送が完了しました。" & System.Environment.NewLine &
                    "次のデータを転送しますか？", "データ転送", MessageBoxButtons.YesNo, MessageBoxIcon.Information) Then
                Continue While
            End If
            Exit While
        End While

    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Function GetSSDataFile(ByRef zFile As String) As Boolean
        ' One fixed Zip folder under LogPath is deleted recursively and recreated on each call, so
        ' files from an earlier extraction never mix with the new ones.
        Dim ZDirectory = Path.Combine(LogPath, "Zip")
        If Directory.Exists(ZDirectory) Then IO.Directory.Delete(ZDirectory, True)
        IO.Directory.CreateDirectory(ZDirectory)
        Try
            ZipFile.ExtractToDirectory(zFile, ZDirectory)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "ファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An empty ZDirectory marks a failed extraction, after the error text has been shown.
            ZDirectory = ""
        End Try

        If ZDirectory = "" Then Return False

        ' Only top-level files named GameData*.xls count. The first one in enumeration order is
        ' taken, with no sorting.
        Dim FL As IEnumerable(Of String) = IO.Directory.EnumerateFiles(ZDirectory, "GameData*.xls", SearchOption.TopDirectoryOnly)
        If 0 < FL.Count Then

            ' The caller's path is replaced with the extracted workbook.
            zFile = FL(0)
            Return True
        Else
            MessageBox.Show(Me, "SlingShotのデータファイルが見つかりません。", "データファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return False

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    ' ./ ExcelCheckA, ExcelCheckW,  Excel Program Enable Check /1, 793 Dim MenuDataTransfer_Click
    '-----------------------------------------------------------------------------------------------------------------
    Private Function ExcelCheckA() As Boolean
        Dim ExcelType As Type = Nothing     ' 329 Check excel is fine.
        ' Any failure to create the COM object is swallowed, leaving ExcelType Nothing and the
        ' result False.
        Try : ExcelType = CreateObject("Excel.Application").GetType() : Catch : End Try
        If ExcelType Is Nothing Then Return False
        ' The object from CreateObject only supplies the type; InvokeMember creates a new
        ' instance, and that instance is queried and quit.
        Dim objXlApp0 As Object = ExcelType.InvokeMember(Nothing, Reflection.BindingFlags.CreateInstance, Nothing, Nothing, Nothing)
        Try
            ' The Version string converts through CInt, so "16.0" gives 16, which passes, while
            ' "12.0" gives 12, which fails.
            Return CInt(ExcelType.InvokeMember("Version", Reflection.BindingFlags.GetProperty, Nothing, objXlApp0,
                                            Nothing)) >= 14
        Finally
            ' Finally sends Quit even when reading or converting Version throws.
            ExcelType.InvokeMember("Quit", Reflection.BindingFlags.InvokeMethod, Nothing, objXlApp0, Nothing)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------------------------------
    Public Function ExcelStart() As Boolean
        ' Returns 0 or 1, which convert to False and True; with ExcelPro off, no Excel instance is
        ' created.
        If Not ExcelPro Then Return 0

        ' An existing objXlApp is reused, so repeated calls start only one instance.
        If objXlApp IsNot Nothing Then Return 1
        objXlApp = CreateObject("Excel.Application")
        ' The same one-element {False} array sets both DisplayAlerts and Visible to False.
        Dim pBJ As Object() = New Object() {False}
        objXlApp.GetType.InvokeMember("DisplayAlerts", Reflection.BindingFlags.SetProperty, Nothing, objXlApp, pBJ)
        objXlApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, objXlApp, pBJ)

        Return 1

    End Function
    '-----------------------------------------------------------------------------------------------------------------
    ' Game START / endGame(1,3対戦延期)/5895 Dim GameSTR_S/sub001Browserモード ../3,  Dim Ready_Play 単/連/start /2
    ' 4秒:Array( 0, 1, 0, 0):LFlag 0/1/2/3    Sleep(1)
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub bNextEchange(ByVal Mode As Boolean)
        ' Mode True enables BNextA and disables both TR buttons. Mode False disables BNextA and
        ' leaves the TR buttons to TR_Check.
        BNextA.CtmEnabled = Mode : If Mode Then : TRButtonA1.CtmEnabled = False : TRButtonA2.CtmEnabled = False : Else : TR_Check() : End If
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    ' lineup Table ComboBox  Changed
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub ComboBox09_VisibleChanged(sender As Object, e As EventArgs) Handles ComboBox09.VisibleChanged
        ' The companion combo, picture combo and label follow ComboBox09's visibility.
        Combo09.Visible = ComboBox09.Visible
        pComboBox09.Visible = ComboBox09.Visible : Label72.Visible = ComboBox09.Visible
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub ComboBox19_VisibleChanged(sender As Object, e As EventArgs) Handles ComboBox19.VisibleChanged
        ' Same mirroring for ComboBox19 and its companions.
        Combo19.Visible = ComboBox19.Visible
        pComboBox19.Visible = ComboBox19.Visible : Label113.Visible = ComboBox19.Visible
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub TableLayoutPanel1_EnabledChanged(sender As Object, e As EventArgs) Handles TableLayoutPanel1.EnabledChanged
        ' Panels 2 and 3 follow panel 1's Enabled state.
        TableLayoutPanel2.Enabled = TableLayoutPanel1.Enabled : TableLayoutPanel3.Enabled = TableLayoutPanel1.Enabled
    End Sub
    '-----------------------------------------------------------------------------------------------------------------

    Private Sub Label63_Click(sender As Object, e As EventArgs) Handles Label63.Click, Label64.Click, Label65.Click, Label66.Click,
        Label67.Click, Label68.Click, Label69.Click, Label70.Click, Label71.Click, Label72.Click, Label104.Click, Label105.Click,
        Label106.Click, Label107.Click, Label108.Click, Label109.Click, Label110.Click, Label111.Click, Label112.Click, Label113.Click
        ' Clicks are ignored unless a game is in progress.
        If Not Game Then Exit Sub
        With CType(sender, System.Windows.Forms.Label)
            ' The label text gives a 0-based slot: "3" gives 2 and "FP" gives 9. LIndex is the
            ' name length minus 7, so "Label63" gives 0 and "Label104" gives 1, separating the two
            ' teams' label sets.
            Dim uIndex As Integer = If("FP" = .Text, 10, Integer.Parse(.Text)) - 1, LIndex As Integer = .Name.Length - "Labelnn".Length
            ' The position is restored only when INextA is disabled and either the label belongs
            ' to the side InningTB (Xor gives 0) or H_RFlag is False.
            If Not Me.INextA.Enabled And ((InningTB Xor LIndex) = 0 Or Not H_RFlag) Then RestorePosition(LIndex, uIndex)
        End With

    End Sub
    '-----------------------------------------------------------------------------------------------------------------

End Class
