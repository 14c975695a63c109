Imports SlingShot

''' <summary>
''' The rules the scoring jobs rest on: the line-up check before 試合開始, the count limits, the
''' F-key map, the click modes and the undo log.
''' </summary>
Public Class ScoringRulesTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        GameStart.EndGame()
    End Sub

    Private Shared Function Logged() As String()
        Return GameStart.BookRows(3, 0).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub GameDoesNotStartWithAPositionTwice()
        Dim f As SlingShotMain = GameStart.NewGame(start:=False)
        f.pComboBox01.Text = "8"
        f.GameStart.PerformClick()
        Assert.Contains("先攻の打順表に誤りがあります", GameStart.Boxes.Last())
        Assert.Contains("守備位置が重複又は不足", GameStart.Boxes.Last())
        Assert.True(f.GameStart.Enabled)

        f.pComboBox01.Text = "6"
        f.GameStart.PerformClick()
        Assert.False(f.GameStart.Enabled)
        Assert.Equal("中断(&X)", f.GameStop.Text)
    End Sub

    <Fact>
    Public Sub StoredOrderWithAPlayerNoLongerOnTheRosterLoads()
        ' The stored bench player 11 (number 20) has left 青空クラブ: the number boxes offer the other ten.
        Dim f As SlingShotMain = GameStart.NewGame("UPDATE Ｔ打順表 SET 先背番号１１='99'", start:=False)
        Assert.Equal(10, f.ComboBox00.Items.Count)
        Assert.DoesNotContain("20", f.ComboBox00.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub CountsStopAtThreeBallsAndTwoStrikes()
        Dim f As SlingShotMain = GameStart.NewGame()
        GameStart.Press(Windows.Forms.Keys.S, Windows.Forms.Keys.S, Windows.Forms.Keys.S, Windows.Forms.Keys.F)
        Assert.Equal(2, f.StrikeLabel.Text.Length)
        GameStart.Press(Windows.Forms.Keys.B, Windows.Forms.Keys.B, Windows.Forms.Keys.B)
        GameStart.Mouse(f.BallButtonA)
        Assert.Equal(3, f.BallLabel.Text.Length)
        ' Every pitch is logged and counted; the count shows at most 3-2.
        Assert.Equal({"ストライク", "ストライク", "ストライク", "ファウルボール", "ボール", "ボール", "ボール", "ボール"}, Logged())
        Assert.Equal("8", f.BCountLabel.Text)
    End Sub

    <Fact>
    Public Sub FKeysFollowTheirMap()
        Dim f As SlingShotMain = GameStart.NewGame()
        ' F1 mapped to 安打 (UserButton 1) instead of アウト.
        Dim map() As Integer = DirectCast(GetType(SlingShotMain).GetField("CmdCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Integer())
        map(0) = 1
        GameStart.Press(Windows.Forms.Keys.F1)
        Assert.Equal("1", f.Runner01.Text)
        Assert.Equal({"安打"}, Logged())
    End Sub

    <Fact>
    Public Sub ClickModeTwoTakesTheErrorWithItsThirdButton()
        Dim f As SlingShotMain = GameStart.NewGame()
        f.ClickModeCombo.SelectedIndex = 2
        GameStart.Press(Windows.Forms.Keys.Control Or Windows.Forms.Keys.D6)
        f.RadioButton3.Checked = True
        GameStart.Mouse(f.Go0A)
        Assert.Equal({"失策(>6E)", "失策出塁"}, Logged())
        Assert.Equal("1", f.Runner01.Text)
    End Sub

    <Fact>
    Public Sub LineUpAndGameNumberKeys()
        Dim f As SlingShotMain = GameStart.NewGame()
        f.pComboBox10.Text = "9"
        Assert.True(f.P_ChangeA.Enabled)
        ' Ctrl+- in the position box puts back the position the player holds.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.pComboBox10, {New KeyEventArgs(Windows.Forms.Keys.Control Or Windows.Forms.Keys.OemMinus)})
        Assert.Equal("8", f.pComboBox10.Text)
        ' Letters that name no position (the FP row too) and no game number are refused.
        For Each c As Control In {f.pComboBox09, f.pComboBox19, f.GameNoCombo}
            Dim k As New KeyPressEventArgs("x"c)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {k})
            Assert.True(k.Handled, c.Name)
        Next
    End Sub

    <Fact>
    Public Sub UndoneStepStaysNextUntilOverwritten()
        Dim f As SlingShotMain = GameStart.NewGame()
        Dim subForm As SubForm = SlingShot.My.MyProject.Forms.SubForm
        Assert.False(subForm.PUNDO.Enabled)
        GameStart.Press(Windows.Forms.Keys.B)
        Assert.True(subForm.PUNDO.Enabled)
        GameStart.Press(Windows.Forms.Keys.Control Or Windows.Forms.Keys.Oemcomma)
        Assert.False(subForm.PUNDO.Enabled)
        Assert.Equal("ボール", subForm.Label80.Text)
        ' 挿入: a new step goes in before the undone one.
        GameStart.Press(Windows.Forms.Keys.S)
        Assert.Equal({"ストライク", "ボール"}, Logged())
        ' 上書き: it replaces the undone one.
        GameStart.Press(Windows.Forms.Keys.Control Or Windows.Forms.Keys.Oemcomma)
        subForm.RadioButton3.Checked = True
        GameStart.Press(Windows.Forms.Keys.F)
        Assert.Equal({"ファウルボール", "ボール"}, Logged())
        Assert.Equal(0, f.BallLabel.Text.Length)
    End Sub

End Class
