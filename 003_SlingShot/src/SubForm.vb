''' <summary>
''' 守備・操作表示（記録表示）。補殺・刺殺、回と打順、直前・現在・次の操作を表示し、
''' 戻る（PUNDO）・進む（NextButton）で SlingShotMain の操作ログを一つずつ戻し、進める。
''' RadioButton1 は挿入、RadioButton3 は上書きで操作ログに記録する。
''' </summary>
Public Class SubForm

    ''' <summary>
    ''' Runs on both show and hide; only a change to visible sets NextButton.
    ''' </summary>
    Private Sub SubForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' 進むボタンはリプレー中だけ表示する（リプレーでは中断ボタンが隠れている）
        If Visible Then NextButton.Visible = Not SlingShotMain.GameStop.Visible
    End Sub

    ''' <summary>
    ''' Stepping happens in SlingShotMain.NEXT_Exec. This form only passes on the pressed mouse
    ''' button and whether Ctrl is held at the moment of the press.
    ''' </summary>
    Private Sub NextButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextButton.MouseDown
        SlingShotMain.NEXT_Exec(e.Button, (Control.ModifierKeys And Keys.Control) = Keys.Control)
    End Sub

    ''' <summary>
    ''' Same hand-off as NextButton, but to PUNDO_Exec.
    ''' </summary>
    Private Sub PUNDO_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PUNDO.MouseDown
        SlingShotMain.PUNDO_Exec(e.Button, (Control.ModifierKeys And Keys.Control) = Keys.Control)
    End Sub

End Class
