' Handles the play buttons of the scoring form: singles and extra-base hits, reaching on a
' fielder's choice or an error, batted outs, steals, moving to the next batter or half-inning, and
' ending the game. Most play handlers follow one order: leave order mode, take the play id from
' AdvancedCheck, let OutCheck veto the play, move runners and raise counters, increment PlayIndex,
' save an undo entry with XUndone, and write a Japanese and an English play-by-play line. Each
' undo entry holds a record code and a parameter that packs the play id times 1024 with flag bits.
' InningTB picks the side whose tables are used, InningCt \ 2 picks the score cell, and PName
' columns 0 and 4 give the Japanese and English names. Runs on a play are found by reading the
' score cell before and after the runners move, and ending the game also settles the scoreboard,
' game times, reports and the .xls log.
Option Compare Text

Imports CharConvSpl
Imports System.Printing
Imports System.Drawing.Printing
Imports ExcelCreator.XlsCreator
Imports System.Security.Cryptography
Imports System.io
Imports System.Runtime.InteropServices
Partial Public Class SlingShotMain
    Inherits Form

    ''' <summary>
    ''' Records a single for the batter whose order number is in Runner(InningTB, 0). The score cell
    ''' is read before anything moves so that the runs driven in can be measured afterwards, and
    ''' nothing changes if OutCheck(4) refuses the play.
    ''' </summary>
    Private Sub Hit1B_Click(sender As Object, e As EventArgs) Handles Hit1BA.Click
        Exit_OrderMode()
        Dim PlayID As Integer = AdvancedCheck(False, 0, "")
        Dim LastPoint As String = PointL(InningTB, InningCt \ 2).Text
        Dim BIndex As Integer = Integer.Parse(Runner(InningTB, 0).Text)
        If OutCheck(4, "", True) = False Then Exit Sub

        ' hitDir packs the next play number into the upper 16 bits and the play id into bits 8 to
        ' 15, leaving the low byte 0 for a single; e.g. PlayIndex 4 and PlayID 3 give 5*65536 Or
        ' 768 = 328448.
        hitDir = CInt((CLng((PlayIndex + 1) * 65536) Or (PlayID * 256)))
        ' Row 0 is the Japanese line and row 1 the English one. Each shows the count as
        ' balls-strikes taken from the label lengths, plus "/" and the second comma field of
        ' BSF_CountUp(32) whenever BCountLabel is not "0".
        PbPArray = New String(,) { _
            {PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0) & " *安打 (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"}, _
            {PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 4) & " singled to * (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"}}
        BoB(13, False)

        Dim StrLast As String = PointL(InningTB, InningCt \ 2).Text
        ' Any rise of the score cell after BoB moved the runners is credited to the batter in
        ' column 15 and to the inning record. Column 15 is the same one Go0_Exec fills after
        ' asking 打点ですか？. E.g. a score going from 2 to 4 adds 2.
        If LastPoint <> StrLast Then
            Dim DSP As Integer = Integer.Parse(StrLast) - Integer.Parse(LastPoint)
            intCountUp(InningTB, PlayerIndex(InningTB, BIndex, 1), 15, DSP, False)
            InningRecUp(InningCt, 15, 0, DSP)
        End If

        ' Bunt and sacrifice fly stay on unless there are two outs; no runner check is needed
        ' because the batter now stands on first.
        SFlyA.CtmEnabled = 2 <> OutLabel.Text.Length
        BuntA.CtmEnabled = 2 <> OutLabel.Text.Length

        PutRealPlay(PlayerIndex(InningTB, BIndex, 1), "安打", 0, (LastPoint <> StrLast))
        CurFlag = 1
        PlayIndex += 1
        AdvancedCheck(True, PlayIndex, "")

        Dim TempStr() As String = New String() {}
        ' A single is saved with record code 14 and PlayID * 1024 as its parameter; LongHits uses
        ' 15 to 17.
        XUndone(0, PlayIndex, "安打", 14, PlayID * 1024, TempStr, True)
        ' Create_PlayByPlay runs while ScoreComm is backed up, and the backup is put back
        ' afterwards, so nothing those calls write into ScoreComm outlasts the handler.
        Dim BackupScoreComm(,) As String = CType(ScoreComm.Clone, String(,))
        For ct As Integer = PbPArray.GetLowerBound(1) To PbPArray.GetUpperBound(1)
            Create_PlayByPlay(True, 1, PlayIndex, 1, PbPArray(0, ct), "")
        Next
        ' English entries are joined with commas into one call, while Japanese entries go one per
        ' call; with the single column built above, each loop runs once and the join adds nothing.
        Dim TempBPStr As String = PbPArray(1, 0)
        For ct As Integer = PbPArray.GetLowerBound(1) + 1 To PbPArray.GetUpperBound(1)
            TempBPStr &= ("," & PbPArray(1, ct))
        Next
        Create_PlayByPlay(False, 1, PlayIndex, 1, TempBPStr, "")
        ScoreComm = CType(BackupScoreComm.Clone, String(,))
    End Sub

    Private Sub Hit2B_Click(sender As Object, e As EventArgs) Handles Hit2BA.Click
        LongHits(26)
    End Sub

    Private Sub Hit3B_Click(sender As Object, e As EventArgs) Handles Hit3BA.Click
        LongHits(25)
    End Sub

    Private Sub HormRun_Click(sender As Object, e As EventArgs) Handles HomeRunA.Click
        LongHits(24)
    End Sub

    Private Sub LongHits(ByVal Code As Integer)
        ' Code is the batter column of the hit: 24 本塁打, 25 三塁打, 26 二塁打. Code - 23 is the hit kind
        ' of hitDir (1 本塁打, 2 三塁打, 3 二塁打), so the record code is 14 + kind as in Put_HitDirection.
        Exit_OrderMode()
        Dim PlayID As Integer = AdvancedCheck(False, 0, "")
        Dim LastPoint As String = PointL(InningTB, InningCt \ 2).Text
        Dim BIndex As Integer = Integer.Parse(Runner(InningTB, 0).Text)
        If OutCheck(4, "", True) = False Then Exit Sub

        Dim hKind As Integer = Code - 23
        Dim HitName(,) As String = {{"本塁打", "三塁打", "二塁打"}, {"homered", "tripled", "doubled"}}
        ' Same packing as the single, with the hit kind in the low byte: a triple (hKind 2) at
        ' PlayIndex 4 and PlayID 3 gives 328448 Or 2 = 328450.
        hitDir = CInt((CLng((PlayIndex + 1) * 65536) Or (PlayID * 256) Or hKind))
        PbPArray = New String(,) { _
            {PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0) & " *" & HitName(0, hKind - 1) & " (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"}, _
            {PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 4) & " " & HitName(1, hKind - 1) & " to * (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"}}
        ' The extra-base hit is counted for the batter, and a home run also for the pitcher (column 15,
        ' 本塁打; the pitcher's columns 20 and 21 hold wins and losses), and listed on the 速報 sheet
        ' (Record4_Add kind 2 本, 3 三, 4 二). BoB(13) then counts the hit and puts the batter on first
        ' like a single.
        intCountUp(InningTB, PlayerIndex(InningTB, BIndex, 1), Code, 1, False)
        If 24 = Code Then intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), 15, 1, False)
        Record4_Add(InningTB, (hKind + 1).ToString, PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 2), PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0))
        BoB(13, False)
        ' The batter runner goes on base by base (2, 3 or 4 bases in all), pushing the runners
        ' ahead of him as BoB does; a runner pushed past third scores.
        For Base As Integer = 1 To 4 - hKind
            Dim iLoop As Integer
            For iLoop = Base + 1 To 3
                If "" = Runner(InningTB, iLoop).Text Then Exit For
            Next
            ' When second and third are both occupied, or Base is 3, the search ends with iLoop at
            ' 4. On a home run's third pass the inner search never runs, so RunnerGo(3) alone
            ' sends the batter home.
            For jLoop As Integer = iLoop - 1 To Base Step -1
                RunnerGo(jLoop, True)
            Next
        Next

        Dim StrLast As String = PointL(InningTB, InningCt \ 2).Text
        If LastPoint <> StrLast Then
            Dim DSP As Integer = Integer.Parse(StrLast) - Integer.Parse(LastPoint)
            intCountUp(InningTB, PlayerIndex(InningTB, BIndex, 1), 15, DSP, False)
            InningRecUp(InningCt, 15, 0, DSP)
        End If

        ' After an extra-base hit the batter has left first, and a home run clears the bases, so
        ' unlike the single both buttons also need RunnerCheck.
        SFlyA.CtmEnabled = RunnerCheck() AndAlso 2 <> OutLabel.Text.Length
        BuntA.CtmEnabled = RunnerCheck() AndAlso 2 <> OutLabel.Text.Length

        PutRealPlay(PlayerIndex(InningTB, BIndex, 1), HitName(0, hKind - 1), 0, (LastPoint <> StrLast))
        CurFlag = 1
        PlayIndex += 1
        AdvancedCheck(True, PlayIndex, "")

        Dim TempStr() As String = New String() {}
        ' Record codes 15, 16 and 17 (14 + hKind) stand for home run, triple and double.
        XUndone(0, PlayIndex, HitName(0, hKind - 1), 14 + hKind, PlayID * 1024, TempStr, True)
        Dim BackupScoreComm(,) As String = CType(ScoreComm.Clone, String(,))
        For ct As Integer = PbPArray.GetLowerBound(1) To PbPArray.GetUpperBound(1)
            Create_PlayByPlay(True, 1, PlayIndex, 1, PbPArray(0, ct), "")
        Next
        Dim TempBPStr As String = PbPArray(1, 0)
        For ct As Integer = PbPArray.GetLowerBound(1) + 1 To PbPArray.GetUpperBound(1)
            TempBPStr &= ("," & PbPArray(1, ct))
        Next
        Create_PlayByPlay(False, 1, PlayIndex, 1, TempBPStr, "")
        ScoreComm = CType(BackupScoreComm.Clone, String(,))
    End Sub

    ''' <summary>
    ''' The label holds one character per strike. Data without the R2024 flag only offers the
    ''' left-click strike. With the flag, under two strikes both the left strike and the right
    ''' penalty strike are listed, and at two or more only the penalty strike.
    ''' </summary>
    Private Sub StrikeLabel_TextChanged(sender As Object, e As EventArgs)
        If (DataVer And R2024) = 0 Then
            ToolTip1.SetToolTip(StrikeButtonA, "左：ストライク")
        ElseIf 2 > StrikeLabel.Text.Length Then
            ToolTip1.SetToolTip(StrikeButtonA, "左：ストライク" & Chr(13) & Chr(10) & "右：ペナルティストライク")
        Else
            ToolTip1.SetToolTip(StrikeButtonA, "右：ペナルティストライク")
        End If

        WPcheck1()
    End Sub

    Private Sub OutLabel_TextChanged(sender As Object, e As EventArgs)
        WPcheck1()
        ' Bunt and sacrifice fly are offered only with fewer than two outs and at least one runner
        ' on base.
        BuntA.CtmEnabled = OutLabel.Text.Length < 2 AndAlso RunnerCheck()
        SFlyA.CtmEnabled = OutLabel.Text.Length < 2 AndAlso RunnerCheck()
    End Sub

    ''' <summary>
    ''' Index is the base the runner stands on (1 to 3) and picks the base stolen: 1 second, 2
    ''' third, 3 home. The runner advances, column 21 is raised for him and for the inning, and both
    ''' lines come back joined by "|"; e.g. Index 2 gives "&lt;name&gt; 三塁盗塁|&lt;name&gt; stole
    ''' third".
    ''' </summary>
    Private Function Steal(Index As Integer) As String
        Dim StealArrangement As String(,) = New String(,) {{"", "二塁", "三塁", "本塁"}, {"", "second", "third", "home"}}

        Dim BIndex As Integer = Integer.Parse(Runner(InningTB, Index).Text)
        Dim StrC As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0) & " " & StealArrangement(0, Index) & "盗塁"
        Dim StrE As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 4) & " stole " & StealArrangement(1, Index)

        RunnerGo(Index, False)
        intCountUp(InningTB, PlayerIndex(InningTB, BIndex, 1), 21, 1, False)
        InningRecUp(InningCt, 21, 0, 1)

        Return (StrC & "|" & StrE)
    End Function

    Private Sub Go0_MouseDown(sender As Object, e As MouseEventArgs) Handles Go0A.MouseDown
        ' The kinds match the undo labels in Go0_Exec: 0 a runner swapped with the batter on a
        ' fielder's choice, 1 reached on an error, 2 fielder's choice with the batter reaching.
        Dim clickFlag As Integer = 0 '0:Clear 1:Error 2:Select
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left
                ' AndAlso binds tighter than OrElse, so this reads as (ClickMode 1 with Shift) or
                ' (ClickMode 2 with ButtonCode 1). Ctrl or ButtonCode 2 picks the error in the
                ' same way, and a plain left click stays 0.
                If (1 = ClickMode) AndAlso My.Computer.Keyboard.ShiftKeyDown OrElse (2 = ClickMode) AndAlso (1 = ButtonCode) Then
                    clickFlag = 2
                ElseIf ((1 = ClickMode) AndAlso My.Computer.Keyboard.CtrlKeyDown) OrElse ((2 = ClickMode) AndAlso (2 = ButtonCode)) Then
                    clickFlag = 1
                End If
            Case System.Windows.Forms.MouseButtons.Middle
                clickFlag = 1
            Case System.Windows.Forms.MouseButtons.Right
                clickFlag = 2
            Case Else
                Return
        End Select

        ' Error and fielder's-choice clicks are ignored while OutLabel is hidden; a plain click is
        ' instead checked for its own required input below.
        If (0 <> clickFlag) AndAlso (Not OutLabel.Visible) Then Return
        If clickFlag = 0 Then
            ' Kind 0 needs a runner out already entered, meaning ChangeCode is set or a fielder is
            ' in fcPos; kind 1 needs errPos1.
            If (0 = ChangeCode) AndAlso ("" = fcPos) Then
                MessageBox.Show(Me, "走者アウトの入力がありません。", "野手選択", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        ElseIf clickFlag = 1 Then
            If "" = errPos1 Then
                MessageBox.Show(Me, "失策の入力がありません。", " 失策出塁", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

        ElseIf clickFlag = 2 Then
            If Not RunnerCheck() Then
                MessageBox.Show(Me, "無走者です。", "野手選択", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Kind 2 needs a runner on base and discards any pending runner-out input before the
            ' play is made.
            ChangeCode = 0
            fcPos = ""
        End If
        Go0_Exec(clickFlag, False)
    End Sub

    ''' <summary>
    ''' bxFlag carries the click kind in bits 0 to 2 and, in bit 3 (value 8), the RBI answer; when
    ''' Mode is True that bit takes the place of the dialog.
    ''' </summary>
    Private Sub Go0_Exec(ByVal bxFlag As Integer, Mode As Boolean)
        Dim clickFlag As Integer = bxFlag And 7
        Dim ChangeFlag As Integer = bxFlag And 8
        Exit_OrderMode()
        Dim BIndex As Integer = Integer.Parse(Batter(InningTB).Text)
        Dim ParId As Integer = AdvancedCheck(False, 0, "") * 1024
        Dim StrC As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0) & " "
        Dim StrE As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 4) & " "
        Dim StrLast As String = PointL(InningTB, InningCt \ 2).Text
        If (0 = clickFlag) Or (2 = clickFlag) Then
            StrC &= ("野手選択出塁 (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ") ")
            StrE &= ("reached on a fielder's choice (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ") ")
            ' Kind 0 credits the fielder in fcPos with a grounder (fcPos & ゴロ); kind 2 is entered
            ' as 野選.
            PutRealPlay(PlayerIndex(InningTB, BIndex, 1), If(0 = clickFlag, fcPos & "ゴロ", "野選"), 0, False)
        Else
            StrC &= ("失策出塁 (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ") ")
            StrE &= ("reached on an error (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ") ")
            PutRealPlay(PlayerIndex(InningTB, BIndex, 1), ErrPos & "失", 0, False)
            ' The error fielder is cleared once written so the next play starts without it.
            ErrPos = ""
        End If
        BoB(0, False)

        Dim DSP As Integer = Integer.Parse(PointL(InningTB, InningCt \ 2).Text) - Integer.Parse(StrLast)
        If 0 < DSP Then
            ' Runs on a fielder's choice always count as RBI. On an error they never do with two
            ' outs; otherwise the scorer is asked (default No), or in Mode bit 8 decides.
            ' ChangeFlag ends as 8 only when runs were credited, and with no runs it keeps the
            ' incoming bit.
            If (1 = clickFlag) AndAlso (2 <= OutLabel.Text.Length OrElse Not (If(Mode, 8 = ChangeFlag, _
                                                                           System.Windows.Forms.DialogResult.Yes = MessageBox.Show(Me, "打点ですか？", "得点状況", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)))) Then
                ChangeFlag = 0
            Else
                intCountUp(InningTB, PlayerIndex(InningTB, BIndex, 1), 15, DSP, False)
                InningRecUp(InningCt, 15, 0, DSP)
                ChangeFlag = 8
                PutRealPlay(PlayerIndex(InningTB, BIndex, 1), "", 1, True)
            End If
        End If

        ' Go0A is turned off when the play has made the next-inning button active.
        If INextA.Enabled Then Go0A.CtmEnabled = False
        PlayIndex += 1

        Dim TempStr() As String = New String() {}
        ' The parameter joins the play id with the kind and the RBI bit in the bxFlag layout: play
        ' id 3 and an error with RBI give 3072 Or 1 Or 8 = 3081, and 3081 And 7 = 1, 3081 And 8 =
        ' 8.
        XUndone(0, PlayIndex, If(0 = clickFlag, "野手選択（走者と入替り）", If(1 = clickFlag, "失策出塁", "野手選択（出塁）")), 10, _
                ParId Or clickFlag Or ChangeFlag, TempStr, True)
        ' Here the play text goes to AdvancedCheck as one "Japanese|English" string rather than
        ' through Create_PlayByPlay.
        AdvancedCheck(True, PlayIndex, StrC & "|" & StrE)
    End Sub

    Private Sub Out0_MouseClick(sender As Object, e As MouseEventArgs) Handles Out0A.MouseClick
        Dim GroundFly As Integer = 0

        ' The click height picks the kind: top 40% fly (1), bottom 40% ground (3), the middle
        ' liner (2). With a 50-pixel button, Y below 20 is a fly and Y above 30 a grounder.
        If e.Y < (Out0A.Size.Height * 40 \ 100) Then
            GroundFly = 1
        ElseIf e.Y > (Out0A.Size.Height * 60 \ 100) Then
            GroundFly = 3
        Else
            GroundFly = 2
        End If

        Out0_Exec(GroundFly)
    End Sub

    ''' <summary>
    ''' GFflag 0, the default, writes a plain out and derives the scorebook result from which
    ''' fielders were credited.
    ''' </summary>
    Private Sub Out0_Exec(Optional GFflag As Integer = 0)
        Exit_OrderMode()
        Dim BatterID As Integer = Get_BPLocation() * 1024
        Dim BIndex As Integer = Integer.Parse(Runner(InningTB, 0).Text)
        Dim StrC(3) As String
        StrC(0) = " アウト ("
        StrC(1) = " フライアウト ("
        StrC(2) = " ライナーアウト ("
        StrC(3) = " ゴロアウト ("
        Dim StrE(3) As String
        StrE(0) = " out ("
        StrE(1) = " flied out ("
        StrE(2) = " lined out ("
        StrE(3) = " grounded out ("
        Dim StrCult As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 0) & StrC(GFflag) & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"
        Dim StrEng As String = PName(InningTB)(UNCombo(InningTB, BIndex - 1).SelectedIndex, 4) & StrE(GFflag) & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(BCountLabel.Text = "0", "", "/" & BSF_CountUp(32, "").Split(CType(",", Char()))(1)) & ")"
        Dim StrAPC As String = get_APplayer(True)
        Dim StrAPE As String = get_APplayer(False)
        ' The fielder digits are read from SubForm before OutCheck runs and kept as
        ' "assists>putouts" for the undo entry's label and data.
        Dim SubFlag As String() = New String() {SubForm.RichTextBox1.Text & ">" & SubForm.RichTextBox2.Text}
        If OutCheck(0, "", True) = False Then Exit Sub

        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False
        TableLayoutPanel4.Enabled = False
        At_Bats(True, 0, 0, 0, 0)

        Dim WorkStr As String() = New String() {"", ""}
        ' The character after 刺殺: is the first putout fielder and the one after 補殺: the first
        ' assisting fielder; e.g. "補殺:遊 刺殺:一" gives 遊 and 一, and a grounder becomes 遊ゴロ.
        WorkStr(1) = StrAPC.Substring(StrAPC.IndexOf("刺殺:") + 3, 1)
        If 0 <= StrAPC.IndexOf("補殺") Then WorkStr(0) = StrAPC.Substring(StrAPC.IndexOf("補殺:") + 3, 1)
        Dim StrPostL As String = ""
        Select Case GFflag
            Case 1
                StrPostL = WorkStr(1) & "飛"
            Case 2
                StrPostL = WorkStr(1) & "直"
            Case 3
                StrPostL = If("" <> WorkStr(0), WorkStr(0), WorkStr(1)) & "ゴロ"
            Case Else
                ' With no hit type chosen, an assist means a grounder to the first assisting
                ' fielder; otherwise the out is a fly to the putout fielder.
                StrPostL = If("" <> WorkStr(0), WorkStr(0) & "ゴロ", WorkStr(1) & "飛")
        End Select
        PutRealPlay(PlayerIndex(InningTB, BIndex, 1), StrPostL, 0, False)
        PlayIndex += 1

        ' Record code 6 keeps the batter location times 1024 with the hit type in the low bits.
        XUndone(0, PlayIndex, "アウト(" & SubFlag(0) & ")", 6, BatterID Or GFflag, SubFlag, True)
        Create_PlayByPlay(True, 1, PlayIndex, 1, StrCult, "")
        Create_PlayByPlay(True, 5, PlayIndex, 2, StrAPC, "")
        Create_PlayByPlay(False, 1, PlayIndex, 1, StrEng, "")
        Create_PlayByPlay(False, 5, PlayIndex, 2, StrAPE, "")
    End Sub

    ''' <summary>
    ''' Each digit in RichTextBox1 (assists) and RichTextBox2 (putouts) indexes HashTable row 0 for
    ''' Japanese or row 1 for English, and digit 0 maps to an empty name. Assists are joined with
    ''' "/", putouts run together, and a space or comma separates the two parts. E.g. assists "64"
    ''' and putout "3" give "補殺:遊/二 刺殺:一" or "assist by SS/2B,putout by 1B". With PosCode only that
    ''' one position is returned.
    ''' </summary>
    Private Function get_APplayer(ByVal Cult As Boolean, Optional PosCode As String = "") As String
        Dim HashTable As String(,) = New String(,) {{"", "投", "捕", "一", "二", "三", "遊", "左", "中", "右"}, {"", "P", "C", "1B", "2B", "3B", "SS", "LF", "CF", "RF"}}
        Dim StrTemp As String = ""
        Dim RowTemp As Integer = If(Cult, 0, 1)
        If "" = PosCode Then
            For i As Integer = 0 To SubForm.RichTextBox1.Text.Length - 1
                StrTemp &= (HashTable(RowTemp, Integer.Parse(SubForm.RichTextBox1.Text.Substring(i, 1))) & "/")
            Next
            If "" <> StrTemp Then StrTemp = (If(Cult, "補殺:", "assist by ") & StrTemp.Substring(0, StrTemp.Length - 1))
            If "" = SubForm.RichTextBox2.Text Then
                Return (StrTemp)
            Else
                If "" <> StrTemp Then StrTemp = (StrTemp & If(Cult, " ", ","))
                StrTemp = (StrTemp & If(Cult, "刺殺:", "putout by "))
                For i As Integer = 0 To SubForm.RichTextBox2.Text.Length - 1
                    StrTemp &= HashTable(RowTemp, Integer.Parse(SubForm.RichTextBox2.Text.Substring(i, 1)))
                Next
                Return (StrTemp)
            End If
        Else
            Return (HashTable(RowTemp, Integer.Parse(PosCode)))
        End If
    End Function

    Private Sub iNext_Click(sender As Object, e As EventArgs) Handles INextA.Click
        iNext_Exec(False)
    End Sub

    ''' <summary>
    ''' Starts the next half-inning: play buttons come back, and InningStart(True) returns its
    ''' messages with row 0 Japanese and row 1 English. The lineup of side InningTB Xor 1 is then
    ''' checked for pinch-runners (R) and pinch-hitters (H), and the scorer is asked to set their
    ''' fielding positions.
    ''' </summary>
    Private Sub iNext_Exec(ByVal Mode As Boolean)

        Exit_OrderMode()
        Dim ParId As Integer = AdvancedCheck(False, 0, "") * 1024

        iNextEchange(False)
        TakeDeff(False)

        Dim Str As String(,) = InningStart(True)
        Dim HrMsg As String = "がありました。" & Environment.NewLine & "守備位置を決めてください。"
        ' The scan runs downward and skips the last column, so focus ends on the lowest flagged
        ' entry; under Option Compare Text, "r" and "h" match too. Replace drops an earlier tag of
        ' the same kind before prepending, so each tag appears at most once. Finding H and then R
        ' gives "・代走・代打がありました。…", and Substring(1) removes the leading "・".
        For rpm As Integer = PositionT.GetUpperBound(1) - 1 To PositionT.GetLowerBound(1) Step -1
            If "R" = PositionT(InningTB Xor 1, rpm).Text Then
                H_RFlag = True
                PositionT(InningTB Xor 1, rpm).BackColor = Color.Red
                PositionT(InningTB Xor 1, rpm).Focus()
                HrMsg = "・代走" & HrMsg.Replace("・代走", "")
            ElseIf "H" = PositionT(InningTB Xor 1, rpm).Text Then
                H_RFlag = True
                PositionT(InningTB Xor 1, rpm).BackColor = Color.Red
                PositionT(InningTB Xor 1, rpm).Focus()
                HrMsg = "・代打" & HrMsg.Replace("・代打", "")
            End If
        Next
        ' The warning appears only in interactive use; in Mode the red cells and H_RFlag remain as
        ' the only signal.
        If H_RFlag AndAlso (Not Mode) Then
            MessageBox.Show(Me, HrMsg.Substring(1, HrMsg.Length - 1), "選手・守備交代", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        PlayIndex += 1
        Dim TempStr() As String = New String() {}
        ' Record code 26 marks the inning change. Each language gets a type 0 entry followed by
        ' InningStart's messages, and the Length check skips the messages when the array is empty.
        XUndone(0, PlayIndex, "次のイニング", 26, ParId, TempStr, True)
        Create_PlayByPlay(True, 1, PlayIndex, 0, "", "")
        If 0 < Str.Length Then
            For k As Integer = 0 To Str.GetUpperBound(1)
                Create_PlayByPlay(True, 1, PlayIndex, 1, Str(0, k), "")
            Next
        End If
        Create_PlayByPlay(False, 1, PlayIndex, 0, "", "")
        If 0 < Str.Length Then
            For k As Integer = 0 To Str.GetUpperBound(1)
                Create_PlayByPlay(False, 1, PlayIndex, 1, Str(1, k), "")
            Next
        End If
    End Sub

    ''' <summary>
    ''' eMode True is the between-innings state: only the next-inning button works, and the play,
    ''' count and runner buttons are off. eMode False turns the play buttons back on; IPButtonA is
    ''' then always on for data without R2024, and otherwise only with runners on base.
    ''' </summary>
    Private Sub iNextEchange(ByVal eMode As Boolean)
        INextA.CtmEnabled = eMode
        TableLayoutPanel1.Enabled = Not eMode
        TableLayoutPanel2.Enabled = Not eMode
        TableLayoutPanel3.Enabled = Not eMode
        TableLayoutPanel14.Enabled = Not eMode
        TableLayoutPanel15.Enabled = Not eMode
        Out0A.CtmEnabled = Not eMode
        Hit2BA.CtmEnabled = Not eMode
        Hit3BA.CtmEnabled = Not eMode
        HomeRunA.CtmEnabled = Not eMode
        FoulButtonA.CtmEnabled = Not eMode
        If eMode Then
            IPButtonA.CtmEnabled = False
            bNextEchange(False)
            TRButtonA1.CtmEnabled = False
            TRButtonA2.CtmEnabled = False
            BallButtonA.CtmEnabled = False
            StrikeButtonA.CtmEnabled = False
        Else
            If 0 = (DataVer And R2024) Then
                IPButtonA.CtmEnabled = True
            Else
                IPButtonA.CtmEnabled = RunnerCheck()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances to the next batter and saves record code 25. Batter(InningTB) is read after
    ''' NextBatter, and TopOrder is its zero-based slot, which leads through OldPosition row 1 and
    ''' UN_Index to the names written in the type 6 entries.
    ''' </summary>
    Private Sub bNext_Click(sender As Object, e As EventArgs) Handles BNextA.Click
        Exit_OrderMode()
        Dim ParId As Integer = AdvancedCheck(False, 0, "") * 1024
        NextBatter()
        bNextEchange(False)

        PlayIndex += 1
        Dim TempStr() As String = New String() {}
        XUndone(0, PlayIndex, "次の打者", 25, ParId, TempStr, True)

        Dim TopOrder As Integer = Integer.Parse(Batter(InningTB).Text) - 1
        Create_PlayByPlay(True, 6, PlayIndex, 1, PName(InningTB)(CInt(UN_Index(OldPosition(InningTB)(1, TopOrder), InningTB)), 0), "")
        Create_PlayByPlay(False, 6, PlayIndex, 1, PName(InningTB)(CInt(UN_Index(OldPosition(InningTB)(1, TopOrder), InningTB)), 4), "")

        DummyButton(InningTB).Focus()
    End Sub

    ''' <summary>
    ''' Rounds to the nearest minute by adding 30 seconds and dropping the seconds and fractions:
    ''' 18:42:29 gives 18:42, and 18:42:30 gives 18:43.
    ''' </summary>
    Private Function Round_Time(ByVal orgTime As DateTime) As DateTime
        orgTime = orgTime.AddSeconds(30)
        Return New DateTime(orgTime.Year, orgTime.Month, orgTime.Day, orgTime.Hour, orgTime.Minute, 0)
    End Function

    Private Sub GameEnd_Click(sender As Object, e As EventArgs) Handles GameEnd.Click
        GameEnd_Exec(False)
    End Sub

    ''' <summary>
    ''' EndMode True skips the confirmation, as does any ExeMode other than 0. OutCheck(16) chooses
    ''' between the plain question and a warning that an out is still being entered (default
    ''' Cancel). On Cancel, SubForm's panel gets back its saved Enabled state and nothing else
    ''' changes.
    ''' </summary>
    Private Sub GameEnd_Exec(EndMode As Boolean)
        Dim TRstatus As Boolean = SubForm.TableLayoutPanel1.Enabled
        SubForm.TableLayoutPanel1.Enabled = False
        If OutCheck(16, "", True) Then

            If (0 = ExeMode AndAlso (Not EndMode) AndAlso System.Windows.Forms.DialogResult.Cancel = MessageBox.Show(Me, "試合終了です" & Environment.NewLine & _
                "よろしいですね？", "SlingShot", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)) Then

                SubForm.TableLayoutPanel1.Enabled = TRstatus
                Return

            End If

        Else
            If (0 = ExeMode AndAlso (Not EndMode) AndAlso System.Windows.Forms.DialogResult.Cancel = MessageBox.Show(Me, "アウト処理の途中です" & Environment.NewLine & _
                "試合終了でよろしいですね？", "SlingShot", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)) Then

                SubForm.TableLayoutPanel1.Enabled = TRstatus

                Return
            End If
        End If

        ' Change(-1, -1) stops further timer callbacks once the game is over.
        mTimer.Change(-1, -1)
        TakeDeff(False)
        Dim ParId As Integer = Get_BPLocation() * 1024

        ' If the half-inning had just ended with side 0 batting, X goes into row 1 at column
        ' (InningCt + 1) \ 2; otherwise X is appended to the current cell, after any runs.
        If INextA.Enabled Then
            If 0 = InningTB Then PointL(1, (InningCt + 1) \ 2).Text = "X"
        Else
            PointL(InningTB, InningCt \ 2).Text &= "X"
        End If

        LoB()
        PointL(InningTB, InningCt \ 2).BackColor = SystemColors.Control

        For kt As Integer = 0 To OrderLabel.GetUpperBound(0)
            For kt2 As Integer = 0 To OrderLabel.GetUpperBound(1)
                OrderLabel(kt, kt2).BackColor = SystemColors.Control
            Next
        Next
        OutLabel.Text = ""
        BSCountClear()

        OutLabel.Visible = False
        StrikeLabel.Visible = False
        BallLabel.Visible = False
        LeftHand(0).Visible = False
        LeftHand(1).Visible = False
        PictBatter(0).Visible = False
        PictBatter(1).Visible = False

        Label1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label8.Visible = False
        Label9.Visible = False

        Label29.TextAlign = ContentAlignment.MiddleCenter
        Label30.TextAlign = ContentAlignment.MiddleCenter

        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False
        TableLayoutPanel4.Enabled = False
        TableLayoutPanel12.Enabled = False
        TableLayoutPanel14.Enabled = False
        TableLayoutPanel15.Enabled = False

        TRButtonA1.CtmEnabled = False

        GameStop.Enabled = False

        GameEnd.Enabled = False
        If 3 <> ExeMode Then GameInfo.Label28.Text = Format(StartTime, "H:mm")
        ' The end time is rounded to the minute. Label30 shows Interval0, and Label31 shows the
        ' span from StartTime to the end less Interval0; ExeMode 3 leaves GameInfo untouched.
        Dim EndTime As DateTime = Round_Time(Now)
        If 3 <> ExeMode Then GameInfo.Label29.Text = Format(EndTime, "H:mm")

        Dim Interval1 As TimeSpan = EndTime.Subtract(StartTime)
        If 3 <> ExeMode Then
            GameInfo.Label30.Text = Interval0.ToString("h\:mm")
            GameInfo.Label31.Text = Interval1.Subtract(Interval0).ToString("h\:mm")
        End If

        ' Live reports are made only when a print, spreadsheet or PDF output and at least one
        ' language are chosen.
        If MnuPrintOut0.Checked OrElse MnuExcel0.Checked OrElse MnuPDF0.Checked Then
            If MenuJapaneseL.Checked OrElse MenuEnglishL.Checked Then
                Dim PointCt As Integer = 0
                Create_LiveReports(1, PointCt)
            End If
        End If

        Me.Cursor = Cursors.Default

        PlayIndex += 1
        Dim TempStr() As String = New String() {}
        ' Code 99 marks the game end, and the closing line carries the clock time only when
        ' ExeMode is 0.
        XUndone(0, PlayIndex, "試合終了", 99, ParId, TempStr, True)

        Dim strINGs As String = "試合終了"
        Dim strINGe As String = "The end of the game"
        If 0 = ExeMode Then
            strINGs &= (" (" & Format(Now, "H時mm分") & ")")
            strINGe = Now.ToShortTimeString & " " & strINGe
        End If
        InningDataWrite(PlayIndex, False)

        Create_PlayByPlay(True, 1, PlayIndex, 1, strINGs, "")
        Create_PlayByPlay(False, 1, PlayIndex, 1, strINGe, "")

        Create_PlayByPlay(False, 3, 0, 0, "", "")

        ' The game book is closed and reopened from GameData<GameNo>.xls under a name holding the
        ' game and the play number padded to three digits; e.g. game 5 at play 87 gives LogFile &
        ' "5_087.xls" under LogPath.
        XlsCrt.CloseBookEx(True, BookID(0))
        Dim UPPath As String = Path.Combine(LogPath, LogFile & GameNo.ToString() & "_" & PlayIndex.ToString.PadLeft(3, CType("0", Char)) & ".xls")
        XlsCrt.OpenBookEx(Path.Combine(LogPath, "GameData" & GameNo.ToString() & ".xls"), UPPath, BookID(0))
        ExcelToList(0)

        ' Upload is offered only when FTPForm has documents and the menu option is on. On Yes the
        ' forms are hidden and WaitFlag is set instead of calling GameEnd_Exec2, which otherwise
        ' runs at once.
        If 0 < FTPForm.FTPdocuments AndAlso MenuFTP.Checked AndAlso System.Windows.Forms.DialogResult.Yes = MessageBox.Show(Me, "ホームページを更新しますか？", "試合データ転送", _
                                                                                                  MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) Then

            WaitFlag = True
            If MnuRecordDisp.Checked Then SubForm.Hide()
            Me.Hide()
        Else
            GameEnd_Exec2()
        End If

    End Sub

    ''' <summary>
    ''' Writes the inning data once with True and once with False, then ReDim without Preserve
    ''' replaces InnData with four empty elements.
    ''' </summary>
    Private Sub InningDataWrite(ByVal Index As Integer, ByVal Flag As Boolean)
        InningDataWrite(Index, Flag, True)
        InningDataWrite(Index, Flag, False)
        ReDim InnData(3)
    End Sub
End Class
