''' <summary>
''' FTPForm: FTP settings are saved through Settings.vb (FTP\FTPSetting.config beside the exe)
''' with the password encrypted, and a new form reads them back.
''' </summary>
Public Class FTPFormTests

    <Fact>
    Public Sub SaveAndLoadSettings()
        Dim config As String = SlingShot.Settings.GetSettingPath()
        If File.Exists(config) Then File.Delete(config)
        Try
            Using f As New SlingShot.FTPForm()
                f.TextBox1.Text = "localhost"
                f.TextBox2.Text = "scorer"
                f.TextBox3.Text = "secret-password"
                f.CheckBox2.Checked = True
                f.TextBox7.Text = "live/pbp"
                f.TextBox8.Text = "pbp.pdf"
                f.Save_ftpSetting()
            End Using
            Assert.True(File.Exists(config))
            Assert.DoesNotContain("secret-password", File.ReadAllText(config))

            Using g As New SlingShot.FTPForm()
                Assert.Equal("localhost", g.TextBox1.Text)
                Assert.Equal("scorer", g.TextBox2.Text)
                Assert.Equal("secret-password", g.TextBox3.Text)
                Assert.Equal(2, g.FTPdocuments)
                Assert.Equal("live/pbp", g.TextBox7.Text)
                Assert.Equal("pbp.pdf", g.TextBox8.Text)
            End Using
        Finally
            If File.Exists(config) Then File.Delete(config)
        End Try
    End Sub

End Class
