''' <summary>
''' FTPForm keeps the password encrypted in FTP\FTPSetting.config beside the exe (Settings.vb),
''' and a new form reads it back.
''' </summary>
Public Class FTPFormTests

    <Fact>
    Public Sub PasswordIsStoredEncryptedAndReadBack()
        Dim config As String = SlingShot.Settings.GetSettingPath()
        Try
            Using f As New SlingShot.FTPForm()
                f.TextBox3.Text = "secret-password"
                f.Save_ftpSetting()
            End Using
            Assert.DoesNotContain("secret-password", File.ReadAllText(config))

            Using g As New SlingShot.FTPForm()
                Assert.Equal("secret-password", g.TextBox3.Text)
            End Using
        Finally
            If File.Exists(config) Then File.Delete(config)
        End Try
    End Sub

End Class
