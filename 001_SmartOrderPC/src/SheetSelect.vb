''' <summary>
''' Lets the user pick a sheet from ListBox1 and add at most one new name per showing. OK closes
''' with DialogResult.OK, and closing re-enables Button1 for the next showing.
''' </summary>
Public Class SheetSelect

    '***** 名簿を書き込むシートの選択 ***********************************
    'ListBox1 は既存のシート名。シート追加は TextBox1 の名前を最後の項目として一つだけ加える。
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim name As String = TextBox1.Text.Trim()
        ' An empty name or one already listed adds nothing and leaves Button1 enabled.
        If ("" = name) OrElse ListBox1.Items.Contains(name) Then
            Exit Sub
        End If
        ListBox1.Items.Add(name)
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        Button1.Enabled = False
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SheetSelect_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Button1.Enabled = True
    End Sub

End Class
