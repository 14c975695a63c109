Imports SlingShot

''' <summary>
''' The scoring jobs of the main form in a new game (game 1 of the sample, 青空クラブ batting
''' first), each through its keys or buttons: the play goes to the click log (ClickLog.xls) and a
''' snapshot book (SSLog1_nnn.xls), its play-by-play line to PlayByPlay.xls, counts, runners and
''' the line score show on the form, and undo (Ctrl+,) brings back the state before it.
''' </summary>
Public Class ScoringTests
    Implements IDisposable

    ''' <summary>
    ''' A new game (game 1, 青空クラブ batting first) is built for every test, since xUnit makes a new
    ''' instance of the class for each test and this initializer runs with it.
    ''' </summary>
    Private f As SlingShotMain = GameStart.NewGame()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after every test, so no game outlives its test. TieBreakPutsARunnerOnSecond ends
        ' the first game itself before replacing f, so this call closes only the second.
        GameStart.EndGame()
    End Sub

    Private Shared Sub Undo()
        ' Each call takes back the last logged step, so two calls in a row take back two steps.
        GameStart.Press(Windows.Forms.Keys.Control Or Windows.Forms.Keys.Oemcomma)
    End Sub

    ' The click log's scenes after 試合開始.
    Private Shared Function Logged() As String()
        Return GameStart.BookRows(3, 0).Skip(1).ToArray()
    End Function

    ' The play-by-play text (Japanese or English sheet), all columns of the play rows.
    Private Shared Function PlayByPlay(Optional english As Boolean = False) As String
        Dim sheet As String = If(english, "PlayByPlayE", "PlayByPlayJ")
        ' The three columns are read one after another, not row by row, and then joined with "|".
        ' Tests can therefore only look for text with Contains and cannot rely on its position.
        Return String.Join("|", {0, 1, 2}.SelectMany(Function(c) GameStart.BookRows(2, sheet, c)))
    End Function

    Private Shared Function Snapshot(n As Integer) As Boolean
        ' n is padded to three digits: n = 4 gives SSLog1_004.xls, which
        ' BallStrikeFoulAreCountedLoggedAndUndone expects after four logged pitches.
        Return File.Exists(Path.Combine(GameStart.LogPath, "SSLog1_" & n.ToString("000") & ".xls"))
    End Function

    Private Function Runners() As String
        ' Gives first, second and third base in that order, each as the batting-order number of
        ' its runner or empty. For example, "2,1," means batter 2 is on first and batter 1 is on
        ' second.
        Return f.Runner01.Text & "," & f.Runner02.Text & "," & f.Runner03.Text
    End Function

    ' A fly, liner or grounder out: the button's upper, middle or lower part.
    Private Sub OutBy(y As Integer)
        ' y is counted in sixths of the height, so 1, 3 and 5 hit the middle of the upper, middle
        ' and lower thirds. With a height of 60, OutBy(3) clicks at 3 * 60 \ 6 = 30.
        GameStart.Mouse(f.Out0A, MouseButtons.Left, y * f.Out0A.Height \ 6, "OnMouseClick")
    End Sub

    <Fact>
    Public Sub BallStrikeFoulAreCountedLoggedAndUndone()
        GameStart.Mouse(f.BallButtonA)
        ' The second foul comes with two strikes already counted, so the strikes stay at 2 while
        ' the pitch count still reaches 4.
        GameStart.Press(Windows.Forms.Keys.S, Windows.Forms.Keys.F, Windows.Forms.Keys.F)
        Assert.Equal(1, f.BallLabel.Text.Length)
        Assert.Equal(2, f.StrikeLabel.Text.Length)
        Assert.Equal("4", f.BCountLabel.Text)
        Assert.Equal({"ボール", "ストライク", "ファウルボール", "ファウルボール"}, Logged())
        Assert.True(Snapshot(4))

        Undo()
        ' The two undos remove both fouls and leave one strike. Label80 then shows the last step
        ' that was undone.
        Undo()
        Assert.Equal(1, f.StrikeLabel.Text.Length)
        Assert.Equal("ファウルボール", SlingShot.My.MyProject.Forms.SubForm.Label80.Text)
    End Sub

    ' S, F and L as Mono's message loop hands them on: KeyDown, then the character to the focused
    ' control, where mnemonics are looked up. After a fielding change 守備交代 (&S) stays enabled;
    ' a plain S clicks it no more than F or L opens a menu.
    <Fact>
    Public Sub PlainLettersReachNoMnemonic()
        f.pComboBox10.Text = "9"
        f.pComboBox15.Text = "8"
        f.P_ChangeA.PerformClick()
        For Each key As Windows.Forms.Keys In {Windows.Forms.Keys.S, Windows.Forms.Keys.F, Windows.Forms.Keys.L}
            GameStart.Press(key)
            Dim focused As Control = If(f.ActiveControl, f)
            ' &H102 is WM_CHAR, sent with the lower-case letter after Press has given the KeyDown.
            ' If no control has focus, the form itself gets the message.
            focused.PreProcessControlMessage(Message.Create(focused.Handle, &H102, New IntPtr(AscW(LCase(key.ToString()))), IntPtr.Zero))
        Next
        ' L leaves nothing in the log. S and F are logged only as a strike and a foul, after the
        ' fielding change.
        Assert.Equal({"守備側交代", "ストライク", "ファウルボール"}, Logged())
        ' No top menu has its drop-down open, which shows that F and L did not act as menu
        ' mnemonics.
        Assert.False(f.MenuBar.Items.OfType(Of ToolStripMenuItem).Any(Function(m) m.DropDown.Visible))
    End Sub

    <Fact>
    Public Sub HitsMoveRunnersAndScore()
        GameStart.Press(Windows.Forms.Keys.F2, Windows.Forms.Keys.N)
        Assert.Equal("1,,", Runners())
        GameStart.Press(Windows.Forms.Keys.F3, Windows.Forms.Keys.N)
        ' The double puts batter 2 on second and moves batter 1 from first to third.
        Assert.Equal(",2,1", Runners())
        f.Hit3BA.PerformClick()
        GameStart.Press(Windows.Forms.Keys.N)
        Assert.Equal(",,3", Runners())
        ' The triple brings both runners home. Label33 is reset to 0 when the inning changes (see
        ' NextInningAfterThreeOuts).
        Assert.Equal("2", f.Label33.Text)
        GameStart.Press(Windows.Forms.Keys.F5)
        Assert.Equal(",,", Runners())
        Assert.Equal("4", f.Label33.Text)
        Assert.Equal("4", f.Label47.Text)
        Assert.Equal({"安打", "次の打者", "二塁打", "次の打者", "三塁打", "次の打者", "本塁打"}, Logged())
        ' The line names the 4th batter and the count (0-0) at the moment of the home run.
        Assert.Contains("高橋　花子 本塁打 (0-0)", PlayByPlay())
        Assert.Contains("homered", PlayByPlay(True))

        Undo()
        Assert.Equal(",,3", Runners())
        ' Undoing the home run takes both of its runs back off the total.
        Assert.Equal("2", f.Label47.Text)
    End Sub

    <Fact>
    Public Sub FlyLinerAndGroundOutsWithTheirFielders()
        ' Shift+digit names the fielder who makes the putout and a plain digit names one who
        ' assists. The result is logged as (>8), (>6) and (6>3).
        GameStart.Press(Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D8)
        OutBy(1)
        GameStart.Press(Windows.Forms.Keys.N, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D6)
        OutBy(3)
        GameStart.Press(Windows.Forms.Keys.N, Windows.Forms.Keys.D6, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D3)
        OutBy(5)
        Assert.Equal({"アウト(>8)", "次の打者", "アウト(>6)", "次の打者", "アウト(6>3)"}, Logged())
        Dim pbp As String = PlayByPlay(True)
        Assert.Contains("flied out", pbp)
        Assert.Contains("lined out", pbp)
        Assert.Contains("grounded out", pbp)
        ' The third out enables the next-inning button. Undoing that out leaves two outs and
        ' disables the button again.
        Assert.True(f.INextA.Enabled)

        Undo()
        Assert.Equal("●●", f.OutLabel.Text)
        Assert.False(f.INextA.Enabled)
    End Sub

    <Fact>
    Public Sub StealAndRunnerOut()
        GameStart.Press(Windows.Forms.Keys.F2, Windows.Forms.Keys.N, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.L)
        Assert.Equal(",1,", Runners())
        ' Shift+5 names the third baseman for the putout, and A puts out the runner on second, the
        ' one who just stole.
        GameStart.Press(Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D5, Windows.Forms.Keys.A)
        Assert.Equal(",,", Runners())
        Assert.Equal("●", f.OutLabel.Text)
        Assert.Equal({"安打", "次の打者", "一走盗塁", "二走アウト(>5)"}, Logged())

        Undo()
        Assert.Equal(",1,", Runners())
        Assert.Equal("", f.OutLabel.Text)
    End Sub

    <Fact>
    Public Sub ErrorAndFieldersChoice()
        ' Ctrl+6 is an error charged to the shortstop, and Ctrl+F10 lets the batter reach base on
        ' it.
        GameStart.Press(Windows.Forms.Keys.Control Or Windows.Forms.Keys.D6, Windows.Forms.Keys.Control Or Windows.Forms.Keys.F10)
        Assert.Equal("1,,", Runners())
        GameStart.Press(Windows.Forms.Keys.N, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.F10)
        Assert.Equal({"失策(>6E)", "失策出塁", "次の打者", "野手選択（出塁）"}, Logged())
        ' On the fielder's choice batter 2 reaches first and batter 1 is forced to second.
        Assert.Equal("2,1,", Runners())

        Undo()
        ' Only the fielder's choice is taken back. The 次の打者 step before it stays in place.
        Assert.Equal("1,,", Runners())
    End Sub

    <Fact>
    Public Sub SacrificeBuntAndFly()
        ' Pitcher to first baseman: an assist (digit), then the putout (Shift+digit).
        GameStart.Press(Windows.Forms.Keys.F2, Windows.Forms.Keys.N, Windows.Forms.Keys.D1, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D3, Windows.Forms.Keys.F6)
        Assert.Equal(",1,", Runners())
        Assert.Equal("●", f.OutLabel.Text)
        ' Shift+K is a steal by the runner on second.
        GameStart.Press(Windows.Forms.Keys.N, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.K)
        Assert.Equal(",,1", Runners())
        ' The sacrifice fly to the centre fielder scores the runner from third and makes the
        ' second out.
        GameStart.Press(Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D8, Windows.Forms.Keys.F7)
        Assert.Equal("1", f.Label47.Text)
        Assert.Equal("●●", f.OutLabel.Text)
        Assert.Equal({"安打", "次の打者", "犠牲バント(1>3)", "次の打者", "二走盗塁", "犠牲フライ(>8)"}, Logged())

        Undo()
        Assert.Equal("0", f.Label47.Text)
        Assert.Equal(",,1", Runners())
    End Sub

    <Fact>
    Public Sub WalkHitByPitchAndStrikeout()
        ' The walk is logged after only three balls, because F11 records it directly.
        GameStart.Press(Windows.Forms.Keys.B, Windows.Forms.Keys.B, Windows.Forms.Keys.B, Windows.Forms.Keys.F11, Windows.Forms.Keys.N)
        GameStart.Press(Windows.Forms.Keys.F8, Windows.Forms.Keys.N)
        ' The hit batter forces batter 1, who was walked, from first to second.
        Assert.Equal("2,1,", Runners())
        GameStart.Press(Windows.Forms.Keys.S, Windows.Forms.Keys.S, Windows.Forms.Keys.F9)
        Assert.Equal("●", f.OutLabel.Text)
        Assert.Equal({"ボール", "ボール", "ボール", "四球", "次の打者", "死球", "次の打者", "ストライク", "ストライク", "空振り三振"}, Logged())

        Undo()
        Assert.Equal("", f.OutLabel.Text)
        ' Undoing the strikeout leaves the two strikes that were counted before it.
        Assert.Equal(2, f.StrikeLabel.Text.Length)
    End Sub

    <Fact>
    Public Sub InterferenceIllegalPitchWildPitchPassedBall()
        GameStart.Press(Windows.Forms.Keys.F12, Windows.Forms.Keys.N)
        Assert.Equal("1,,", Runners())
        GameStart.Press(Windows.Forms.Keys.I)
        Assert.Equal(",1,", Runners())
        GameStart.Press(Windows.Forms.Keys.W, Windows.Forms.Keys.P)
        ' The illegal pitch, the wild pitch and the passed ball each add one ball for the new
        ' batter: 1 + 1 + 1 = 3.
        Assert.Equal(3, f.BallLabel.Text.Length)
        Assert.Equal({"打撃妨害", "次の打者", "不正投球", "暴投(ボール)", "捕逸(ボール)"}, Logged())

        Undo()
        Assert.Equal(2, f.BallLabel.Text.Length)
    End Sub

    <Fact>
    Public Sub TemporaryRunnerForTheCatcherWithTwoOut()
        For i As Integer = 1 To 2
            GameStart.Press(Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D8)
            OutBy(1)
            GameStart.Press(Windows.Forms.Keys.N)
        Next
        ' Two out and three singles load the bases, which enables the temporary-runner button.
        GameStart.Press(Windows.Forms.Keys.F2, Windows.Forms.Keys.N, Windows.Forms.Keys.F2, Windows.Forms.Keys.N, Windows.Forms.Keys.F2, Windows.Forms.Keys.N)
        Assert.True(f.TRButtonA1.Enabled)
        GameStart.Press(Windows.Forms.Keys.T)
        ' Only the first 10 characters are compared, because the log entry goes on past the word
        ' itself.
        Assert.Equal("テンポラリーランナー", Logged().Last().Substring(0, 10))

        Undo()
        ' After the undo, Label81 shows 次の打者, the step that came before T.
        Assert.Equal("次の打者", SlingShot.My.MyProject.Forms.SubForm.Label81.Text)
        Assert.True(f.TRButtonA1.Enabled)
    End Sub

    <Fact>
    Public Sub NextInningAfterThreeOuts()
        ThreeStrikeouts()
        Assert.Equal("次のイニング", Logged().Last())
        Assert.Equal("0", f.Label33.Text)
        Assert.Equal("", f.OutLabel.Text)
        Assert.Contains("1回裏", PlayByPlay())
        ' In the bottom half the hit goes to the second team's row of runner boxes.
        GameStart.Press(Windows.Forms.Keys.F2)
        Assert.Equal("1", f.Runner11.Text)

        Undo()
        ' The first undo removes the hit and the second removes the change of sides, so the
        ' next-inning button is enabled again.
        Undo()
        Assert.True(f.INextA.Enabled)
    End Sub

    <Fact>
    Public Sub PinchHitterAndFieldingChange()
        ' Bench number 20 is chosen for the first batting slot, and the position H makes that
        ' player a pinch hitter.
        f.ComboBox00.SelectedIndex = f.ComboBox00.FindStringExact("20")
        f.pComboBox00.Text = "H"
        f.PHButtonA.PerformClick()
        Assert.Equal("吉田　花子", f.Combo00.Text)
        f.pComboBox10.Text = "9"
        f.pComboBox15.Text = "8"
        f.P_ChangeA.PerformClick()
        Assert.Equal({"攻撃側交代", "守備側交代"}, Logged())
        Assert.Contains("吉田　花子", PlayByPlay())

        Undo()
        ' Only the fielding change is undone, so the centre fielder goes back to position 8.
        Assert.Equal("8", f.pComboBox10.Text)
    End Sub

    ' Three strikeouts, each put out by the catcher, and the change of sides.
    Private Shared Sub ThreeStrikeouts()
        For i As Integer = 1 To 3
            ' Shift+2 gives the putout to the catcher. The N after the third out is logged as
            ' 次のイニング, not 次の打者.
            GameStart.Press(Windows.Forms.Keys.S, Windows.Forms.Keys.S, Windows.Forms.Keys.Shift Or Windows.Forms.Keys.D2, Windows.Forms.Keys.F9, Windows.Forms.Keys.N)
        Next
    End Sub

    <Fact>
    Public Sub TieBreakPutsARunnerOnSecond()
        GameStart.EndGame()
        ' The tie-breaker setting of 2 is written into game 1 before the game is built.
        f = GameStart.NewGame("UPDATE 試合情報 SET 試合タイブレーカー=2 WHERE 試合番号=1")
        ThreeStrikeouts()
        ThreeStrikeouts()
        ' The 2nd inning is the tie-break: the batter before the one due (the 4th) starts on second.
        Assert.Equal(",3,", Runners())
        Assert.Contains("タイブレーク走者 鈴木　花子", PlayByPlay())
        GameStart.Press(Windows.Forms.Keys.F2)
        ' The single puts batter 4 on first but does not move the tie-break runner from second.
        Assert.Equal("4,3,", Runners())

        Undo()
        Assert.Equal(",3,", Runners())
    End Sub

    <Fact>
    Public Sub SuspendAndResumeTheClock()
        f.GameStop.PerformClick()
        Assert.Equal("再開(&X)", f.GameStop.Text)
        ' While the game is stopped, the scoring panel is disabled. Pressing the button again
        ' restores both the caption and the panel.
        Assert.False(f.TableLayoutPanel4.Enabled)
        f.GameStop.PerformClick()
        Assert.Equal("中断(&X)", f.GameStop.Text)
        Assert.True(f.TableLayoutPanel4.Enabled)
    End Sub

End Class
