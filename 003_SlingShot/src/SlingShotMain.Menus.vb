' Menu, keyboard, mouse and tooltip handlers for the scoring form. Drop-down opening and
' CheckedChanged handlers recompute each menu item's Enabled or Checked state from game state
' (Game, ExeMode, GameNo) and from the checked output, language and paper options, so pairs of
' options stay mutually exclusive. Runner advances and steals go through Steal_Exec, which builds
' a Japanese and an English play line, records an undo entry and writes both lines under one play
' index. The Kill and base-on-balls mouse handlers turn the mouse button plus Shift/Ctrl or
' ClickMode/ButtonCode into a count that Kill_Exec or BaseOnBalls receives. Option Compare Text
' makes the string comparisons here case-insensitive.
Option Compare Text
Imports System.Diagnostics.FileVersionInfo
Imports System.ComponentModel
Imports System.Math
Imports System.Drawing.Printing
Imports JalvoRia.ExcelCreator.Xls
Imports JalvoRia.ExcelCreator.Shared

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub Steal_Exec(ByVal gFlag As Integer, ByVal Index As Integer, Optional ByVal OptData As Integer = 0)
        Exit_OrderMode()
        AdvancedCheck(False, 0, "")
        ' The check result is multiplied by 1024, a shift of ten bits, so it can be ORed into the
        ' undo code above the low bits that hold gFlag and (wk And 7) * 8.
        Dim AdvData As Integer = AdvancedCheck(False, 0, "") * 1024
        Dim aPlay As String = ""
        Dim ePlay As String = ""
        ' gFlag 0 is an advance, and any other value is a steal. For an advance, Index 1 or 2
        ' names the runner on first or second, whose text says that runner reached second or
        ' third.
        If 0 = gFlag Then
            If 1 = Index Or 2 = Index Then
                ' The runner box holds a 1-based batting-order number, and Integer.Parse throws if
                ' it is not numeric. Subtracting 1 gives the UNCombo row, whose SelectedIndex
                ' picks the PName entry: column 0 gives the Japanese name here and column 4 the
                ' English name below.
                aPlay = PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, Index).Text) - 1).SelectedIndex, 0) & " " & If(1 = Index, "二", "三") & "塁進塁"
                ePlay = "R" & Index.ToString & " advanced to " & If(1 = Index, "second", "third")
            End If
        End If
        Dim wk As Integer = 0
        If 0 = gFlag Then
            ' Index 3 is the runner on third scoring. Both texts are built before Home_IN or
            ' RunnerGo is called, so they read the runner boxes as they stand before the play.
            If 3 = Index Then
                aPlay = PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, Index).Text) - 1).SelectedIndex, 0) & " " & "得点"
                ePlay = PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, Index).Text) - 1).SelectedIndex, 4) & " " & "run"
                ' Bit 16 is ORed onto OptData for Home_IN. Only the low three bits of wk reach the
                ' undo code. For example, OptData 2 gives wk 18, and (18 And 7) * 8 = 16.
                wk = 16 Or OptData
                Home_IN("GO", wk)
            Else
                RunnerGo(Index, False)
            End If
        Else
            ' Steal returns one string with the Japanese and English texts separated by "|".
            ' Element 0 goes to the Japanese line and element 1 to the English line.
            Dim stl As String = Steal(Index)
            aPlay = stl.Split("|")(0)
            ePlay = stl.Split("|")(1)
        End If
        ' PlayIndex is raised once, before the undo record and both play lines, so all three share
        ' the same index.
        PlayIndex += 1
        ' The undo label joins the base (一, 二 or 三), 走 and either 進塁 or 盗塁, and the code is Index
        ' + 10 (11 to 13). With AdvData 0, wk 18 and gFlag 0, the data word is 16.
        Dim RowS() As String = {} : XUndone(0, PlayIndex, If(1 = Index, "一", If(2 = Index, "二", "三")) & "走" & If(0 = gFlag, "進塁", "盗塁"), Index + 10, AdvData Or (wk And 7) * 8 Or gFlag, RowS, True)
        ' The Japanese text is written with True and the English text with False, using the same
        ' play index.
        Create_PlayByPlay(True, 1, PlayIndex, 1, aPlay, "")
        Create_PlayByPlay(False, 1, PlayIndex, 1, ePlay, "")
    End Sub
    Private Sub MnuFile_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFile.DropDownOpening
        ' Opening a file is allowed only outside a game and only while bit 0 of ExeMode is clear.
        MnuWindmillOpen.Enabled = (Not Game) And ((ExeMode And &H1) = 0)
    End Sub
    Private Sub MnuGameInfo_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuGameInfo.DropDownOpening
        ' Game input needs a positive GameNo, an ExeMode other than 2 and a non-empty Windmill
        ' value.
        MnuGameInPut.Enabled = ((0 < GameNo) And Not (2 = ExeMode) And Not ("" = Windmill))
    End Sub
    Private Sub MnuRecord_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRecord.DropDownOpening
        ' Suspend is offered only while GameStop is enabled, visible and showing its resume
        ' caption.
        MnuSuspend.Enabled = Game And GameStop.Enabled And GameStop.Text = "再開(&X)" And GameStop.Visible
    End Sub
    Private Sub MenuBatterRunner_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuBatterRunner.DropDownOpening
        ' The item's own current state is ANDed in, so this handler can only clear MnuBRSetting
        ' and never sets it back.
        MnuBRSetting.Enabled = Game And TableLayoutPanel5.Enabled And MnuBRSetting.Enabled
    End Sub
    Private Sub MenuKeyBoard_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuKeyBoard.DropDownOpening
        ' The check mark shows whether a top-level window of class IPTip_Main_Window exists at the
        ' moment the menu opens.
        MenuOnScreen.Checked = FindWindow("IPTip_Main_Window", "") <> IntPtr.Zero
    End Sub
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton0.Click, ExitButton1.Click
        If Game Then
            ' The sender's name ends in 0 or 1, and that digit is the team index given to
            ' Exit_Order and DummyButton.
            Dim Index As Integer = Integer.Parse(DirectCast(sender, Button).Name.Replace("ExitButton", ""))
            Exit_Order(Index)
            DummyButton(Index).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Ends order editing for one team. Every row's position, number and player control leaves the
    ''' tab order, and any selection collapses to a caret at the end of the text, so no highlighted
    ''' text remains.
    ''' </summary>
    Private Sub Exit_Order(ByVal Index As Integer)
        For ix As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
            PositionT(Index, ix).TabStop = False
            If 0 < PositionT(Index, ix).Text.Length Then
                PositionT(Index, ix).Select(PositionT(Index, ix).Text.Length, 0)
            End If

            UNCombo(Index, ix).TabStop = False
            If 0 < UNCombo(Index, ix).Text.Length Then
                UNCombo(Index, ix).Select(UNCombo(Index, ix).Text.Length, 0)
            End If
            PlayerC(Index, ix).TabStop = False
            If 0 < PlayerC(Index, ix).Text.Length Then
                PlayerC(Index, ix).Select(PlayerC(Index, ix).Text.Length, 0)
            End If
        Next
        ' Index Xor 1 is the other team (0 becomes 1, 1 becomes 0). KeyPreview and the normal
        ' cursor come back only when that team is not also being edited.
        If Not EditFlag(Index Xor &H1) Then
            KeyPreview = True
            Cursor = AppCursor(0)
        End If
        DummyButton(Index).Focus()
        ' The edit flag is cleared last, after focus has moved to the team's dummy button.
        EditFlag(Index) = False
    End Sub
    Private Sub Combo00_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo00.KeyDown, Combo01.KeyDown, Combo02.KeyDown, Combo03.KeyDown, Combo04.KeyDown, Combo05.KeyDown, Combo06.KeyDown, Combo07.KeyDown, Combo08.KeyDown, Combo09.KeyDown, Combo10.KeyDown, Combo11.KeyDown, Combo12.KeyDown, Combo13.KeyDown, Combo14.KeyDown, Combo15.KeyDown, Combo16.KeyDown, Combo17.KeyDown, Combo18.KeyDown, Combo19.KeyDown, ComboBox00.KeyDown, ComboBox01.KeyDown, ComboBox02.KeyDown, ComboBox03.KeyDown, ComboBox04.KeyDown, ComboBox05.KeyDown, ComboBox06.KeyDown, ComboBox07.KeyDown, ComboBox08.KeyDown, ComboBox09.KeyDown, ComboBox10.KeyDown, ComboBox11.KeyDown, ComboBox12.KeyDown, ComboBox13.KeyDown, ComboBox14.KeyDown, ComboBox15.KeyDown, ComboBox16.KeyDown, ComboBox17.KeyDown, ComboBox18.KeyDown, ComboBox19.KeyDown, pComboBox00.KeyDown, pComboBox01.KeyDown, pComboBox02.KeyDown, pComboBox03.KeyDown, pComboBox04.KeyDown, pComboBox05.KeyDown, pComboBox06.KeyDown, pComboBox07.KeyDown, pComboBox08.KeyDown, pComboBox09.KeyDown, pComboBox10.KeyDown, pComboBox11.KeyDown, pComboBox12.KeyDown, pComboBox13.KeyDown, pComboBox14.KeyDown, pComboBox15.KeyDown, pComboBox16.KeyDown, pComboBox17.KeyDown, pComboBox18.KeyDown, pComboBox19.KeyDown
        If Game Then
            ' The last two digits of the combo name are team and row: the tens digit is the team and
            ' the units digit is the row, so Combo13, ComboBox13 and pComboBox13 are team 1, row 3.
            Dim Index As Integer = Integer.Parse(Strings.Right(DirectCast(sender, ComboBox).Name, 2))
            ' e.Modifiers must equal Control exactly, so Ctrl+Shift combinations fall through.
            ' Every Ctrl key press on these combos is suppressed, including keys no case handles.
            If Windows.Forms.Keys.Control = e.Modifiers Then
                e.SuppressKeyPress = True
                Select Case e.KeyCode
                    Case Keys.OemQuotes
                        ' Restoring the whole lineup is refused while INextA is enabled. Index \
                        ' 10 is the team, so ComboBox17 restores team 1.
                        If Not INextA.Enabled Then
                            For ix As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1)
                                RestorePosition(Index \ 10, ix)
                            Next
                        End If
                    Case Keys.OemPipe
                        ' The same exit as the team's exit button.
                        Exit_Order(Index \ 10)
                    Case Keys.OemMinus
                        If INextA.Enabled Then Exit Sub
                        ' Only the combo's own row is restored: ComboBox17 gives team 1, row 7.
                        RestorePosition(Index \ 10, Index Mod 10)
                End Select
            End If
        End If
    End Sub
    Private Sub MenuLive_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuReports.DropDownOpening
        ' Live reports need a game in progress, MnuNeedL checked, the sub-form's NextButton
        ' hidden, at least one output (print, Excel or PDF) and at least one language.
        MnuCreateL.Enabled = Game AndAlso MnuNeedL.Checked AndAlso Not SubForm.NextButton.Visible AndAlso (MnuPrintOut0.Checked OrElse MnuExcel0.Checked OrElse MnuPDF0.Checked) AndAlso (MenuJapaneseL.Checked Or MenuEnglishL.Checked)
        MnuCreateP.Enabled = Game And (MnuPrintOut1.Checked Or MnuExcel1.Checked Or MnuPDF1.Checked) And (MenuJapaneseP.Checked Or MenuEnglishP.Checked)
        ' Paper orientation can be changed only outside a game.
        MnuPaperA4V.Enabled = Not Game
        MnuPaperA4H.Enabled = Not Game

        Dim flag As Integer = 0
        ' FTP is available only in ExeMode 0 while the connection check returns true. flag
        ' receives the connection flags and is not read afterwards.
        If (ExeMode = 0) AndAlso FTPForm.InternetGetConnectedState(flag, 0) Then
            MenuFTP.Enabled = True
        Else
            ' On losing FTP, an open FTP window is closed through displayFTP, which also saves its
            ' settings, before the item is disabled.
            If MenuFTP.Checked Then
                displayFTP(False)
            End If
            MenuFTP.Enabled = False
        End If
    End Sub
    Private Sub MnuInning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInningL.Click
        ' Checking this item clears MnuNeedL, which in turn fires the MnuNeedL CheckedChanged
        ' handler. Unchecking leaves MnuNeedL alone, so both items can be off.
        MnuInningL.Checked = Not MnuInningL.Checked
        If MnuInningL.Checked Then MnuNeedL.Checked = False
    End Sub
    Private Sub MnuNeed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedL.CheckedChanged
        ' Same condition as when the reports menu opens, re-evaluated whenever MnuNeedL changes.
        MnuCreateL.Enabled = Game AndAlso MnuNeedL.Checked AndAlso Not SubForm.NextButton.Visible AndAlso (MnuPrintOut0.Checked OrElse MnuExcel0.Checked OrElse MnuPDF0.Checked) AndAlso (MenuJapaneseL.Checked Or MenuEnglishL.Checked)
    End Sub
    Private Sub MnuNeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedL.Click
        ' Mirror of MnuInning_Click: checking this item clears MnuInningL.
        MnuNeedL.Checked = Not MnuNeedL.Checked
        If MnuNeedL.Checked Then MnuInningL.Checked = False
    End Sub
    Private Sub MnuExcel1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintOut1.CheckedChanged, MnuExcel1.CheckedChanged, MnuPDF1.CheckedChanged, MenuEnglishP.CheckedChanged, MenuJapaneseP.CheckedChanged
        ' Re-evaluated when any play-by-play output or language option changes. This condition
        ' asks only for a game, an output and a language.
        MnuCreateP.Enabled = Game And (MnuExcel1.Checked Or MnuPDF1.Checked Or MnuPrintOut1.Checked) And (MenuJapaneseP.Checked Or MenuEnglishP.Checked)
    End Sub
    Private Sub MnuExcel0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuExcel0.CheckedChanged, MnuPDF0.CheckedChanged, MenuEnglishL.CheckedChanged, MenuJapaneseL.CheckedChanged
        ' MnuPrintOut0 is read here but handled in its own CheckedChanged handler, which repeats
        ' this condition.
        MnuCreateL.Enabled = Game And (MnuExcel0.Checked Or MnuPDF0.Checked Or MnuPrintOut0.Checked) And (MenuJapaneseL.Checked Or MenuEnglishL.Checked)
    End Sub
    Private Sub MnuExcel0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuExcel0.Click, MnuPDF0.Click, MnuExcel1.Click, MnuPDF1.Click
        Dim ctl As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' The last character of the item name picks the slot: 0 is the live report (記録速報) and 1 is
        ' Play by Play. That digit indexes LivePath.
        Dim Index = Integer.Parse(ctl.Name.Substring(ctl.Name.Length - 1, 1))
        ctl.Checked = Not ctl.Checked
        ' A folder is asked for only when the item becomes checked. Unchecking keeps the stored
        ' LivePath.
        If ctl.Checked Then
            Dim dlg As New FolderBrowserDialog
            dlg.Description = If(Index = 0, "「記録速報」", "「Play by Play」") + "の保存フォルダを選択してください。"
            dlg.RootFolder = Environment.SpecialFolder.Desktop
            If "" <> LivePath(Index) Then dlg.SelectedPath = LivePath(Index)
            dlg.ShowNewFolderButton = True
            If DialogResult.OK = dlg.ShowDialog(Me) Then
                LivePath(Index) = dlg.SelectedPath
            Else
                ' On cancel, the item stays checked only if a folder was stored earlier. For
                ' example, a first check followed by cancel leaves it unchecked.
                ctl.Checked = Not ("" = LivePath(Index))
            End If
        End If
    End Sub
    Private Sub MnuCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCreateL.Click
        Dim pCt As Integer
        Create_LiveReports(0, pCt)
    End Sub
    Private Sub MnuCreateP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCreateP.Click
        If Game Then
            Dim pCt As Integer
            PlayByPlayWr(0, pCt)
        End If
    End Sub
    Private Sub PlayByPlayWr(ByVal Index As Integer, ByRef pCt As Integer)
        ' pageCt keeps its value across calls for the life of the form.
        Static pageCt As Integer = 0

        ' Index -2 reads the counter into pCt, -1 overwrites it from pCt, and any other value
        ' writes a page.
        Select Case Index
            Case -2
                pCt = pageCt
                Exit Sub
            Case -1
                pageCt = pCt
                Exit Sub
            Case Else
        End Select

        ' The page number advances only for PDF or Excel output. Printing alone reuses the current
        ' suffix.
        If MnuPDF1.Checked Or MnuExcel1.Checked Then
            pageCt += 1
        End If
        ' The counter is padded to three digits, so 7 becomes "_007". PadLeft never truncates, so
        ' 1000 stays "_1000".
        Create_PlayByPlay(True, 3, 0, 0, "_" + pageCt.ToString.PadLeft(3, "0"), "")
    End Sub
    Private Sub BoBalls_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BoBallsA.MouseDown
        ' mCt 0 is a plain left click. mCt 1 is a right click, Shift+left in ClickMode 1, or left
        ' with ButtonCode 1 in ClickMode 2. The tooltip pairs right with 故意四球.
        Dim mCt As Integer = 0
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If (1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse _
                   (2 = ClickMode AndAlso 1 = ButtonCode) Then mCt = 1
            Case Windows.Forms.MouseButtons.Right
                mCt = 1
            Case Else
                ' Any other button only leaves order mode.
                Exit_OrderMode()
                Exit Sub
        End Select
        RadioButton1.Checked = True
        ' The mCt 1 action is ignored while OutLabel is hidden.
        If Not OutLabel.Visible And 1 = mCt Then Exit Sub
        BaseOnBalls(mCt, False)
    End Sub
    ''' <summary>
    ''' Packs each batter's hand and picture position into one integer. Bit i of BP is set when
    ''' LeftHand(i) is checked. PictBatter(i)'s index in posBatt becomes base-4 digit i of BPData,
    ''' and a location with no match adds 0, the same as position 0.
    ''' </summary>
    Private Function Get_BPLocation() As Integer
        Dim BP As Integer = 0
        Dim BPData As Integer = 0
        For i As Integer = LeftHand.GetLowerBound(0) To LeftHand.GetUpperBound(0)
            If LeftHand(i).Checked Then
                BP = BP Or CInt(2 ^ i)
            End If
            For pos As Integer = posBatt.GetLowerBound(0) To posBatt.GetUpperBound(0)
                If PictBatter(i).Location = posBatt(pos) Then
                    BPData += pos * (4 ^ i)
                    Exit For
                End If
            Next
        Next
        ' BP takes the lowest two bits. For two batters, with LeftHand(1) checked and the pictures
        ' at posBatt(2) and posBatt(1), BP = 2 and BPData = 2 + 1*4 = 6, so the result is 6*4 + 2
        ' = 26.
        Return BPData * 4 + BP
    End Function
    Private Sub MnuPaperA4V_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPaperA4V.CheckedChanged
        ' Each orientation item sets the other to its opposite. The second handler then writes
        ' back the value the first item already has, so the chain stops after one round.
        MnuPaperA4H.Checked = Not MnuPaperA4V.Checked
    End Sub
    Private Sub MnuPaperA4H_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPaperA4H.CheckedChanged
        MnuPaperA4V.Checked = Not MnuPaperA4H.Checked
    End Sub
    Private Sub MnuPaperA4H_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPaperA4H.Click, MnuPaperA4V.Click
        ' Clicking always checks the clicked item, so the checked item cannot be cleared to leave
        ' neither orientation selected.
        DirectCast(sender, ToolStripMenuItem).Checked = True
    End Sub
    Public Sub SetER(ByVal erRow As Integer, ByVal erP As Integer)
        ' XlsCrt is switched to sheet SheetNo(5) before erP is written as a Long to the cell
        ' addressed from A1, column 32 and erRow.
        XlsCrt.SheetNo = SheetNo(5)
        XlsCrt.Cell("A1", 32, erRow).Long = erP
    End Sub
    Private Sub Out0_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Out0A.MouseMove
        Dim ctrl = DirectCast(sender, Control)
        ' The cursor depends on the vertical band: the top 40% uses AppCursor(2), below 60% uses
        ' AppCursor(4), and the middle uses AppCursor(3). At height 50 the limits are 20 and 30 by
        ' integer division.
        If ctrl.Size.Height * 40 \ 100 > e.Y Then
            ctrl.Cursor = AppCursor(2)
        Else
            If ctrl.Size.Height * 60 \ 100 < e.Y Then
                ctrl.Cursor = AppCursor(4)
            Else
                ctrl.Cursor = AppCursor(3)
            End If
        End If
    End Sub
    Private Sub MenuSetUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetUp.Click
        ' Opens the Document form modally, owned by this form.
        Document.ShowDialog(Me)
    End Sub
    Private Sub MnuInningP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInningP.Click
        ' Play-by-play version of the Inning/Need exclusion: checking this item clears MnuNeedP.
        MnuInningP.Checked = Not MnuInningP.Checked
        If MnuInningP.Checked Then MnuNeedP.Checked = False
    End Sub
    Private Sub MnuNeedP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedP.CheckedChanged
        ' Unlike the output-option handler, this condition also requires MnuNeedP and a hidden
        ' NextButton.
        MnuCreateP.Enabled = Game AndAlso MnuNeedP.Checked AndAlso Not SubForm.NextButton.Visible AndAlso (MnuPrintOut1.Checked OrElse MnuExcel1.Checked OrElse MnuPDF1.Checked) AndAlso (MenuJapaneseP.Checked Or MenuEnglishP.Checked)
    End Sub
    Private Sub MnuNeedP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedP.Click
        MnuNeedP.Checked = Not MnuNeedP.Checked
        If MnuNeedP.Checked Then MnuInningP.Checked = False
    End Sub
    Private Sub MnuNeedP_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedP.DropDownOpening
        MnuCreateP.Enabled = Game AndAlso MnuNeedP.Checked AndAlso Not SubForm.NextButton.Visible AndAlso (MnuPrintOut1.Checked OrElse MnuExcel1.Checked OrElse MnuPDF1.Checked) AndAlso (MenuJapaneseP.Checked Or MenuEnglishP.Checked)
    End Sub
    Private Sub MnuNeedL_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNeedL.DropDownOpening
        MnuCreateL.Enabled = Game AndAlso MnuNeedL.Checked AndAlso Not SubForm.NextButton.Visible AndAlso (MnuPrintOut0.Checked OrElse MnuExcel0.Checked OrElse MnuPDF0.Checked) AndAlso (MenuJapaneseL.Checked Or MenuEnglishL.Checked)
    End Sub
    Private Sub MenuFTP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFTP.CheckedChanged
        ' WaitFlag is cleared before GameEnd_Exec2 runs. Closing the FTP window while waiting
        ' therefore shows the form and finishes the game end only once.
        If WaitFlag AndAlso Not MenuFTP.Checked Then
            WaitFlag = False
            Show()
            GameEnd_Exec2()
        End If
    End Sub
    Private Sub MenuFTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFTP.Click
        ' Toggles the FTP window against the menu's current check state.
        displayFTP(Not MenuFTP.Checked)
    End Sub
    Public Sub displayFTP(ByVal dMode As Boolean)
        If dMode Then
            FTPForm.Show()
            MenuFTP.Checked = True
        Else
            ' Hiding saves the FTP settings, and showing does not.
            FTPForm.Hide()
            MenuFTP.Checked = False
            FTPForm.Save_ftpSetting()
        End If
    End Sub
    Private Sub Kill_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KillA.MouseDown
        ' mCt 1 is a plain left click. mCt 2 is a right click, Shift+left or ButtonCode 1. mCt 3
        ' is a middle click, Ctrl+left or ButtonCode 2. Shift is tested first, so Shift+Ctrl gives
        ' 2.
        Dim mCt As Integer = 1
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If (1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse _
                   (2 = ClickMode AndAlso 1 = ButtonCode) Then
                    mCt = 2
                ElseIf (1 = ClickMode AndAlso My.Computer.Keyboard.CtrlKeyDown) OrElse _
                       (2 = ClickMode AndAlso 2 = ButtonCode) Then
                    mCt = 3
                End If
            Case Windows.Forms.MouseButtons.Right
                mCt = 2
            Case Windows.Forms.MouseButtons.Middle
                mCt = 3
            Case Else
                Exit_OrderMode()
                Exit Sub
        End Select
        RadioButton1.Checked = True
        ' With OutLabel hidden, mCt 3 does nothing. mCt 1 and 2 first call OutCheck(8, "", True)
        ' and then Kill_Exec.
        If OutLabel.Visible Then
            Kill_Exec(mCt, False)
        ElseIf 3 <> mCt Then
            OutCheck(8, "", True)
            Kill_Exec(mCt, False)
        End If
    End Sub
    Private Sub MenuBandW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuBandW.Click
        MenuBandW.Checked = Not MenuBandW.Checked
    End Sub
    Private Sub MenuJapaneseL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuJapaneseL.CheckedChanged
        ' Black-and-white is offered only when the Japanese live report and print-out are both
        ' checked.
        MenuBandW.Visible = MenuJapaneseL.Checked And MnuPrintOut0.Checked
    End Sub
    Private Sub MnuPrintOut0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintOut0.CheckedChanged
        ' MnuPrintOut0 has its own handler, so it repeats the MnuCreateL condition and also
        ' updates MenuBandW's visibility.
        MnuCreateL.Enabled = Game And (MnuExcel0.Checked Or MnuPDF0.Checked Or MnuPrintOut0.Checked) And (MenuJapaneseL.Checked Or MenuEnglishL.Checked)
        MenuBandW.Visible = MenuJapaneseL.Checked And MnuPrintOut0.Checked
    End Sub
    Private Sub MnuJDL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuJDL.Click
        MnuJDL.Checked = Not MnuJDL.Checked
    End Sub
    Private Sub MnuJDL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuJDL.CheckedChanged
        ' Tie_Break(2) holds 1 or 0 to match the check state, and BreakIn turns red while it is
        ' on.
        If MnuJDL.Checked Then
            Tie_Break(2) = 1
            BreakIn.ForeColor = Color.Red
        Else
            Tie_Break(2) = 0
            BreakIn.ForeColor = SystemColors.ControlText
        End If
    End Sub
    Private Sub TableLayoutPanel14_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel14.EnabledChanged
        ' Panels 17 and 18 always share panel 14's Enabled state.
        TableLayoutPanel17.Enabled = TableLayoutPanel14.Enabled
        TableLayoutPanel18.Enabled = TableLayoutPanel14.Enabled
    End Sub
    Private Sub TableLayoutPanel14_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel14.LocationChanged
        ' Panels 17 and 18 are laid out in a row to the right of panel 14 at the same top. With
        ' Left 10, width 100 and panel 17 width 50, they land at 110 and 160. Width changes alone
        ' do not reposition them.
        TableLayoutPanel17.Top = TableLayoutPanel14.Top
        TableLayoutPanel18.Top = TableLayoutPanel14.Top
        TableLayoutPanel17.Left = TableLayoutPanel14.Left + TableLayoutPanel14.Width
        TableLayoutPanel18.Left = TableLayoutPanel14.Left + TableLayoutPanel14.Width + TableLayoutPanel17.Width
    End Sub
    Private Sub BallLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The left-click walk hint (四球) appears only when BallLabel is exactly three characters
        ' long. Otherwise only the right-click intentional walk is listed.
        If BallLabel.Text.Length = 3 Then
            ToolTip1.SetToolTip(BoBallsA, "左：四球" & vbCrLf & "右：故意四球")
        Else
            ToolTip1.SetToolTip(BoBallsA, "右：故意四球")
        End If
        WPcheck1()

        ' The right-click penalty ball is listed only when DataVer has R2024 set.
        If 0 = (DataVer And R2024) Then
            ToolTip1.SetToolTip(BallButtonA, "左：ボール")
        Else
            ' Below three characters, a left click is a ball. At three or more, the left hint is
            ' dropped and only the penalty ball is listed.
            If BallLabel.Text.Length < 3 Then
                ToolTip1.SetToolTip(BallButtonA, "左：ボール" & vbCrLf & "右：ペナルティボール")
            Else
                ToolTip1.SetToolTip(BallButtonA, "右：ペナルティボール")
            End If
        End If
    End Sub
    Private Sub ToolTip1_Draw(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawToolTipEventArgs) Handles ToolTip1.Draw
        Dim myFormat As New System.Drawing.StringFormat
        ' Owner-drawn tooltip text uses a 12-point font, left-aligned and vertically centred
        ' within the bounds.
        e.DrawBackground()
        myFormat.Alignment = StringAlignment.Near
        myFormat.LineAlignment = StringAlignment.Center
        Dim Font1 As New Font("MS UI Gothic", 12)
        e.Graphics.DrawString(e.ToolTipText, Font1, System.Drawing.SystemBrushes.ControlText, e.Bounds, myFormat)
        Font1.Dispose()
        myFormat.Dispose()
        ' The delays are set during drawing, so they take effect for later popups.
        ToolTip1.InitialDelay = 200
        ToolTip1.AutoPopDelay = 5000
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        Dim Font1 As New Font("MS UI Gothic", 12, FontStyle.Bold)
        ' The size is measured with the bold font before drawing, and the temporary font is
        ' disposed straight away.
        e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), Font1)
        Font1.Dispose()
    End Sub
    Private Sub INextA_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles INextA.EnabledChanged
        ' The WP and PB buttons work only while INextA is disabled and WPmode is non-zero.
        WPButtonA.CtmEnabled = Not (INextA.Enabled Or (0 = WPmode))
        PBButtonA.CtmEnabled = Not (INextA.Enabled Or (0 = WPmode))
        setLabelHint()
    End Sub
    Private Sub OutLabel_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WPcheck1()
        setLabelHint()
    End Sub
    Private Sub setFcMode()
        ' FCmode bits: 1 when fcPos is set (left: swap with runner), 4 when errPos1 is set
        ' (middle: reached on error), 2 when RunnerCheck is true (right: fielder's choice).
        FCmode = 0 : Dim ButtonHint As String = ""

        If "" <> fcPos Then
            FCmode = FCmode Or &H1 : ButtonHint = "左：走者と入替り"
        End If

        If "" <> errPos1 Then
            ' StrConv with Wide turns errPos1 into full-width characters. Each hint line after the
            ' first is joined with CrLf, in the order left, middle, right.
            FCmode = FCmode Or &H4 : ButtonHint = If("" = ButtonHint, "", ButtonHint & vbCrLf) & "中：失策出塁（" & StrConv(errPos1, VbStrConv.Wide, 0) & "）"
        End If

        If RunnerCheck() Then
            FCmode = FCmode Or &H2 : ButtonHint = If("" = ButtonHint, "", ButtonHint & vbCrLf) & "右：野選出塁"
        End If

        ' Go0A is usable when any bit is set. With fcPos set and RunnerCheck true, FCmode is 3 and
        ' the hint has two lines.
        Go0A.CtmEnabled = Not (0 = FCmode)
        ToolTip1.SetToolTip(Go0A, ButtonHint)

    End Sub
    Private Sub TableLayoutPanel1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Go1 is disabled while panel 2 is visible, and Go2 while panel 3 is visible. The panel 2
        ' handler refreshes both.
        Go1.Enabled = Not (TableLayoutPanel2.Visible)
    End Sub
    Private Sub TableLayoutPanel2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Go2.Enabled = Not (TableLayoutPanel3.Visible)
        Go1.Enabled = Not (TableLayoutPanel2.Visible)
    End Sub
    Private Sub TableLayoutPanel3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Go2.Enabled = Not (TableLayoutPanel3.Visible)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose runs even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
