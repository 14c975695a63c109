''' <summary>
''' 打者・走者設定。ComboBox1 は打者、ComboBox2-4 は一・二・三塁走者の打順（1-9、走者は空欄 = なし）。
''' 呼出し側が Text で現在の打者・走者を選び、OK のとき Text を読み取る。
''' </summary>
Public Class Dialog2

    Public Sub New()
        InitializeComponent()
        ' 打順 1-9。走者には「なし」の空欄を先頭に置く
        Dim cb() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4}
        For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
            If 0 < x Then cb(x).Items.Add("")
            For n As Integer = 1 To 9
                cb(x).Items.Add(n.ToString)
            Next
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' 打者は必須（brSettingExe が打順番号として読む）
        If "" = ComboBox1.Text Then
            MessageBox.Show(Me, "打者・走者の打順を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
