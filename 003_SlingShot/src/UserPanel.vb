''' <summary>
''' バージョン情報：アセンブリの名前、バージョン、著作権を表示する。
''' </summary>
Public Class UserPanel

    Private Sub UserPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title & " のバージョン情報"
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = "バージョン " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        ' The picture box takes the owner's icon only when the panel was shown with an owner that
        ' has one; otherwise it is left as it is.
        If Owner IsNot Nothing AndAlso Owner.Icon IsNot Nothing Then PictureBox1.Image = Owner.Icon.ToBitmap
    End Sub

End Class
