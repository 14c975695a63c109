Imports System.Reflection
Imports Mono.Data.Sqlite
Imports SlingShot

Public Class DatabaseTests

    ' A Windmill file made from stubs/windmill-schema.sql and stubs/windmill-sample.sql.
    Friend Shared Function MakeWindmill(name As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        IO.File.Delete(file)
        Using cn As New SqliteConnection("Data Source=" & file & ";Version=3")
            cn.Open()
            For Each script As String In {"windmill-schema.sql", "windmill-sample.sql"}
                Using cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script)), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return file
    End Function

    Private Shared Sub SetField(form As SlingShotMain, name As String, value As Object)
        GetType(SlingShotMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    <Fact>
    Public Sub NewGameOpensWindmillFileIntoWorkCopy()
        Dim sample As String = MakeWindmill("SlingShotSample.mdb")
        Dim logPath As String = Path.Combine(Path.GetTempPath(), "SlingShotLogTest")
        Directory.CreateDirectory(logPath)
        Using form As New SlingShotMain()
            ' What Load sets up before the StartUp dialog's OK reaches OpenDB.
            SetField(form, "TeamC", New ComboBox() {form.TeamCombo0, form.TeamCombo1})
            SetField(form, "LogPath", logPath)
            Dim args() As Object = {sample}
            Assert.True(CBool(GetType(SlingShotMain).GetMethod("OpenDB", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)))

            Assert.Equal("大会名 : 第１回サンプル杯ソフトボール大会", form.Text)
            Assert.Equal({"青空クラブ", "若葉ソフト"}, form.TeamCombo0.Items.Cast(Of String))
            Assert.Equal({"青空クラブ", "若葉ソフト"}, form.TeamCombo1.Items.Cast(Of String))
            Assert.Equal({"1"}, form.GameNoCombo.Items.Cast(Of String))
            ' Later writes go to the work copy that OpenDB hands back.
            Assert.Equal(Path.Combine(logPath, "WindmillData.mdb"), args(0))
            Assert.True(IO.File.Exists(CStr(args(0))))
            Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & CStr(args(0)), form.Tag)
        End Using
    End Sub

End Class
