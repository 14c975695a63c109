' Routes keyboard shortcuts for the scoring form. Each KeyDown is reduced to a modifier code
' (none, Shift, Ctrl, Alt, or any combination) plus a key, and each key runs the same action
' routine a button would. Each shortcut is guarded by that button's Enabled state or its panel's
' Visible state, so it acts only when the matching on-screen control could. The handler marks the
' event handled and suppresses the keypress for some letters, and ProcessMnemonic lets access keys
' fire only with Alt held, so plain letters stay shortcuts. Option Compare Text makes string
' comparisons here, such as the GameStop caption check, case-insensitive.
Option Compare Text

Imports CharConvSpl

Imports CultureInfo = System.Globalization.CultureInfo

Partial Public Class SlingShotMain
    Inherits Form


    ''' <summary>
    ''' The modifier state is read first, then the handler branches on KeyCode. Within a branch,
    ''' Modify picks the variant passed to the action routine, and a Modify value the branch has no
    ''' case for does nothing.
    ''' </summary>
    Private Sub SlingShotMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim Target As Keys
        Dim Modify As Integer
        Dim ci As Integer


        ' TextBox1 is cleared on every key press, before any branch runs.
        TextBox1.Text = ""
        Modify = 0

        ' The modifiers are compared by exact equality, so Shift+Ctrl yields 4, which most
        ' branches never accept.
        Dim m As Keys
        m = e.Modifiers

        If m = 0 Then
            Modify = 0

        ElseIf m = Keys.Shift Then
            Modify = 1

        ElseIf m = Keys.Control Then
            Modify = 2

        ElseIf m = Keys.Alt Then
            Modify = 3

        Else
            Modify = 4
        End If

        Target = e.KeyCode

        ' Top-row digits only. KeyValue for D1 to D9 is 49 to 57, so subtracting Asc("0") gives 1
        ' to 9, e.g. D3 gives 51 - 48 = 3.
        ' With Shift or Ctrl held, KeyCode is used: on Mono KeyValue carries the modifier bits.
        If Target >= Keys.D1 And Target <= Keys.D9 Then


            ' With no modifier, a digit enters a hit direction when hitDir is non-negative, and
            ' otherwise an out in out-input mode. Shift and Ctrl pass 2 and 3 as OutCheck's first
            ' argument. Example: Shift+D4 gives 52 - 48 = 4, so the call is OutCheck(2, "4",
            ' True).
            Select Case Modify
                Case 0
                    If 0 <= hitDir = True Then
                        ' ターゲット方向の入力モードならば
                        Put_HitDirection(e.KeyValue - Asc("0"), 1)
                    ElseIf TableLayoutPanel4.Enabled = True _
                            And INextA.Enabled = False _
                            And BNextA.Enabled = False Then
                        ' Outの入力モードならば

                        OutCheck(Modify + 1, "" & e.KeyValue - Asc("0"), True)
                    End If

                Case 1
                    ' Outの入力モードならば
                    If TableLayoutPanel4.Enabled = True _
                             And INextA.Enabled = False _
                             And BNextA.Enabled = False Then
                        OutCheck(Modify + 1, "" & e.KeyCode - Asc("0"), True)
                    End If

                ' Ctrl needs only INextA disabled and the GameStop caption matching; unlike Shift,
                ' it does not check TableLayoutPanel4.
                Case 2
                    If INextA.Enabled = False _
                        And GameStop.Text = "中断(&X)" Then
                        OutCheck(Modify + 1, "" & e.KeyCode - Asc("0"), True)
                    End If

            End Select

        ElseIf Target = Keys.E Then
            ' The E keypress is suppressed unless Alt is held and GameEnd is enabled, so only
            ' Alt+E reaches ProcessMnemonic. X is handled the same way with GameStop.
            If Modify <> 3 _
            Or GameEnd.Enabled = False Then
                e.SuppressKeyPress = True
            End If

        ElseIf Target = Keys.X Then
            If Modify <> 3 _
            Or GameStop.Enabled = False Then
                e.SuppressKeyPress = True
            End If

        ElseIf Target = Keys.T Or Target = Keys.C Then
            ' Only no modifier or Shift is accepted. Without the R2023 bit in DataVer, T and C
            ' both call with (0, 0). With the bit set, T passes 0 and C passes 1, and Shift passes
            ' 1 as the second argument.
            If Modify < 2 And TRButtonA1.Enabled = True Then

                If (DataVer And R2023) = 0 Then
                    TempolaryRunner23(0, 0)

                Else
                    TempolaryRunner23(If(e.KeyCode = Keys.T, 0, 1), If((DataVer And R2023) = 0, 0, Modify))

                End If
            End If
        ElseIf Target >= Keys.F1 And Target <= Keys.F8 Then


            Select Case Modify
                Case 0
                    ' F1 to F8 map to slots 0 to 7; for example, F3 gives 114 - 112 = 2. CmdCode
                    ' turns the slot into a UserButton index, which is checked against the array
                    ' bounds so an out-of-range code does nothing.
                    ci = e.KeyValue - Keys.F1

                    If UserButton.GetLowerBound(0) <= CmdCode(ci) _
                        And UserButton.GetUpperBound(0) >= CmdCode(ci) Then
                        If UserButton(CmdCode(ci)).Enabled = True Then
                            ' Out0A is routed to Out0_Exec(0) rather than clicked like the other
                            ' user buttons.
                            If UserButton(CmdCode(ci)) Is Out0A Then
                                Out0_Exec(0)
                            Else

                                UserButton(CmdCode(ci)).PerformClick()
                            End If
                        End If

                    End If


                ' Shift edits row 0 and Ctrl edits row 1 of PositionT, UNCombo and PlayerC, and
                ' the F-key slot ci picks the column to focus.
                Case 1, 2
                    ci = e.KeyCode - Keys.F1
                    With PositionT
                        ' Hidden controls in the row drop out of the tab order, so tabbing from
                        ' the focused cell visits only visible entries.
                        For i = PositionT.GetLowerBound(1) To .GetUpperBound(1)
                            PositionT(Modify - 1, i).TabStop = PositionT(Modify - 1, i).Visible
                            UNCombo(Modify - 1, i).TabStop = UNCombo(Modify - 1, i).Visible
                            PlayerC(Modify - 1, i).TabStop = PlayerC(Modify - 1, i).Visible

                        Next

                    End With

                    PositionT(Modify - 1, ci).Focus()
                    EditFlag(Modify - 1) = True


            End Select

        ElseIf Target = Keys.F9 Then
            ' Kill_Exec receives 1, 2 or 3 for no modifier, Shift and Ctrl.
            If Modify <= 2 Then
                If KillA.Enabled = True Then
                    Kill_Exec(Modify + 1, False)

                End If
            End If

        ElseIf Target = Keys.F10 Then
            If Go0A.Enabled = True Then
                Select Case Modify
                    Case 0
                        ' Plain F10 requires an earlier runner-out entry, meaning ChangeCode is
                        ' positive and fcPos is non-empty; otherwise a warning is shown.
                        If 0 < ChangeCode _
                            And fcPos <> "" Then
                            Go0_Exec(0, False)
                        Else

                            MessageBox.Show(Me, "走者アウトの入力がありません。", "野手選択", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                    Case 1


                        If OutLabel.Visible = True Then
                            If RunnerCheck() = True Then
                                ' Shift clears any pending runner-out entry before calling
                                ' Go0_Exec(2), and only when RunnerCheck reports a runner on base.
                                ChangeCode = 0
                                fcPos = ""
                                Go0_Exec(2, False)
                            Else
                                MessageBox.Show(Me, "無走者です。", "野手選択", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        Else
                            ' Exit Sub here and in the Ctrl case skips the e.Handled assignment at
                            ' the end, so the key is left unhandled when OutLabel is hidden.
                            Exit Sub
                        End If


                    Case 2
                        '失策出塁
                        If OutLabel.Visible = True Then
                            If errPos1 = "" Then
                                MessageBox.Show(Me, "失策の入力がありません。", "失策出塁", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else

                                Go0_Exec(1, False)
                            End If
                        Else
                            Exit Sub
                        End If


                End Select

            End If
        ElseIf Target = Keys.F11 Then
            ' BaseOnBalls receives 0 for no modifier and 1 for Shift.
            If Modify <= 1 Then
                If BoBallsA.Enabled = True Then
                    BaseOnBalls(Modify, False)
                End If
            End If

        ElseIf Target = Keys.F12 Then
            If InterFA.Enabled = True Then
                If Modify < 2 Then
                    ' No modifier and Shift pass 2 and 3 to Obst_Exec, while Ctrl calls
                    ' Illegal_Batted instead.
                    Obst_Exec(Modify + 2, 0, False)
                ElseIf Modify = 2 Then
                    Illegal_Batted(0)
                End If
            End If


        ElseIf Target = Keys.OemPeriod Then
            If Modify = 2 Then
                If SubForm.NextButton.Visible = True _
                    And SubForm.NextButton.Enabled = True Then
                    ' Ctrl+period and Ctrl+comma act on SubForm's buttons, each passing
                    ' MouseButtons.Middle as the button argument.
                    NEXT_Exec(MouseButtons.Middle, True)
                End If
            End If

        ElseIf Target = Keys.Oemcomma Then
            If Modify = 2 Then
                If SubForm.PUNDO.Enabled = True Then

                    PUNDO_Exec(MouseButtons.Middle, True)

                End If
            End If

        ElseIf Target = Keys.B Then
            If BallButtonA.Enabled = True Then

                Select Case Modify
                    Case 0
                        Ball_Excec(0)

                    Case 1
                        ' Shift+B is accepted only when DataVer has the R2024 bit; Shift+S is
                        ' gated the same way.
                        If (DataVer And R2024) <> 0 Then
                            Ball_Excec(1)

                        End If

                End Select

            End If
        ElseIf Target = Keys.S Then
            Select Case Modify
                ' Alt+S is left unsuppressed so the S mnemonic can run. Every other S combination
                ' is suppressed, even when StrikeButtonA is disabled.
                Case 3
                    Exit Select
                Case 0
                    If StrikeButtonA.Enabled = True Then
                        Strike_Exec(0)
                    End If
                    e.SuppressKeyPress = True

                Case 1
                    If (DataVer And R2024) <> 0 _
                    And StrikeButtonA.Enabled = True Then
                        Strike_Exec(1)
                    End If
                    e.SuppressKeyPress = True

                Case Else
                    e.SuppressKeyPress = True
            End Select
        ElseIf Target = Keys.F Then
            Select Case Modify
                Case 0
                    If FoulButtonA.Enabled = True Then
                        FoulBall()

                    End If
            End Select
        ElseIf Target = Keys.N Then
            If Modify = 0 Then

                ' BNextA takes precedence when both next buttons are enabled.
                If BNextA.Enabled = True Then
                    BNextA.PerformClick()
                ElseIf INextA.Enabled = True Then
                    iNext_Exec(False)
                End If
            End If

        ElseIf Target = Keys.W Then
            If Modify < 2 Then
                If WPButtonA.Enabled = True Then
                    ' W and P share WPButton_Exec, with first argument 0 for W and 1 for P.
                    WPButton_Exec(0, Modify, False)
                End If
            End If
        ElseIf Target = Keys.P Then
            ' Alt+P with PHButtonA enabled does nothing here and leaves the keypress to the
            ' mnemonic. Every other P combination is suppressed, and no modifier or Shift also
            ' runs WPButton_Exec when PBButtonA is enabled.
            If Modify = 3 And PHButtonA.Enabled = True Then
            ElseIf Modify < 2 Then

                If PBButtonA.Enabled = True Then

                    WPButton_Exec(1, Modify, False)
                    e.SuppressKeyPress = True

                Else
                    e.SuppressKeyPress = True
                End If

            Else
                e.SuppressKeyPress = True
            End If

        ElseIf Target = Keys.I Then
            If Modify <= 2 Then
                If IPButtonA.Enabled = True Then
                    IPButton_Exec(Modify, 0, False)
                End If
            End If

        ElseIf Target = Keys.L Then
            If Modify < 2 Then
                ' 盗塁ボタン
                If TableLayoutPanel1.Visible = True _
                And Go1.Enabled = True Then

                    ' L, K and J steal toward bases 1, 2 and 3. Each needs its base panel visible
                    ' and its Go button enabled.
                    Steal_Exec(Modify, 1, 0)


                End If
            End If
        ElseIf Target = Keys.K Then
            If Modify < 2 Then
                If TableLayoutPanel2.Visible = True _
                    And Go2.Enabled = True Then
                    Steal_Exec(Modify, 2, 0)

                End If
            End If

        ElseIf Target = Keys.J Then
            If Modify < 2 Then
                If TableLayoutPanel3.Visible = True _
                    And Go3.Enabled = True Then
                    Steal_Exec(Modify, 3, 0)

                End If
            End If

        ElseIf Target = Keys.Z Then
            If Modify = 0 Then
                If TableLayoutPanel1.Visible = True _
                     And Out1.Enabled = True Then
                    ' Z, A and Q record outs on bases 1, 2 and 3 through each panel's Out button,
                    ' with no modifier only.
                    Out1.PerformClick()
                End If
            End If
        ElseIf Target = Keys.A Then
            If Modify = 0 Then
                If TableLayoutPanel2.Visible = True _
                        And Out2.Enabled = True Then
                    Out2.PerformClick()
                End If


            End If

        ElseIf Target = Keys.Q Then
            If Modify = 0 Then
                If TableLayoutPanel3.Visible = True _
                        And Out3.Enabled = True Then
                    Out3.PerformClick()
                End If

            End If
        End If
        ' Every path that does not exit early marks the key as handled.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Only Alt+letter reaches the mnemonics. On Windows, KeyDown's SuppressKeyPress keeps a plain
    ''' S, P, E or X from 守備交代 and the other buttons, and a menu takes a letter only with Alt;
    ''' Mono hands the letter on to both.
    ''' </summary>
    Protected Overrides Function ProcessMnemonic(charCode As Char) As Boolean
        ' ModifierKeys reads the keyboard state at the moment of the call, not from a key event.
        Return (ModifierKeys And Keys.Alt) = Keys.Alt AndAlso MyBase.ProcessMnemonic(charCode)
    End Function

End Class
