' Runs the scoring form's lineup and game-control events. Lineup combo edits are colored against
' the starting lineup during a game, or mark the slot after a DP entry before it. The three
' runner-out buttons build Japanese and English play text and let RunnerOut decide; only on
' success do they record an undo entry and four play-by-play lines under one new PlayIndex.
' Entering a game number reloads the tie-break inning and, if confirmed, the stored batting order,
' then narrows the roster arrays to match it. Suspend and resume save and restore panel enabled
' states and the clock, and Home_IN keeps static batter state between calls. Option Compare Text
' makes every "=" and "<>" string test below case-insensitive.
Option Compare Text

Imports CharConvSpl.CharConv
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports CustomButton
Imports System.threading

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for all twenty lineup combo boxes; the control's number comes from its name,
    ''' so a new box must keep the "pComboBoxNN" naming or Integer.Parse throws.
    ''' </summary>
    Private Sub pComboBox00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        pComboBox00.TextChanged, pComboBox01.TextChanged, pComboBox02.TextChanged, pComboBox03.TextChanged, pComboBox04.TextChanged, pComboBox05.TextChanged, pComboBox06.TextChanged, _
        pComboBox07.TextChanged, pComboBox08.TextChanged, pComboBox09.TextChanged, _
        pComboBox10.TextChanged, pComboBox11.TextChanged, pComboBox12.TextChanged, pComboBox13.TextChanged, pComboBox14.TextChanged, pComboBox15.TextChanged, pComboBox16.TextChanged, _
        pComboBox17.TextChanged, pComboBox18.TextChanged, pComboBox19.TextChanged

        Dim pCombo As ComboBox = CType(sender, ComboBox)
        '
        Dim Pos As Integer = Integer.Parse(pCombo.Name.Replace("pComboBox", ""))
        ' PositionT.Length \ 2 is the slot count per team. If PositionT holds 20 cells,
        ' pComboBox13 gives Division 13 \ 10 = 1 (second team) and Pos 13 Mod 10 = 3.
        Dim Division As Integer = Pos \ (PositionT.Length \ 2)
        Pos = Pos Mod (PositionT.Length \ 2)
        '
        If Game Then
            '
            '試合中、スタート時と同一ならば標準色（色無し）、異なるならば赤色
            '
            If pCombo.Text = OldPosition(Division)(0, Pos) Then
                ' OldPosition(Division)(0, Pos) holds the starting value. Typing the original text
                ' back clears the red marking.
                pCombo.BackColor = SystemColors.Control
            Else
                pCombo.BackColor = Color.Red '変更
            End If
        Else
            '
            '試合中でない場合は、DP選手の次の打順ラベルに枠線を付ける
            '
            If Pos < PositionT.GetUpperBound(1) Then
                ' The guard keeps Pos + 1 inside OrderLabel, so the last slot never marks a label.
                ' The border is also cleared whenever the text stops being "DP"; "dp" still
                ' matches because of Option Compare Text.
                OrderLabel(Division, Pos + 1).BorderStyle = If("DP" = pCombo.Text, BorderStyle.FixedSingle, BorderStyle.None)
            End If
        End If
        '
    End Sub

    ''' <summary>
    ''' The body is empty, so Validating on these boxes never sets e.Cancel and focus always moves
    ''' on.
    ''' </summary>
    Private Sub TextBox00_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        pComboBox00.Validating, pComboBox01.Validating, pComboBox02.Validating, pComboBox03.Validating, pComboBox04.Validating, pComboBox05.Validating, pComboBox06.Validating, _
        pComboBox07.Validating, pComboBox08.Validating, pComboBox09.Validating, _
        pComboBox10.Validating, pComboBox11.Validating, pComboBox12.Validating, pComboBox13.Validating, pComboBox14.Validating, pComboBox15.Validating, pComboBox16.Validating, _
        pComboBox17.Validating, pComboBox18.Validating, pComboBox19.Validating

    End Sub

    Private Sub ComboBox00_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        ComboBox00.Validating, ComboBox01.Validating, ComboBox02.Validating, ComboBox03.Validating, ComboBox04.Validating, ComboBox05.Validating, ComboBox06.Validating, ComboBox07.Validating, ComboBox08.Validating, ComboBox09.Validating, _
        ComboBox10.Validating, ComboBox11.Validating, ComboBox12.Validating, ComboBox13.Validating, ComboBox14.Validating, ComboBox15.Validating, ComboBox16.Validating, ComboBox17.Validating, ComboBox18.Validating, ComboBox19.Validating

    End Sub

    ''' <summary>
    ''' First-runner out. The runner label holds a 1-based batting-order number; minus 1 it picks
    ''' the UNCombo slot, whose SelectedIndex is the PName row. Column 0 gives the Japanese name and
    ''' column 4 the English one.
    ''' </summary>
    Private Sub Out1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Out1.Click
        '
        '一塁走者アウト ボタン
        '
        Dim BP As Integer
        ' The base position is scaled by 1024 before it goes to XUndone. A location of 2 gives
        ' 2048.
        BP = Get_BPLocation() * 1024
        Dim strF As String
        Dim strP As String
        ' The True/False pair returns the fielder text used in the Japanese and the English
        ' play-by-play.
        strF = get_APplayer(True, "")
        strP = get_APplayer(False, "")
        ' Integer.Parse throws if the first-base runner label does not hold a number.
        Dim strX1 = "一塁走者 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 1).Text) - 1).SelectedIndex, 4) & " アウト"
        Dim strText As String = "一塁走者 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 1).Text) - 1).SelectedIndex, 0) & " アウト"
        Dim strEText As String
        strEText = "R1 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 1).Text) - 1).SelectedIndex, 4) & " out"
        Dim strMes(2) As String
        ' The two SubForm text boxes are joined with ">" for the undo caption. strMes(1) and
        ' strMes(2) keep "0" and "" unless RunnerOut succeeds.
        strMes(0) = SubForm.RichTextBox1.Text + ">" + SubForm.RichTextBox2.Text
        '
        strMes(1) = "0"
        strMes(2) = ""
        Dim retC As Integer = 0
        ' RunnerOut fills retC. A False result leaves no undo entry and no play-by-play.
        If RunnerOut(1, retC) Then
            strMes(1) = retC.ToString
            strMes(2) = strF.Substring(strF.IndexOf("刺殺:") + 3, 1) ' "Ｐ"
            ChangeCode = retC

            ' The fielder code is the single character after "補殺:" when an assist is present,
            ' otherwise after "刺殺:". The +3 skips the three-character marker. For "刺殺:6 補殺:4",
            ' fcPos is "4".
            fcPos = strF.Substring(strF.IndexOf(If(0 <= strF.IndexOf("補殺"), "補殺:", "刺殺:")) + 3, 1)
            ' The last slot ends as fcPos, so the assisting fielder wins over the putout fielder
            ' whenever an assist is recorded.
            strMes(strMes.GetUpperBound(0)) = fcPos
            ' PlayIndex is bumped once before the undo entry and all four play-by-play calls, so
            ' they share one index. Code 7 marks a first-runner out; Out2 and Out3 use 8 and 9.
            PlayIndex += 1
            XUndone(0, PlayIndex, "一走アウト(" & strMes(0) & ")", 7, BP, strMes, True)
            ' True calls take the Japanese texts and False calls the English ones. Each language
            ' gets a runner line followed by a fielder line.
            Create_PlayByPlay(True, 1, PlayIndex, 1, strText, "")
            Create_PlayByPlay(True, 5, PlayIndex, 2, strF, "")
            Create_PlayByPlay(False, 1, PlayIndex, 1, strEText, "")
            Create_PlayByPlay(False, 5, PlayIndex, 2, strP, "")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as Out1_Click for the second-base runner, with base 2 and undo code 8.
    ''' </summary>
    Private Sub Out2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Out2.Click
        '
        '二塁走者アウト ボタン
        '
        Dim BP As Integer
        BP = Get_BPLocation() * 1024
        Dim strF As String
        Dim strP As String
        strF = get_APplayer(True, "")
        strP = get_APplayer(False, "")
        Dim strText As String
        strText = "二塁走者 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 2).Text) - 1).SelectedIndex, 0) & " アウト"
        Dim strEText As String
        strEText = "R2 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 2).Text) - 1).SelectedIndex, 4) & " out"
        Dim strMes(2) As String
        strMes(0) = SubForm.RichTextBox1.Text + ">" + SubForm.RichTextBox2.Text
        Dim retC As Integer = 0
        strMes(1) = "0"
        strMes(2) = ""

        If RunnerOut(2, retC) Then
            strMes(1) = retC.ToString
            strMes(2) = strF.Substring(strF.IndexOf("刺殺:") + 3, 1) ' "Ｐ"
            ChangeCode = retC
            fcPos = strF.Substring(strF.IndexOf(If(0 <= strF.IndexOf("補殺"), "補殺:", "刺殺:")) + 3, 1)
            strMes(strMes.GetUpperBound(0)) = fcPos
            PlayIndex += 1
            XUndone(0, PlayIndex, "二走アウト(" & strMes(0) & ")", 8, BP, strMes, True)
            Create_PlayByPlay(True, 1, PlayIndex, 1, strText, "")
            Create_PlayByPlay(True, 5, PlayIndex, 2, strF, "")
            Create_PlayByPlay(False, 1, PlayIndex, 1, strEText, "")
            Create_PlayByPlay(False, 5, PlayIndex, 2, strP, "")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Out1_Click for the third-base runner, with base 3 and undo code 9.
    ''' </summary>
    Private Sub Out3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Out3.Click
        '
        '三塁走者アウト ボタン
        '
        Dim BP As Integer
        BP = Get_BPLocation() * 1024
        Dim strF As String
        Dim strP As String
        strF = get_APplayer(True, "")
        strP = get_APplayer(False, "")
        Dim strText As String
        strText = "三塁走者 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 3).Text) - 1).SelectedIndex, 0) & " アウト"
        Dim strEText As String
        strEText = "R3 " & PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, 3).Text) - 1).SelectedIndex, 4) & " out"
        Dim strMes(2) As String
        strMes(0) = SubForm.RichTextBox1.Text + ">" + SubForm.RichTextBox2.Text
        Dim retC As Integer = 0
        strMes(1) = "0"
        strMes(2) = ""
        If RunnerOut(3, retC) Then
            strMes(1) = retC.ToString
            strMes(2) = strF.Substring(strF.IndexOf("刺殺:") + 3, 1) ' "Ｐ"
            ChangeCode = retC
            fcPos = strF.Substring(strF.IndexOf(If(0 <= strF.IndexOf("補殺"), "補殺:", "刺殺:")) + 3, 1)
            strMes(strMes.GetUpperBound(0)) = fcPos
            PlayIndex += 1
            XUndone(0, PlayIndex, "三走アウト(" & strMes(0) & ")", 9, BP, strMes, True)
            Create_PlayByPlay(True, 1, PlayIndex, 1, strText, "")
            Create_PlayByPlay(True, 5, PlayIndex, 2, strF, "")
            Create_PlayByPlay(False, 1, PlayIndex, 1, strEText, "")
            Create_PlayByPlay(False, 5, PlayIndex, 2, strP, "")
        End If
    End Sub

    ''' <summary>
    ''' A negative GNo changes nothing except refreshing GameNoCombo. Reloading happens only when
    ''' GNo differs from the current GameNo, so entering the same number again does not repeat the
    ''' database reads or the prompt.
    ''' </summary>
    Private Sub Enter_GameNo(ByVal GNo As Integer)
        '
        '試合番号を設定する
        '
        If 0 <= GNo Then
            '
            If GNo <> GameNo Then
                GameInfo.TextBox1.BackColor = SystemColors.Control
                GameInfo.TextBox1.Text = GNo.ToString
                GameInfo.TextBox1.BackColor = Color.LightGreen
                ' Both team combos are cleared first, so a team whose label is blank or has no
                ' match in TeamNo is left unselected.
                TeamCombo0.SelectedIndex = -1
                TeamCombo1.SelectedIndex = -1
                Dim TLabel() As Label = New Label() {GameInfo.Team0Label, GameInfo.Team1Label}
                For Ti As Integer = TLabel.GetLowerBound(0) To TLabel.GetUpperBound(0)
                    If TLabel(Ti).Text <> "" Then
                        ' Team labels must hold integers. The first TeamNo entry equal to the
                        ' label decides the selected index.
                        Dim TNo0 As Integer = Integer.Parse(TLabel(Ti).Text)
                        For Tp As Integer = TeamNo.GetLowerBound(0) To TeamNo.GetUpperBound(0)
                            If TNo0 = TeamNo(Tp) Then
                                TeamC(Ti).SelectedIndex = Tp
                                Exit For
                            End If
                        Next Tp
                    End If
                Next Ti
                '
                Tie_Break(1) = Tie_Break(0)
                Dim DS As New DataSet
                Dim stf As String = "GInfo"
                ' Tie_Break(1) falls back to Tie_Break(0) when the query fails, returns no rows or
                ' holds DBNull.
                If Get_DataSet(ConnStr + Windmill, "SELECT 試合タイブレーカー FROM 試合情報 WHERE 試合番号=" & GNo.ToString, stf, DS) Then
                    If 0 < DS.Tables(stf).Rows.Count Then
                        With DS.Tables(stf)
                            If Not IsDBNull(.Rows(0).Item(0)) Then
                                Tie_Break(1) = CInt(.Rows(0).Item(0))
                            End If
                        End With
                    End If
                End If
                ' The game's tie-break inning is capped at the default. A default of 8 with 10
                ' stored gives 8.
                If Tie_Break(1) > Tie_Break(0) Then Tie_Break(1) = Tie_Break(0)
                BreakIn.Text = Tie_Break(1).ToString
                '
                stf = "BOrder"
                ' The same DataSet gets a second table named "BOrder". Only its first row is used.
                If Get_DataSet(ConnStr + Windmill, "SELECT * FROM Ｔ打順表 WHERE 試合番号=" & GNo.ToString, stf, DS) Then
                    If 0 < DS.Tables(stf).Rows.Count Then
                        ' StrConv with vbWide shows the game number in full-width digits in the
                        ' prompt.
                        If DialogResult.Yes = MessageBox.Show(Me, "試合番号：" + StrConv(GNo.ToString, vbWide) _
                                + Environment.NewLine + "打順表データがあります。" + Environment.NewLine + "読込みしますか？", "打順表", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Information) Then
                            With DS.Tables(stf)
                                For Tp As Integer = TeamC.GetLowerBound(0) To TeamC.GetUpperBound(0)
                                    If TeamC(Tp).SelectedIndex >= 0 Then
                                        ' Up to 30 names per team are read from columns Tp * 100 +
                                        ' Pi + 47: 47 to 76 for team 0 and 147 to 176 for team 1.
                                        ' Null cells are skipped, so NP is packed from index 0.
                                        Dim NP(29) As String
                                        ' Nc starts one below the lower bound, so after the loop
                                        ' it is the last filled index; ten names leave Nc = 9.
                                        Dim Nc As Integer = NP.GetLowerBound(0) - 1
                                        For Pi As Integer = NP.GetLowerBound(0) To NP.GetUpperBound(0)
                                            If Not IsDBNull(.Rows(0).Item(Tp * 100 + Pi + 47)) Then
                                                Nc += 1
                                                NP(Nc) = .Rows(0).Item(Tp * 100 + Pi + 47).ToString
                                            End If
                                        Next Pi
                                        ' The roster is narrowed only when at least nine names
                                        ' were read (Nc >= 8) and Nc is below the roster's last
                                        ' row index.
                                        If (8 <= Nc) And (Nc < PName(Tp).GetUpperBound(0)) Then
                                            '
                                            ReDim Preserve NP(Nc)
                                            ' New roster and batting arrays keep the original
                                            ' column counts. They are sized for every stored name,
                                            ' but filled only with matches.
                                            Dim pn(Nc, PName(Tp).GetUpperBound(1)) As String
                                            Dim bt(Nc, Batting(Tp).GetUpperBound(1)) As Integer
                                            Dim pni(Nc) As String
                                            Dim pnu(Nc) As String
                                            ' From here Nc counts matched roster rows instead of
                                            ' stored names.
                                            Nc = 0
                                            '
                                            For Pi2 As Integer = PName(Tp).GetLowerBound(0) To PName(Tp).GetUpperBound(0) Step 1
                                                ' The outer loop walks the roster, so the narrowed
                                                ' lists keep roster order, not stored order. A
                                                ' roster row matches on column 2, and Exit For stops
                                                ' after the first hit, so each roster row is copied
                                                ' at most once.
                                                For Pi As Integer = NP.GetLowerBound(0) To NP.GetUpperBound(0) Step 1
                                                    If PName(Tp)(Pi2, 2) = NP(Pi) Then
                                                        pni(Nc) = PName(Tp)(Pi2, 2)
                                                        pnu(Nc) = PName(Tp)(Pi2, 0)
                                                        For Pi3 As Integer = pn.GetLowerBound(1) To pn.GetUpperBound(1)
                                                            pn(Nc, Pi3) = PName(Tp)(Pi2, Pi3)
                                                        Next Pi3
                                                        For Pi3 As Integer = bt.GetLowerBound(1) To bt.GetUpperBound(1)
                                                            bt(Nc, Pi3) = Batting(Tp)(Pi2, Pi3)
                                                        Next Pi3
                                                        Nc += 1
                                                        Exit For
                                                    End If
                                                Next Pi
                                            Next Pi2
                                            ' The two item lists are trimmed to the matched count.
                                            ' With no matches Nc is 0 and they become empty
                                            ' arrays.
                                            ReDim Preserve pni(Nc - 1)
                                            ReDim Preserve pnu(Nc - 1)
                                            '
                                            For Pi As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) Step 1
                                                ' Every order slot gets the same lists: column 2
                                                ' values in UNCombo and column 0 values in PlayerC.
                                                ' Only the last PlayerC slot gets an extra blank
                                                ' item.
                                                UNCombo(Tp, Pi).Items.Clear()
                                                UNCombo(Tp, Pi).Items.AddRange(pni)
                                                PlayerC(Tp, Pi).Items.Clear()
                                                PlayerC(Tp, Pi).Items.AddRange(pnu)
                                            Next Pi
                                            PlayerC(Tp, PlayerC.GetUpperBound(1)).Items.Add("")
                                            ' PName and Batting are replaced with the narrowed
                                            ' copies, so a combo's SelectedIndex keeps matching
                                            ' its PName row. The runner-out handlers rely on this
                                            ' when they look up names.
                                            PName(Tp) = pn.Clone
                                            Batting(Tp) = bt.Clone
                                            '
                                        End If
                                        '
                                        For Pi As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) Step 1
                                            ' Each slot's name and position come from columns Pi +
                                            ' 47 and Pi + 77 of the team's block. A position is
                                            ' written only when that slot also has a name.
                                            If Not IsDBNull(.Rows(0).Item(Tp * 100 + Pi + 47)) Then
                                                UNCombo(Tp, Pi).Text = .Rows(0).Item(Tp * 100 + Pi + 47).ToString
                                                UNCombo(Tp, Pi).BackColor = SystemColors.Control
                                                If Not IsDBNull(.Rows(0).Item(Tp * 100 + Pi + 77)) Then
                                                    PositionT(Tp, Pi).Text = .Rows(0).Item(Tp * 100 + Pi + 77).ToString
                                                    PositionT(Tp, Pi).BackColor = SystemColors.Control
                                                End If
                                            End If
                                        Next Pi
                                    End If
                                Next Tp
                            End With
                        End If
                    End If
                End If
            End If
            ' GameNo is updated even when no reload took place, and the first team combo is
            ' enabled.
            GameNo = GNo
            TeamCombo0.Enabled = True
            If Label115.Text <> "一塁側" Then '明示的にセンター表（内外野位置）を選択済みでなければ
                Bench_Change()
            End If
        End If
        ' A GameNo of zero is shown as an empty combo.
        GameNoCombo.Text = If(GameNo = 0, "", GameNo.ToString)
    End Sub

    Private Function RunnerCheck() As Boolean

        ' True when any of the three runner panels is visible. Or evaluates all three operands.
        RunnerCheck = TableLayoutPanel1.Visible Or TableLayoutPanel2.Visible Or TableLayoutPanel3.Visible
    End Function

    Private Sub WPcheck1()
        '
        WPmode = If(3 = (BallLabel.Text.Length), 1, 0)
        ' With any runner panel visible, Or 3 sets bits 1 and 2 together, so both the ball and
        ' strike variants are offered.
        If RunnerCheck() Then
            WPmode = WPmode Or 3
        End If
        ' Bit 2 is also set when StrikeLabel has two characters and either OutLabel has two
        ' characters or the first runner panel is hidden.
        If (2 = StrikeLabel.Text.Length) And ((2 = OutLabel.Text.Length) Or Not TableLayoutPanel1.Visible) Then
            WPmode = WPmode Or 2
        End If
        Dim tipText As String = ""
        ' Bit 1 adds the left-click (ball) line and bit 2 the right-click (strike) line. The
        ' passed-ball tooltip reuses the same text with 暴投 replaced by 捕逸. With no runners and a
        ' three-character BallLabel, WPmode is 1 and only the ball line appears.
        If 1 = (WPmode And 1) Then
            tipText = "左：暴投（ボール）"
        End If
        If 2 = (WPmode And 2) Then
            tipText = If("" = tipText, "", tipText + vbCrLf) + "右：暴投（ストライク）"
        End If
        ToolTip1.SetToolTip(WPButtonA, tipText)
        ToolTip1.SetToolTip(PBButtonA, tipText.Replace("暴投", "捕逸"))

        ' Both buttons are enabled only while INextA is disabled, some mode bit is set and
        ' OutLabel is visible.
        WPButtonA.CtmEnabled = ((INextA.Enabled = False) And (WPmode <> 0)) And (OutLabel.Visible)
        PBButtonA.CtmEnabled = ((INextA.Enabled = False) And (WPmode <> 0)) And (OutLabel.Visible)
    End Sub

    ''' <summary>
    ''' The two Static variables keep the last batter and his index across calls. Every call returns
    ''' them as "batter,index", which a later call can pass back to restore the state.
    ''' </summary>
    Private Function Home_IN(ByVal strBatter As String, ByRef Mode As Integer) As String
        '
        'ホームインした打者の印字情報として腺文字列を戻す
        'Modeの16ビットがオンの時に処理し、下位ビットで打点確認の応答を与える（Home_IN関数の呼出し時に引数として与える）
        Static PreviousBatter As String = ""
        Static BI As Integer = 0

        ' Nothing changes unless bit 16 of Mode is set.
        If Mode And 16 Then
            If "GO" = strBatter Then
                If "" <> PreviousBatter Then
                    ' Yes Or No masks Mode's low bits. If Mode is 16 the mask gives 0 and the user
                    ' is asked. 16 plus DialogResult.Yes or No answers without a prompt. The
                    ' answer is written back to Mode, which drops bit 16, so the caller can replay
                    ' it.
                    Dim MB As DialogResult = Mode And (Windows.Forms.DialogResult.Yes Or Windows.Forms.DialogResult.No)
                    If (Mode And (Windows.Forms.DialogResult.Yes Or Windows.Forms.DialogResult.No)) = 0 Then
                        MB = MessageBox.Show(Me, "進塁は" + StrConv(PreviousBatter, vbWide) & "番打者の打点ですか？ ", "得点状況", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                    Mode = MB
                    Select Case MB
                        ' On Yes, the runner advance is credited as an RBI: counter 15 for player
                        ' BI is increased, and the real play and the inning record are updated as
                        ' well.
                        Case Windows.Forms.DialogResult.Yes
                            RunnerGo(3, False)
                            intCountUp(InningTB, BI, 15, 1, False)
                            PutRealPlay(BI, "", 1, True)
                            InningRecUp(InningCt, 15, 0, 1)

                        Case Windows.Forms.DialogResult.No
                            RunnerGo(3, False)
                        Case Else
                    End Select
                Else
                    RunnerGo(3, False)
                End If
            Else
                ' Without a comma, strBatter is a batting-order number and BI is looked up with
                ' PlayerIndex; an empty string gives BI 0. With a comma it is a returned pair:
                ' "3,5" sets batter "3" and BI 5.
                If -1 = strBatter.IndexOf(",") Then
                    PreviousBatter = strBatter
                    BI = If("" = PreviousBatter, 0, PlayerIndex(InningTB, Integer.Parse(PreviousBatter), 1))
                Else
                    PreviousBatter = Split(strBatter, ",")(0)
                    BI = Integer.Parse(Split(strBatter, ",")(1))
                End If
            End If
        End If
        Return PreviousBatter & "," & BI.ToString
    End Function

    Private Sub GameStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GameStop.Click
        ' The button caption decides the mode: when it already reads the resume text, True is
        ' passed to resume, otherwise False to suspend. xMode is True either way.
        Suspended0(GameStop.Text = "再開(&X)", True)
    End Sub

    Private Sub Suspended0(ByVal Mode As Boolean, Optional ByVal xMode As Boolean = False)
        '試合の中断を行う  Modeは, 中断=False, 再開=True
        Static StopTime As Date = Now '試合中断時

        '中断ボタン    
        If Mode = False Then
            ' Suspension is refused while OutCheck reports an unfinished out entry. The early exit
            ' leaves the button, timer and GameEnd untouched.
            If OutCheck(16, "", True) = False Then
                MessageBox.Show(Me, "アウト処理の途中では中断できません" & Environment.NewLine _
                    & "アウト処理を完了してから再実行してください", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' StopTime is Static, so it holds the rounded stop time until resume. On resume, the
            ' rounded gap since StopTime is added to Interval0; a 15-minute pause adds 15 minutes.
            StopTime = Round_Time(Now)
            GameInfo.Label29.Text = StopTime.ToString
            Exit_OrderMode() '打順表操作モード解除
            Me.Cursor = Cursors.Default
            Suspended(False)
            GameStop.Text = "再開(&X)"
            MnuSuspend.Enabled = True
            SubForm.GroupBox1.Enabled = False
            SubForm.GroupBox2.Enabled = False
            ' Change(-1, -1) stops the threading timer until resume restarts it.
            mTimer.Change(-1, -1)
            If xMode Then
                SetLabelText(-1, 1)
            End If
        Else
            '再開ボタン
            '               
            Interval0 = Interval0.Add(Round_Time(Now()).Subtract(StopTime))
            ' Suspended(True) must follow an earlier Suspended(False), because it restores the
            ' enabled states saved then.
            Suspended(True)
            Exit_Order(0)
            GameStop.Text = "中断(&X)"
            MnuSuspend.Enabled = False
            SubForm.GroupBox1.Enabled = True
            SubForm.GroupBox2.Enabled = True
            SetLabelText(2, 1)
            ' The timer restarts at once and then ticks every 1000 ms.
            mTimer.Change(0, 1000)
        End If
        ' GameEnd is disabled while suspended and enabled again on resume.
        GameEnd.Enabled = Mode
    End Sub

    ''' <summary>
    ''' EnaBK is Static, so the states saved on suspend survive until the matching resume. Resuming
    ''' without a prior suspend sets the saved panels to False.
    ''' </summary>
    Private Sub Suspended(ByVal Mode As Boolean)
        '試合を一時中断する。Mode=True:中断解除 False:中断
        Static EnaBK(8) As Boolean
        If Mode = False Then
            ' Only panel 1's state is saved for the three runner panels; on resume it is copied to
            ' panels 2 and 3 as well.
            EnaBK(0) = TableLayoutPanel1.Enabled
            TableLayoutPanel1.Enabled = False
            TableLayoutPanel2.Enabled = False
            TableLayoutPanel3.Enabled = False
            EnaBK(1) = TableLayoutPanel5.Enabled
            TableLayoutPanel5.Enabled = False
            EnaBK(2) = TableLayoutPanel8.Enabled
            TableLayoutPanel8.Enabled = False
            EnaBK(3) = TableLayoutPanel9.Enabled
            TableLayoutPanel9.Enabled = False

            EnaBK(4) = TableLayoutPanel4.Enabled
            TableLayoutPanel4.Enabled = False
            EnaBK(5) = TableLayoutPanel11.Enabled
            TableLayoutPanel11.Enabled = False
            EnaBK(6) = TableLayoutPanel10.Enabled
            TableLayoutPanel10.Enabled = False
            EnaBK(7) = TableLayoutPanel12.Enabled
            TableLayoutPanel12.Enabled = False
            EnaBK(8) = TableLayoutPanel13.Enabled
            TableLayoutPanel13.Enabled = False
        Else
            TableLayoutPanel1.Enabled = EnaBK(0)
            TableLayoutPanel2.Enabled = EnaBK(0)
            TableLayoutPanel3.Enabled = EnaBK(0)
            TableLayoutPanel5.Enabled = EnaBK(1)
            TableLayoutPanel8.Enabled = EnaBK(2)
            TableLayoutPanel9.Enabled = EnaBK(3)
            TableLayoutPanel10.Enabled = EnaBK(6)
            TableLayoutPanel12.Enabled = EnaBK(7)
            TableLayoutPanel13.Enabled = EnaBK(8)
            TableLayoutPanel11.Enabled = EnaBK(5)
            TableLayoutPanel4.Enabled = EnaBK(4)
        End If
        ' These labels, batter controls, check boxes and panels are not saved. They simply follow
        ' Mode, so they always come back enabled on resume.
        Label1.Enabled = Mode
        Label2.Enabled = Mode
        Label3.Enabled = Mode
        Label4.Enabled = Mode
        Label5.Enabled = Mode
        Label6.Enabled = Mode
        Label7.Enabled = Mode
        Label8.Enabled = Mode
        Label9.Enabled = Mode
        Batter0.Enabled = Mode
        Batter1.Enabled = Mode
        CheckBox1.Enabled = Mode
        CheckBox0.Enabled = Mode
        TableLayoutPanel14.Enabled = Mode
        TableLayoutPanel15.Enabled = Mode
        SubForm.TableLayoutPanel1.Enabled = Mode
    End Sub

    ''' <summary>
    ''' The first-batting team's order (argument 2) is checked only outside a game. A message
    ''' appears only when OrderCheck returns True.
    ''' </summary>
    Private Sub Label98_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label98.Click
        If Game = False Then
            If OrderCheck(2, 1) Then
                MessageBox.Show(Me, "先攻の打順表に誤りはありません", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check for the second-batting team's order, with argument 3.
    ''' </summary>
    Private Sub Label114_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label114.Click
        If Game = False Then
            If OrderCheck(3, 1) Then
                MessageBox.Show(Me, "後攻の打順表に誤りはありません", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub TableLayoutPanel10_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel10.EnabledChanged

    End Sub


End Class
