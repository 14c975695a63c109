' Provides a settings dialog for two outputs, 「記録速報」 (slot 0) and 「Play by Play」 (slot 1), by
' mirroring the check states of SlingShotMain's menu items. On first activation the controls are
' loaded from the menus. OK asks for a save folder when Excel or PDF output is newly switched on,
' then writes the controls back to the menus; Cancel discards the edits. Folder paths are kept in
' SlingShotMain.LivePath and shown in FTPForm.Label7. Option Compare Text makes the string
' comparisons below case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Public Class Document

#Region "Private Property"
    ''' <summary>
    ''' True once the controls have been loaded for the current opening; FormClosed clears it so the
    ''' next opening reloads them.
    ''' </summary>
    Private Flag As Boolean = False
#End Region

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Stays Nothing unless a new 記録速報 folder is chosen. It is held locally so that cancelling
        ' the second folder prompt leaves LivePath(0) unchanged.
        Dim livePath0 As String = Nothing
        ' Prompts only when an output is being newly switched on. (menu Xor box) And box is True
        ' only when the menu is unchecked and the box is checked: menu False with box True gives
        ' True And True, while both True gives False And True.
        If (SlingShotMain.MnuExcel0.Checked Xor cExcel0.Checked) And cExcel0.Checked _
            OrElse (SlingShotMain.MnuPDF0.Checked Xor cPDF0.Checked) And cPDF0.Checked Then
            Dim fb As FolderBrowserDialog
            fb = New FolderBrowserDialog
            fb.Description = "「記録速報」の保存フォルダを選択してください。"
            fb.RootFolder = System.Environment.SpecialFolder.Desktop
            ' Starts browsing at the previously stored folder when there is one.
            If "" <> SlingShotMain.LivePath(0) Then
                fb.SelectedPath = SlingShotMain.LivePath(0)
            End If
            fb.ShowNewFolderButton = True
            If fb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                livePath0 = fb.SelectedPath
            Else
                ' Cancelling the folder choice abandons OK entirely: the dialog stays open and no
                ' setting is applied.
                Exit Sub
            End If

        End If

        If (SlingShotMain.MnuExcel1.Checked Xor cExcel1.Checked) And cExcel1.Checked _
            OrElse (SlingShotMain.MnuPDF1.Checked Xor cPDF1.Checked) And cPDF1.Checked Then

            Dim fb As FolderBrowserDialog
            fb = New FolderBrowserDialog
            fb.Description = "「Play by Play」の保存フォルダを選択してください。"
            fb.RootFolder = System.Environment.SpecialFolder.Desktop
            If "" <> SlingShotMain.LivePath(1) Then
                fb.SelectedPath = SlingShotMain.LivePath(1)
            End If
            fb.ShowNewFolderButton = True
            If fb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Committed at once. No exit follows this point, so the remaining settings are
                ' applied as well.
                SlingShotMain.LivePath(1) = fb.SelectedPath
                ' The label shows LivePath(1) only when slot 0 has no folder, using the new choice
                ' if there is one, else the stored path. A newly chosen slot 0 folder overwrites
                ' the label below.
                If "" = If(livePath0, SlingShotMain.LivePath(0)) Then
                    FTPForm.Label7.Text = SlingShotMain.LivePath(1)
                End If
            Else
                ' Cancelling here also leaves the dialog open and applies no setting.
                Exit Sub
            End If
        End If

        ' Applied only after both prompts have succeeded, so a slot 0 folder chosen in this click
        ' takes the label.
        If livePath0 IsNot Nothing Then
            SlingShotMain.LivePath(0) = livePath0
            FTPForm.Label7.Text = SlingShotMain.LivePath(0)
        End If

        SlingShotMain.MenuJapaneseL.Checked = cJapaneseL.Checked
        SlingShotMain.MenuEnglishL.Checked = cEnglishL.Checked
        SlingShotMain.MnuPrintOut0.Checked = cPrintOut0.Checked
        SlingShotMain.MnuExcel0.Checked = cExcel0.Checked
        SlingShotMain.MnuPDF0.Checked = cPDF0.Checked

        SlingShotMain.MnuInningL.Checked = rInning.Checked
        SlingShotMain.MnuNeedL.Checked = rNeed.Checked
        SlingShotMain.MenuBandW.Checked = CheckBandW.Checked

        SlingShotMain.MenuJapaneseP.Checked = cJapaneseP.Checked
        SlingShotMain.MenuEnglishP.Checked = cEnglishP.Checked
        SlingShotMain.MnuPrintOut1.Checked = cPrintout1.Checked
        SlingShotMain.MnuExcel1.Checked = cExcel1.Checked
        SlingShotMain.MnuPDF1.Checked = cPDF1.Checked
        ' The orientation is read from Button1's caption, which is set on activation and toggled
        ' by Button1_Click.
        SlingShotMain.MnuPaperA4V.Checked = ("Ａ４縦" = Button1.Text)
        SlingShotMain.MnuPaperA4H.Checked = ("Ａ４横" = Button1.Text)
        SlingShotMain.MnuInningP.Checked = cInning.Checked
        SlingShotMain.MnuNeedP.Checked = cNeed.Checked

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires again whenever the form regains focus, for example after a folder browser
    ''' closes. The Flag guard keeps that from overwriting the user's unsaved edits with the menu
    ''' states.
    ''' </summary>
    Private Sub Document_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Flag Then Exit Sub
        Flag = True

        cEnglishL.Enabled = SlingShotMain.MenuEnglishL.Enabled
        cPrintOut0.Enabled = SlingShotMain.MnuPrintOut0.Enabled
        cJapaneseL.Checked = SlingShotMain.MenuJapaneseL.Checked
        cEnglishL.Checked = SlingShotMain.MenuEnglishL.Checked
        cPrintOut0.Checked = SlingShotMain.MnuPrintOut0.Checked
        cExcel0.Checked = SlingShotMain.MnuExcel0.Checked
        cPDF0.Checked = SlingShotMain.MnuPDF0.Checked
        rInning.Checked = SlingShotMain.MnuInningL.Checked
        rNeed.Checked = SlingShotMain.MnuNeedL.Checked

        cEnglishP.Enabled = SlingShotMain.MenuEnglishP.Enabled
        cPDF1.Enabled = SlingShotMain.MnuPDF1.Enabled
        cPrintout1.Enabled = SlingShotMain.MnuPrintOut1.Enabled
        cJapaneseP.Checked = SlingShotMain.MenuJapaneseP.Checked
        cEnglishP.Checked = SlingShotMain.MenuEnglishP.Checked
        cPrintout1.Checked = SlingShotMain.MnuPrintOut1.Checked
        cExcel1.Checked = SlingShotMain.MnuExcel1.Checked
        cPDF1.Checked = SlingShotMain.MnuPDF1.Checked
        ' The caption and the swapped system colours encode the orientation: 縦 uses reversed
        ' colours, 横 the normal ones.
        Button1.Text = "Ａ４" & If(SlingShotMain.MnuPaperA4V.Checked, "縦", "横")
        Button1.ForeColor = If(Button1.Text = "Ａ４横", System.Drawing.SystemColors.ControlText, System.Drawing.SystemColors.Control)
        Button1.BackColor = If(Button1.Text = "Ａ４横", System.Drawing.SystemColors.Control, System.Drawing.SystemColors.ControlText)
        GroupBox3.Enabled = SlingShotMain.MnuPaperA4V.Enabled
        cInning.Checked = SlingShotMain.MnuInningP.Checked
        cNeed.Checked = SlingShotMain.MnuNeedP.Checked

        CheckBandW.Checked = SlingShotMain.MenuBandW.Checked
        GroupBox8.Enabled = SlingShotMain.ExcelPro

    End Sub

    Private Sub Document_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the guard lets the next activation reload the controls from the menus.
        Flag = False
    End Sub

    ''' <summary>
    ''' Toggles between the two orientations, swapping the colours in the same way as the activation
    ''' code.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Button1.Text = "Ａ４縦" Then
            Button1.ForeColor = System.Drawing.SystemColors.ControlText
            Button1.Text = "Ａ４横"
            Button1.BackColor = System.Drawing.SystemColors.Control
        Else
            Button1.ForeColor = System.Drawing.SystemColors.Control
            Button1.Text = "Ａ４縦"
            Button1.BackColor = System.Drawing.SystemColors.ControlText
        End If
    End Sub

    ''' <summary>
    ''' GroupBox8 is visible only while both Japanese and print-out are ticked. Both handlers
    ''' compute the same condition, so a change to either box updates it.
    ''' </summary>
    Private Sub cJapaneseL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cJapaneseL.CheckedChanged
        GroupBox8.Visible = (cJapaneseL.Checked And cPrintOut0.Checked)
    End Sub
    Private Sub cPrintOut0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cPrintOut0.CheckedChanged
        GroupBox8.Visible = (cJapaneseL.Checked And cPrintOut0.Checked)
    End Sub

End Class
