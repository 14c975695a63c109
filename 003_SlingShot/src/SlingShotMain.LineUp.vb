' Drives a scored game from batter to batter and from one half-inning to the next, and handles the
' lineup entry controls around it. NextBatter clears the count, highlights the new batter and
' re-enables the play buttons. InningStart closes the half-inning, flips InningTB between 0 and 1,
' resets the per-half arrays, calls NextBatter and TakeDeff, and places tie-break runners.
' TakeDeff and the right/middle-click handler read and write cells through XlsCrt, so they must
' reselect BookID(0) before returning. Excel_Create fills SheetNo and RowNo by position, and the
' rest of the code indexes them by team number, so that order is fixed.
Option Compare Text
Imports System.IO
Imports JalvoRia.ExcelCreator
Imports System.Configuration.ConfigurationManager
Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    '次の打者 20120420
    Private Sub NextBatter()
        ' The ball/strike count is cleared first so that the box change and button states below
        ' start from an empty count.
        BSCountClear()
        ' The current batter's order number (1 to 9) comes from the Batter label of the team at
        ' bat; Integer.Parse throws if that label is empty.
        Dim iBo As Integer = Integer.Parse(Batter(InningTB).Text)
        ' Column 1 of the batter's Batting row is passed when it is non-zero; otherwise column 0
        ' is passed.
        BoxChange(InningTB, Batting(InningTB)(PlayerIndex(InningTB, iBo, 0), If(Batting(InningTB)(PlayerIndex(InningTB, iBo, 0), 1) = 0, 0, 1)))
        PictBatter(InningTB).Visible = True
        ' InningTB Xor 1 always names the other team (0 becomes 1, 1 becomes 0), so only the
        ' batting side's batter picture stays visible.
        PictBatter(InningTB Xor 1).Visible = False
        OrderLabel(InningTB, iBo).BackColor = BLabel.BackColor
        OutCheck(8, "", True)

        TableLayoutPanel10.Enabled = True
        TableLayoutPanel11.Enabled = True
        TableLayoutPanel4.Enabled = True

        KillA.CtmEnabled = False
        FoulButtonA.CtmEnabled = True
        ' When DataVer lacks the R2024 bit, the IP button is always enabled. With the bit set, it
        ' is enabled only when RunnerCheck returns True.
        If (DataVer And R2024) = 0 Then
            IPButtonA.CtmEnabled = True
        Else
            IPButtonA.CtmEnabled = RunnerCheck()
        End If
        If (DataVer And R2024) = 0 Then
            IPButtonA.CtmEnabled = True
        Else
            IPButtonA.CtmEnabled = RunnerCheck()
        End If

        BallButtonA.CtmEnabled = True
        StrikeButtonA.CtmEnabled = True
        TR_Check()

        BoBallsA.CtmEnabled = True
        Hit1BA.CtmEnabled = True
        Hit2BA.CtmEnabled = True
        Hit3BA.CtmEnabled = True
        HomeRunA.CtmEnabled = True
        Out0A.CtmEnabled = True
        InterFA.CtmEnabled = True
        ' OutLabel holds one character per out (InningStart clears it and writes "●" for a
        ' tie-break out). A length under 2 therefore means fewer than two outs, and bunt and
        ' sacrifice fly also need RunnerCheck to be True.
        BuntA.CtmEnabled = (2 > OutLabel.Text.Length) AndAlso (RunnerCheck()) ' outedit
        SFlyA.CtmEnabled = (2 > OutLabel.Text.Length) AndAlso (RunnerCheck()) ' outedit
        HbPitchA.CtmEnabled = True

        ' Fresh arrays replace the strike and ball tallies for the new plate appearance: three
        ' strike slots and a 6-by-1 ball table.
        Strikes = New Integer(2) {}
        Balls = New Integer(5, 0) {}
        '投球数

        SubForm.TextBox1.Text = (InningCt \ 2 + 1).ToString
        SubForm.TextBox1.Refresh()
        SubForm.Label1.Text = "回" & If(InningTB = 0, "表", "裏")
        SubForm.Label1.Refresh()

        ' The text of Runner slot 0 for the batting team is copied to the sub form along with the
        ' inning.
        SubForm.TextBox2.Text = Runner(InningTB, 0).Text
        SubForm.TextBox2.Refresh()
    End Sub
    '3アウト
    Private Function InningStart(ByVal Mode As Boolean) As String(,)
        ' The default is a 2-by-0 array, so a half-inning without tie-break runners returns no
        ' announcement columns. Row 0 holds Japanese text and row 1 holds English text, with one
        ' column per runner placed.
        InningStart = New String(1, -1) {}
        ' A negative InningCt means no half-inning has been played yet, so there are no runners
        ' left on base and no inning data to write.
        If 0 <= InningCt Then
            LoB()
            InningDataWrite(PlayIndex + 1, True)

            ' The batting-order highlights of the team that has just finished batting are cleared,
            ' because InningTB has not been flipped yet.
            For i As Integer = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
                OrderLabel(InningTB, i).BackColor = SystemColors.Control
            Next
        End If
        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False

        TableLayoutPanel4.Enabled = False
        ' (InningCt + 1) \ 2 is the scoreboard column of the half that is about to start. If
        ' PointL's upper bound were 11, InningCt 22 would still pass (23 \ 2 = 11), but InningCt
        ' 23 would reach the error branch.
        If (InningCt + 1) \ 2 <= PointL.GetUpperBound(1) Then


            Home_IN("", 16)
            ' InningCt is increased before InningTB is flipped, so the scoreboard cells cleared
            ' just below still belong to the team that just batted.
            InningCt += 1

            For j As Integer = 0 To PointL.GetUpperBound(1)
                PointL(InningTB, j).BackColor = SystemColors.Control
            Next
            LeftHand(InningTB).Visible = True
            ' From this line on, InningTB is the team batting in the new half.
            InningTB = InningTB Xor 1
            If Mode Then
                '行表示
                If MnuInningL.Checked Then
                    If (MnuPrintOut0.Checked OrElse MnuExcel0.Checked OrElse MnuPDF0.Checked) Then Create_LiveReports(0, 0)
                End If
                'プレイバイプレイ
                If MnuInningP.Checked Then
                    ' Both InningCt and InningTB already describe the new half, so the file suffix
                    ' uses (InningCt - 1) \ 2 + 1 and inverts 表/裏 to name the half just completed.
                    ' For example, InningCt 4 with InningTB 0 gives "_2回裏".
                    If MnuPrintOut1.Checked OrElse MnuExcel1.Checked OrElse MnuPDF1.Checked Then Create_PlayByPlay(True, 3, 0, 0, "_" & ((InningCt - 1) \ 2 + 1).ToString & "回" & If(InningTB = 0, "裏", "表"), "")
                End If
            End If
            ButtonMove()
            LeftHand(InningTB).Visible = False
            ' The new half's scoreboard cell starts at "0" and takes the batter highlight colour.
            PointL(InningTB, InningCt \ 2).Text = "0"
            PointL(InningTB, InningCt \ 2).BackColor = BLabel.BackColor
            HbPitchA.CtmEnabled = True
            InterFA.CtmEnabled = True
            ' Clearing OutLabel resets the out count, which NextBatter reads through the text
            ' length.
            OutLabel.Text = ""
            OutLabel.Visible = True
            StrikeLabel.Visible = True
            BallLabel.Visible = True
            I_Change(InningTB Xor 1)
            ' NextBatter runs after the team switch, so it picks up the new batting team's batter.
            NextBatter()
            TRpitcher = 0
            ' Slot 0 and batting orders 1 to 9 of ResponP are reset. Because slot 0 is 0 here, the
            ' TakeDeff call below always takes its starting-lineup branch.
            ResponP = New Integer() {0, -1, -1, -1, -1, -1, -1, -1, -1, -1}
            ReDim PitchNum(3, 0)
            ReDim battCount(10)
            TakeDeff(True)
            ' TieInn stays 1 in a normal half-inning and becomes 0 once the tie-break inning is
            ' reached.
            TieInn = 1   '通常は1に
            ' Tie_Break(1) is compared as a 1-based inning number. With Tie_Break(1) = 8, the
            ' tie-break starts when InningCt \ 2 reaches 7, which is the 8th inning.
            If InningCt \ 2 >= Tie_Break(1) - 1 Then
                TieInn = 0
                ' Comparisons bind tighter than And, so two runners are placed only from one
                ' inning after the first tie-break inning, and only when Tie_Break(2) equals 1.
                ' With Tie_Break(1) = 8, the 8th inning gets one runner and the 9th inning onward
                ' gets two.
                Dim t_mode As Boolean = InningCt \ 2 >= Tie_Break(1) And Tie_Break(2) = (1 And &H1)
                ' The runner is the batting order just before the current batter, wrapping 0 to 9.
                ' If batter 2 is up, the second-base runner is order 1 and the third-base runner
                ' is order 9. If batter 1 is up, they are 9 and 8.
                Dim iTaber As Integer = Integer.Parse(Batter(InningTB).Text) - 1
                iTaber = If(iTaber < 1, 9, iTaber)
                Dim iTaber2 As Integer = iTaber - 1
                iTaber2 = If(iTaber2 < 1, 9, iTaber2)
                ' Both placed runners get the "（Ｔ）" marker through PutRealPlay.
                If t_mode Then PutRealPlay(PlayerIndex(InningTB, iTaber2, 1), "（Ｔ）", 0, False)
                PutRealPlay(PlayerIndex(InningTB, iTaber, 1), "（Ｔ）", 0, False)
                If t_mode Then
                    InningStart = New String(1, 1) {}
                    ' UNCombo slots are 0-based while batting orders are 1-based, hence the - 1.
                    ' The combo's SelectedIndex is the player's row in PName, where column 0 is
                    ' the name and column 4 is the English name.
                    InningStart.SetValue("タイブレーク三塁走者 " & PName(InningTB)(UNCombo(InningTB, iTaber2 - 1).SelectedIndex, 0), 0, 0)
                    InningStart.SetValue("タイブレーク二塁走者 " & PName(InningTB)(UNCombo(InningTB, iTaber - 1).SelectedIndex, 0), 0, 1)
                    InningStart.SetValue(PName(InningTB)(UNCombo(InningTB, iTaber2 - 1).SelectedIndex, 4) & " placed on third", 1, 0)
                    InningStart.SetValue(PName(InningTB)(UNCombo(InningTB, iTaber - 1).SelectedIndex, 4) & " placed on second", 1, 1)
                Else
                    InningStart = New String(1, 0) {}
                    InningStart.SetValue("タイブレーク走者 " & PName(InningTB)(UNCombo(InningTB, iTaber - 1).SelectedIndex, 0), 0, 0)
                    InningStart.SetValue(PName(InningTB)(UNCombo(InningTB, iTaber - 1).SelectedIndex, 4) & " placed on second", 1, 0)
                End If
                ' The order number of the runner placed on second is written into Runner slot 2
                ' and highlighted in the runner colour; slot 3 below receives the third-base
                ' runner.
                Runner(InningTB, 2).Text = iTaber.ToString
                OrderLabel(InningTB, iTaber).BackColor = RLabel.BackColor
                SFlyA.CtmEnabled = True
                BuntA.CtmEnabled = True
                ' A value of 0 in ResponP marks a batting order as a runner already on base when
                ' the half starts; -1 means none.
                ResponP(iTaber) = 0
                ' PitchNum(2, 0) receives the count of placed runners: 1, or 2 in two-runner mode.
                PitchNum(2, 0) = 1
                If t_mode Then
                    ' Two-runner mode also starts the half with one out already shown.
                    OutLabel.Text = "●"
                    Runner(InningTB, 3).Text = iTaber2.ToString
                    OrderLabel(InningTB, iTaber2).BackColor = RLabel.BackColor
                    ResponP(iTaber2) = 0
                    PitchNum(2, 0) = 2
                End If
                IPButtonA.CtmEnabled = True
            End If
        Else
            ' When the scoreboard has no column left, the user is told the system limit has been
            ' reached and must end the game. The function then returns the empty default array,
            ' and InningCt and InningTB are unchanged.
            MessageBox.Show(Me, "システムの上限になりました" & System.Environment.NewLine & "試合終了の操作をしてください", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function
    ''' <summary>
    ''' TakeDeff maintains column 36 of the fielding team's batting/fielding sheet in the main book.
    ''' SheetNo and RowNo index 0 and 1 are the two teams' sheets, so RowNo gives that sheet's last
    ''' used row.
    ''' </summary>
    Private Sub TakeDeff(ByVal Mode As Boolean)
        XlsCrt.SelectBook(BookID(0))
        XlsCrt.SheetNo = SheetNo(InningTB Xor 1)
        If Mode Then
            '先発投手登録
            If ResponP(0) = 0 Then
                For i As Integer = 1 To RowNo(InningTB Xor 1)
                    XlsCrt.Cell("A1", 36, i).Long = 0
                Next
                For i As Integer = 1 To 9
                    XlsCrt.Cell("A1", 36, PlayerIndex(InningTB Xor 1, i, 3)).Long = 1
                Next
            Else
                'リリーフ投手登録
                For i As Integer = 1 To 9
                    ' Each current fielder's row is increased by one. In the next loop, only rows
                    ' that were already 1 and are still on the field exceed 1 and keep the flag.
                    ' For example, 1 becomes 2 and then 1; a new fielder goes from 0 to 1 and then
                    ' 0; a player who left stays at 1 and then becomes 0.
                    XlsCrt.Cell("A1", 36, PlayerIndex(InningTB Xor 1, i, 3)).Long += 1
                Next
                For i As Integer = 1 To RowNo(InningTB Xor 1)
                    If 1 < XlsCrt.Cell("A1", 36, i).Long Then
                        XlsCrt.Cell("A1", 36, i).Long = 1
                    Else
                        XlsCrt.Cell("A1", 36, i).Long = 0
                    End If
                Next
            End If
        Else
            ' With Mode False, this runs only once ResponP(0) is positive. Rows whose column 36
            ' goes above 1 get column 34 set to 1.
            If ResponP(0) > 0 Then
                'リリーフ投手登録
                For i As Integer = 1 To 9
                    XlsCrt.Cell("A1", 36, PlayerIndex(InningTB Xor 1, i, 3)).Long += 1
                Next
                For i As Integer = 1 To RowNo(InningTB Xor 1)
                    If 1 < XlsCrt.Cell("A1", 36, i).Long Then
                        XlsCrt.Cell("A1", 34, i).Long = 1
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub ComboBox00_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox00.BackColorChanged
        ' Each lineup number combo passes its background colour to its paired Combo control, whose
        ' own BackColorChanged runs OrderColorChange.
        Combo00.BackColor = ComboBox00.BackColor
    End Sub

    Private Sub ComboBox01_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox01.BackColorChanged
        Combo01.BackColor = ComboBox01.BackColor
    End Sub

    Private Sub ComboBox02_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox02.BackColorChanged
        Combo02.BackColor = ComboBox02.BackColor
    End Sub

    Private Sub ComboBox03_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox03.BackColorChanged
        Combo03.BackColor = ComboBox03.BackColor
    End Sub

    Private Sub ComboBox04_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox04.BackColorChanged
        Combo04.BackColor = ComboBox04.BackColor
    End Sub

    Private Sub ComboBox05_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox05.BackColorChanged
        Combo05.BackColor = ComboBox05.BackColor
    End Sub

    Private Sub ComboBox06_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox06.BackColorChanged
        Combo06.BackColor = ComboBox06.BackColor
    End Sub

    Private Sub ComboBox07_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox07.BackColorChanged
        Combo07.BackColor = ComboBox07.BackColor
    End Sub

    Private Sub ComboBox08_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox08.BackColorChanged
        Combo08.BackColor = ComboBox08.BackColor
    End Sub

    Private Sub ComboBox09_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox09.BackColorChanged
        Combo09.BackColor = ComboBox09.BackColor
    End Sub
    Private Sub ComboBox00_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox01.KeyPress, ComboBox00.KeyPress, ComboBox09.KeyPress, ComboBox08.KeyPress, ComboBox07.KeyPress, ComboBox06.KeyPress, ComboBox05.KeyPress, ComboBox04.KeyPress, ComboBox03.KeyPress, ComboBox02.KeyPress
        ' Only digits and Backspace are typed into the number combos. Enter is also suppressed,
        ' but it moves focus to the next control.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        If e.KeyChar = ChrW(Keys.Enter) Then Me.SelectNextControl(CType(sender, ComboBox), True, True, True, True)
    End Sub

    Private Sub ComboBox10_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox10.BackColorChanged
        Combo10.BackColor = ComboBox10.BackColor
    End Sub

    Private Sub ComboBox11_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox11.BackColorChanged
        Combo11.BackColor = ComboBox11.BackColor
    End Sub

    Private Sub ComboBox12_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox12.BackColorChanged
        Combo12.BackColor = ComboBox12.BackColor
    End Sub

    Private Sub ComboBox13_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox13.BackColorChanged
        Combo13.BackColor = ComboBox13.BackColor
    End Sub

    Private Sub ComboBox14_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox14.BackColorChanged
        Combo14.BackColor = ComboBox14.BackColor
    End Sub

    Private Sub ComboBox15_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox15.BackColorChanged
        Combo15.BackColor = ComboBox15.BackColor
    End Sub

    Private Sub ComboBox16_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox16.BackColorChanged
        Combo16.BackColor = ComboBox16.BackColor
    End Sub

    Private Sub ComboBox17_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox17.BackColorChanged
        Combo17.BackColor = ComboBox17.BackColor
    End Sub

    Private Sub ComboBox18_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox18.BackColorChanged
        Combo18.BackColor = ComboBox18.BackColor
    End Sub

    Private Sub ComboBox19_BackColorChanged(sender As Object, e As EventArgs) Handles ComboBox19.BackColorChanged
        Combo19.BackColor = ComboBox19.BackColor
    End Sub
    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox11.KeyPress, ComboBox10.KeyPress, ComboBox19.KeyPress, ComboBox18.KeyPress, ComboBox17.KeyPress, ComboBox16.KeyPress, ComboBox15.KeyPress, ComboBox14.KeyPress, ComboBox13.KeyPress, ComboBox12.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        If e.KeyChar = ChrW(Keys.Enter) Then Me.SelectNextControl(CType(sender, ComboBox), True, True, True, True)
    End Sub

    Private Sub TeamCombo1_EnabledChanged(sender As Object, e As EventArgs) Handles TeamCombo1.EnabledChanged
        ' Each team combo copies its Enabled state to the other. EnabledChanged fires only on a
        ' real change, so the two handlers stop after one round.
        TeamCombo0.Enabled = TeamCombo1.Enabled
    End Sub

    Private Sub Combo00_MouseDown(sender As Object, e As MouseEventArgs) Handles ComboBox01.MouseDown, ComboBox00.MouseDown, ComboBox09.MouseDown, ComboBox08.MouseDown, ComboBox07.MouseDown, ComboBox06.MouseDown, ComboBox05.MouseDown, ComboBox04.MouseDown, ComboBox03.MouseDown, ComboBox02.MouseDown, ComboBox11.MouseDown, ComboBox10.MouseDown, ComboBox19.MouseDown, ComboBox18.MouseDown, ComboBox17.MouseDown, ComboBox16.MouseDown, ComboBox15.MouseDown, ComboBox14.MouseDown, ComboBox13.MouseDown, ComboBox12.MouseDown, Combo09.MouseDown, Combo08.MouseDown, Combo07.MouseDown, Combo06.MouseDown, Combo05.MouseDown, Combo04.MouseDown, Combo03.MouseDown, Combo02.MouseDown, Combo01.MouseDown, Combo00.MouseDown, Combo19.MouseDown, Combo18.MouseDown, Combo17.MouseDown, Combo16.MouseDown, Combo15.MouseDown, Combo14.MouseDown, Combo13.MouseDown, Combo12.MouseDown, Combo11.MouseDown, Combo10.MouseDown
        ' A right or middle click on a lineup combo during a game restores that slot's selection
        ' from the saved game log.
        If Game Then
            If e.Button = MouseButtons.Middle OrElse e.Button = MouseButtons.Right Then
                Dim A As ComboBox = CType(sender, ComboBox)
                ' The control name ends in team and slot digits: "ComboBox13" gives team IX 1 and
                ' batting order III 4.
                Dim III As Integer = Integer.Parse(A.Name.Substring(A.Name.Length - 1, 1)) + 1
                Dim IX As Integer = Integer.Parse(A.Name.Substring(A.Name.Length - 2, 1))
                ' Slots of the fielding team are always handled. A slot of the batting team is
                ' handled only when its order label is highlighted. III Mod 10 maps the tenth slot
                ' (III 10) to label 0.
                If IX <> InningTB OrElse OrderLabel(IX, III Mod 10).BackColor <> SystemColors.Control Then
                    If e.Button = MouseButtons.Middle Then
                        ' A middle click works only on orders 1 to 9 whose label has a FixedSingle
                        ' border, and it reads row 10 of the log instead of the slot's own row.
                        If 9 < III OrElse OrderLabel(IX, III).BorderStyle <> BorderStyle.FixedSingle Then Exit Sub
                        III = 10
                    End If
                    ' The log workbook is opened under BookID(4), read from column 4 of the team's
                    ' sheet, and closed without saving. BookID(0) is then reselected so that later
                    ' cell writes go to the main book.
                    XlsCrt.ReadBookEx(Path.Combine(LogPath, StartFile & GameNo.ToString & ".xls"), BookID(4))
                    XlsCrt.SelectBook(BookID(4))
                    XlsCrt.SheetNo = XlsCrt.SheetNo2(If(IX = 0, "先攻", "後攻"))
                    Dim F As Integer = XlsCrt.Cell("A1", 4, III).Long
                    XlsCrt.CloseBookEx(False, BookID(4))
                    XlsCrt.SelectBook(BookID(0))
                    If F <> A.SelectedIndex Then
                        ' Assigning SelectedIndex raises the combo's SelectedIndexChanged handler,
                        ' which also moves the paired PlayerC.
                        A.SelectedIndex = F
                        If IX = InningTB Then
                            Select Case OrderLabel(IX, III Mod 10).BackColor
                                Case BLabel.BackColor
                                    ' For the batting team, the position text becomes "H" when the
                                    ' label has the batter colour and "R" when it has the runner
                                    ' colour.
                                    PositionT(IX, III - 1).Text = "H"
                                Case RLabel.BackColor
                                    PositionT(IX, III - 1).Text = "R"
                            End Select
                        Else
                            '選手入れ替え
                            XlsCrt.SheetNo = SheetNo(IX)
                            ' For the fielding team, the restored player's position is read from
                            ' column 63 of that player's row on the team sheet.
                            Dim S As String = XlsCrt.Cell("A1", 63, Batting(IX)(F, 3)).Str
                            Select Case S
                                ' A digit position is accepted as it is. "DP" needs a FixedSingle
                                ' order label and "OP" needs MediumBlue position text. Any other
                                ' value exits, leaving the combo already changed but the position
                                ' text unchanged.
                                Case "1" To "9"
                                Case "DP"
                                    If OrderLabel(IX, III Mod 10).BorderStyle <> BorderStyle.FixedSingle Then Exit Sub
                                Case "OP"
                                    If PositionT(IX, III - 1).ForeColor <> Color.MediumBlue Then Exit Sub
                                Case Else
                                    Exit Sub
                            End Select

                            PositionT(IX, III - 1).Text = S
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub OrderColorChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo09.BackColorChanged, Combo08.BackColorChanged, Combo07.BackColorChanged, Combo06.BackColorChanged, Combo05.BackColorChanged, Combo04.BackColorChanged, Combo03.BackColorChanged, Combo02.BackColorChanged, Combo01.BackColorChanged, Combo00.BackColorChanged, Combo19.BackColorChanged, Combo18.BackColorChanged, Combo17.BackColorChanged, Combo16.BackColorChanged, Combo15.BackColorChanged, Combo14.BackColorChanged, Combo13.BackColorChanged, Combo12.BackColorChanged, Combo11.BackColorChanged, Combo10.BackColorChanged, pComboBox00.BackColorChanged, pComboBox01.BackColorChanged, pComboBox02.BackColorChanged, pComboBox03.BackColorChanged, pComboBox04.BackColorChanged, pComboBox05.BackColorChanged, pComboBox06.BackColorChanged, pComboBox07.BackColorChanged, pComboBox08.BackColorChanged, pComboBox09.BackColorChanged, pComboBox19.BackColorChanged, pComboBox18.BackColorChanged, pComboBox17.BackColorChanged, pComboBox10.BackColorChanged, pComboBox11.BackColorChanged, pComboBox12.BackColorChanged, pComboBox13.BackColorChanged, pComboBox14.BackColorChanged, pComboBox15.BackColorChanged, pComboBox16.BackColorChanged
        If Game Then
            Dim A As ComboBox = CType(sender, ComboBox)
            ' The second-to-last character of the control name is the team number, for every combo
            ' family this handler is attached to.
            Dim S As Integer = Integer.Parse(A.Name.Substring(A.Name.Length - 2, 1))
            If A.BackColor <> SystemColors.Control Then
                ' A non-default colour always calls OrderChange(True, …) and enables the
                ' substitution button. With the default colour, the button is enabled only when
                ' OrderChange(False, …) returns True. The pinch-hit button is used for the batting
                ' team and the pitcher-change button for the fielding team.
                OrderChange(True, S)
                If (S Xor InningTB) = 0 Then
                    PHButtonA.CtmEnabled = True
                Else
                    P_ChangeA.CtmEnabled = True
                End If
            Else
                If OrderChange(False, S) Then
                    If (S Xor InningTB) = 0 Then
                        PHButtonA.CtmEnabled = True
                    Else
                        P_ChangeA.CtmEnabled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub GameNoCombo_ForeColorChanged(sender As Object, e As EventArgs) Handles GameNoCombo.ForeColorChanged
        MaskLabel.ForeColor = GameNoCombo.ForeColor
    End Sub

    Private Sub GameNoCombo_KeyDown(sender As Object, e As KeyEventArgs) Handles GameNoCombo.KeyDown
        ' Arrow keys never scroll the game list, and during a game every key is swallowed so the
        ' game number cannot change.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then e.Handled = True
        If Game Then e.Handled = True
    End Sub
    Private Sub GameNoCombo_Enter(sender As Object, e As EventArgs) Handles GameNoCombo.Enter, pComboBox00.Enter, pComboBox01.Enter, pComboBox02.Enter, pComboBox03.Enter, pComboBox04.Enter, pComboBox05.Enter, pComboBox06.Enter, pComboBox07.Enter, pComboBox08.Enter, pComboBox09.Enter, pComboBox10.Enter, pComboBox11.Enter, pComboBox12.Enter, pComboBox13.Enter, pComboBox14.Enter, pComboBox15.Enter, pComboBox16.Enter, pComboBox17.Enter, pComboBox18.Enter, pComboBox19.Enter
        Dim cb As ComboBox = CType(sender, ComboBox)
        ' Entering these combos selects their whole text, so typing replaces it.
        cb.Select(0, cb.Text.Length)
    End Sub
    Private Sub GameNoCombo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GameNoCombo.KeyPress
        ' 数字とBackSpaceのみ。Enterで入力した試合番号を選択する
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        ' Enter picks the list entry whose text matches exactly; text with no match is left as
        ' typed.
        If e.KeyChar = ChrW(Keys.Enter) AndAlso 0 <= GameNoCombo.FindStringExact(GameNoCombo.Text) Then GameNoCombo.SelectedIndex = GameNoCombo.FindStringExact(GameNoCombo.Text)
    End Sub
    Private Sub Exit_OrderMode()
        ' KeyPreview False is the lineup edit state set by the GotFocus handler; each team still
        ' flagged in EditFlag is closed through Exit_Order.
        If KeyPreview = False Then
            For A As Integer = EditFlag.GetLowerBound(0) To EditFlag.GetUpperBound(0)
                If EditFlag(A) Then Exit_Order(A)
            Next
        End If
    End Sub
    Private Sub Combo00_GotFocus(sender As Object, e As EventArgs) Handles ComboBox01.GotFocus, ComboBox00.GotFocus, ComboBox09.GotFocus, ComboBox08.GotFocus, ComboBox07.GotFocus, ComboBox06.GotFocus, ComboBox05.GotFocus, ComboBox04.GotFocus, ComboBox03.GotFocus, ComboBox02.GotFocus, ComboBox11.GotFocus, ComboBox10.GotFocus, ComboBox19.GotFocus, ComboBox18.GotFocus, ComboBox17.GotFocus, ComboBox16.GotFocus, ComboBox15.GotFocus, ComboBox14.GotFocus, ComboBox13.GotFocus, ComboBox12.GotFocus, Combo09.GotFocus, Combo08.GotFocus, Combo07.GotFocus, Combo06.GotFocus, Combo05.GotFocus, Combo04.GotFocus, Combo03.GotFocus, Combo02.GotFocus, Combo01.GotFocus, Combo00.GotFocus, Combo19.GotFocus, Combo18.GotFocus, Combo17.GotFocus, Combo16.GotFocus, Combo15.GotFocus, Combo14.GotFocus, Combo13.GotFocus, Combo12.GotFocus, Combo11.GotFocus, Combo10.GotFocus, pComboBox00.GotFocus, pComboBox01.GotFocus, pComboBox02.GotFocus, pComboBox03.GotFocus, pComboBox04.GotFocus, pComboBox05.GotFocus, pComboBox06.GotFocus, pComboBox07.GotFocus, pComboBox08.GotFocus, pComboBox09.GotFocus, pComboBox19.GotFocus, pComboBox18.GotFocus, pComboBox17.GotFocus, pComboBox10.GotFocus, pComboBox11.GotFocus, pComboBox12.GotFocus, pComboBox13.GotFocus, pComboBox14.GotFocus, pComboBox15.GotFocus, pComboBox16.GotFocus
        ' The team number is the second-to-last character of the control name, as in the other
        ' lineup handlers.
        Dim I As Integer = Integer.Parse(CType(sender, ComboBox).Name.Substring(CType(sender, ComboBox).Name.Length - 2, 1))
        ' Edit mode is entered once per team: later focus changes inside the same team skip this
        ' while EditFlag is set.
        If Game And Not EditFlag(I) Then
            'DH制だから
            For j As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
                ' Tab stops follow visibility, so tabbing skips hidden lineup rows. Each caret is
                ' moved to the end of its text.
                UNCombo(I, j).TabStop = UNCombo(I, j).Visible
                PlayerC(I, j).TabStop = PlayerC(I, j).Visible
                PositionT(I, j).TabStop = PositionT(I, j).Visible
                If 0 < UNCombo(I, j).Text.Length Then UNCombo(I, j).Select(UNCombo(I, j).Text.Length, 0)
                If 0 < PlayerC(I, j).Text.Length Then PlayerC(I, j).Select(PlayerC(I, j).Text.Length, 0)
                If 0 < PositionT(I, j).Text.Length Then PositionT(I, j).Select(PositionT(I, j).Text.Length, 0)
            Next

            EditFlag(I) = True
            ' Turning off KeyPreview keeps the form's keyboard shortcuts away from the lineup
            ' while it is being edited.
            KeyPreview = False
            Me.Cursor = AppCursor(1)
        End If
    End Sub

    Private Sub ComboBox00_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox09.MouseWheel, ComboBox08.MouseWheel, ComboBox07.MouseWheel, ComboBox06.MouseWheel, ComboBox05.MouseWheel, ComboBox03.MouseWheel, ComboBox02.MouseWheel, ComboBox11.MouseWheel, ComboBox10.MouseWheel, ComboBox19.MouseWheel, ComboBox18.MouseWheel, ComboBox17.MouseWheel, ComboBox16.MouseWheel, ComboBox15.MouseWheel, ComboBox14.MouseWheel, ComboBox13.MouseWheel, ComboBox12.MouseWheel, Combo09.MouseWheel, Combo08.MouseWheel, Combo07.MouseWheel, Combo06.MouseWheel, Combo05.MouseWheel, Combo04.MouseWheel, Combo03.MouseWheel, Combo02.MouseWheel, Combo01.MouseWheel, Combo00.MouseWheel, Combo19.MouseWheel, Combo18.MouseWheel, Combo17.MouseWheel, Combo16.MouseWheel, Combo15.MouseWheel, Combo14.MouseWheel, Combo13.MouseWheel, Combo12.MouseWheel, Combo11.MouseWheel, Combo10.MouseWheel, ComboBox01.MouseWheel, ComboBox00.MouseWheel, pComboBox00.MouseWheel, pComboBox01.MouseWheel, pComboBox02.MouseWheel, pComboBox03.MouseWheel, pComboBox04.MouseWheel, pComboBox05.MouseWheel, pComboBox06.MouseWheel, pComboBox07.MouseWheel, pComboBox08.MouseWheel, pComboBox09.MouseWheel, pComboBox19.MouseWheel, pComboBox18.MouseWheel, pComboBox17.MouseWheel, pComboBox10.MouseWheel, pComboBox11.MouseWheel, pComboBox12.MouseWheel, pComboBox13.MouseWheel, pComboBox14.MouseWheel, pComboBox15.MouseWheel, pComboBox16.MouseWheel, ComboBox04.MouseWheel, TeamCombo1.MouseWheel, TeamCombo0.MouseWheel, GameNoCombo.MouseWheel
        ' Marking the wheel event handled stops scrolling from changing any of these selections.
        DirectCast(e, HandledMouseEventArgs).Handled = True
    End Sub

    Private Sub ComboBox00_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox09.SelectedIndexChanged, ComboBox08.SelectedIndexChanged, ComboBox07.SelectedIndexChanged, ComboBox06.SelectedIndexChanged, ComboBox05.SelectedIndexChanged, ComboBox03.SelectedIndexChanged, ComboBox02.SelectedIndexChanged, ComboBox11.SelectedIndexChanged, ComboBox10.SelectedIndexChanged, ComboBox19.SelectedIndexChanged, ComboBox18.SelectedIndexChanged, ComboBox17.SelectedIndexChanged, ComboBox16.SelectedIndexChanged, ComboBox15.SelectedIndexChanged, ComboBox14.SelectedIndexChanged, ComboBox13.SelectedIndexChanged, ComboBox12.SelectedIndexChanged, ComboBox01.SelectedIndexChanged, ComboBox00.SelectedIndexChanged, ComboBox04.SelectedIndexChanged
        Dim A As ComboBox = CType(sender, ComboBox)
        ' "ComboBox13" parses to 13. UNCombo.Length \ 2 is the slot count per team, so with 10
        ' slots per team this is team II 1, slot I 3.
        Dim I As Integer = Integer.Parse(A.Name.Replace("ComboBox", ""))
        Dim II As Integer = I \ (UNCombo.Length \ 2)
        I = I Mod (UNCombo.Length \ 2)
        If Game Then
            ' During a game, a change is undone when INextA is enabled, or when the slot belongs
            ' to the batting team and the next slot's order label is not highlighted. Slot 9 is
            ' excluded from the second test because (I + 1) Mod 10 is 0. The assignment raises
            ' this handler again, which sets the same index and raises nothing more.
            If INextA.Enabled OrElse (II = InningTB AndAlso ((I + 1) Mod (UNCombo.Length \ 2)) > 0 AndAlso OrderLabel(II, (I + 1) Mod (UNCombo.Length \ 2)).BackColor = SystemColors.Control) Then
                A.SelectedIndex = PlayerIndex(II, I + 1, 0)
            End If
        End If
        ' The name combo in the same slot always follows the number combo, because both lists hold
        ' the roster in the same order.
        PlayerC(II, I).SelectedIndex = A.SelectedIndex

    End Sub

    Private Sub Label115_Click(sender As Object, e As EventArgs) Handles Label115.Click, Label116.Click
        Bench_Change()
    End Sub

    Private Sub Bench_Change()
        Dim P As Point() = {CheckBox0.Location, CheckBox1.Location}
        Dim C As ContentAlignment() = {CheckBox0.CheckAlign, CheckBox1.CheckAlign}
        ' Clicking either bench label swaps the two side captions, the two lineup panels'
        ' positions (RList/LList) and the two checkboxes' positions and check alignment, mirroring
        ' the screen.
        If Label115.Text = "一塁側" Then  '141,464
            Label115.Text = Label116.Text
            Label116.Text = "一塁側"
            TableLayoutPanel9.Location = RList
            TableLayoutPanel8.Location = LList
        Else
            Label115.Text = Label116.Text
            Label116.Text = "三塁側"
            TableLayoutPanel9.Location = LList
            TableLayoutPanel8.Location = RList
        End If
        CheckBox0.Location = P(1)
        CheckBox1.Location = P(0)
        CheckBox0.CheckAlign = C(1)
        CheckBox1.CheckAlign = C(0)
    End Sub

    Private Sub TeamCombo0_EnabledChanged(sender As Object, e As EventArgs) Handles TeamCombo0.EnabledChanged
        TeamCombo1.Enabled = TeamCombo0.Enabled
    End Sub
    Private Function UNtoENGName(ByVal index As Integer, ByVal UN As String) As String
        ' The lookup goes by uniform number (column 2) and returns the English name (column 4) of
        ' the first match, or "" when no player matches.
        For i As Integer = PName(index).GetLowerBound(0) To PName(index).GetUpperBound(0)
            If PName(index)(i, 2) = UN Then
                Return PName(index)(i, 4)
            End If
        Next
        Return ""
    End Function
    Private Function Name_Edit(ByVal orgName As String) As String
        Name_Edit = orgName.Replace("　", " ").Trim()
        Do While 0 <= Name_Edit.IndexOf("  ")
            Name_Edit = Name_Edit.Replace("  ", " ")
        Loop
    End Function


    Private Sub TeamCombo0_TextChanged(sender As Object, e As EventArgs) Handles TeamCombo0.TextChanged, TeamCombo0.SelectedIndexChanged
        Label98.Text = TeamCombo0.Text
        Label118.Text = TeamCombo0.Text
    End Sub

    ' 新規試合：選択したチームの選手名簿（氏名・通算成績番号・背番号・仮名・英語名）を読込む
    ' （サスペンド再開・リプレーでは開始データから読込む）
    Private Sub TeamCombo0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TeamCombo0.SelectedIndexChanged, TeamCombo1.SelectedIndexChanged
        ' T is 0 or 1, according to which entry of TeamC raised the event; any other sender gives
        ' -1 and returns.
        Dim T As Integer = Array.IndexOf(TeamC, sender)
        If 0 <> ExeMode OrElse T < 0 Then Exit Sub
        ' 両チームが決まれば打順を入力して試合開始できる
        TableLayoutPanel8.Enabled = 0 <= TeamC(0).SelectedIndex AndAlso 0 <= TeamC(1).SelectedIndex
        TableLayoutPanel9.Enabled = TableLayoutPanel8.Enabled
        GameStart.Enabled = TableLayoutPanel8.Enabled
        TableLayoutPanel7.Enabled = TableLayoutPanel8.Enabled
        If TeamC(T).SelectedIndex < 0 Then Exit Sub
        Dim DS As New DataSet
        ' The whole player table is read in numeric uniform-number order (VAL). If the query
        ' fails, the previous roster stays in place.
        If Not Get_DataSet(ConnStr + Windmill, "SELECT 選手名,通算成績番号,背番号,仮名,FirstName,LastName,チーム番号 FROM 選手 ORDER BY VAL(背番号)", "PLAYER", DS) Then Exit Sub
        ' The rows are filtered to the chosen team through TeamNo, which maps the combo index to
        ' the team number.
        Dim res() As DataRow = DS.Tables("PLAYER").Select("チーム番号=" & TeamNo(TeamC(T).SelectedIndex).ToString)
        ' Both arrays are sized to the roster, and Batting is cleared with it. An empty roster
        ' gives zero rows.
        ReDim PName(T)(res.Length - 1, 4)
        ReDim Batting(T)(res.Length - 1, 4)
        For i As Integer = 0 To res.Length - 1
            For j As Integer = 0 To 3
                PName(T)(i, j) = If(IsDBNull(res(i).Item(j)), "", res(i).Item(j).ToString)
            Next
            ' The English name is "FirstName LastName", trimmed so that a missing part leaves no
            ' stray space.
            PName(T)(i, 4) = (If(IsDBNull(res(i).Item(4)), "", res(i).Item(4).ToString + " ") + If(IsDBNull(res(i).Item(5)), "", res(i).Item(5).ToString)).Trim
        Next
        ' Every slot gets the same roster in the same order, so a combo's SelectedIndex is a row
        ' in PName and Batting.
        For j As Integer = 0 To UNCombo.GetUpperBound(1)
            UNCombo(T, j).Items.Clear()
            PlayerC(T, j).Items.Clear()
            For i As Integer = 0 To res.Length - 1
                UNCombo(T, j).Items.Add(PName(T)(i, 2))
                PlayerC(T, j).Items.Add(PName(T)(i, 0))
            Next
        Next
        ' The last name slot gets one extra blank entry after the roster.
        PlayerC(T, PlayerC.GetUpperBound(1)).Items.Add("")
    End Sub
    Private Sub Excel_Create(ByVal strOutFileName As String)

        ' The template is an embedded resource named after the application title. It is written
        ' out to strOutFileName and saved, then reopened from disk as the main book BookID(0).
        Dim resName As String = My.Application.Info.Title & ".SlingShotTemplate.xls"
        Dim FileStream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resName)
        XlsCrt.OpenBookEmbedEx(strOutFileName, FileStream, BookID(0))
        XlsCrt.CloseBookEx(True, BookID(0))
        FileStream.Close()
        XlsCrt.OpenBookEx(strOutFileName, "", BookID(0))
        XlsCrt.SelectBook(BookID(0))

        LogSheet = {XlsCrt.SheetNo2("先攻"), XlsCrt.SheetNo2("後攻"), XlsCrt.SheetNo2("画面")}

        ' SheetNo is grown one entry at a time, and its order is what callers rely on. Entries 0
        ' and 1 are the two teams' batting/fielding sheets (used as SheetNo(InningTB)), 2 and 3
        ' the pitcher sheets, 4 game information and 5 the bulletin sheet.
        SheetNo = {XlsCrt.SheetNo2("先打撃守備")}
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("後打撃守備")     '後攻
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("先投手")        '先投手
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("後投手")        '後投手
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("試合情報")      '試合情報
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("速報")          '速報
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("先連続安打")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("後連続安打")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("先連続奪三振")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("後連続奪三振")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("イニング記録")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("チーム連続安打")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("先守備位置別")
        ReDim Preserve SheetNo(SheetNo.Length)
        SheetNo(UBound(SheetNo)) = XlsCrt.SheetNo2("後守備位置別")
        ' RowNo runs parallel to SheetNo and holds each sheet's last used row from GetMaxData,
        ' which TakeDeff uses as its row range.
        ReDim RowNo(SheetNo.Length - 1)
        For i As Integer = 0 To SheetNo.GetUpperBound(0)
            XlsCrt.SheetNo = SheetNo(i)
            RowNo(i) = XlsCrt.GetMaxData(MaxEndPoint.MaxPoint).Y
        Next
        ' On the bulletin sheet, columns 12 to 15 of the row below the last used row are set to 0.
        XlsCrt.SheetNo = SheetNo(5)
        For i As Integer = 12 To 15
            XlsCrt.Cell("A1", i, RowNo(5) + 1).Long = 0
        Next
    End Sub

End Class
