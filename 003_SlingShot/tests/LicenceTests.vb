Imports Microsoft.Win32
Imports SlingShot

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LicenceTests

    ' The trial start that CreateLicenceFile reads and writes: the test puts back what was there.
    Private Shared ReadOnly SubKey As String = "Software\VB and VBA Program Settings\" & SlingShot.My.MyProject.Application.Info.ProductName & "\License"

    Private Shared Function Check(trialStart As Object) As Integer
        Dim saved As Object = Registry.CurrentUser.CreateSubKey(SubKey).GetValue("Trial")
        Dim file As String = Path.Combine(Path.GetTempPath(), "WMSLicence.txt")
        Try
            If IO.File.Exists(file) Then IO.File.SetAttributes(file, FileAttributes.Normal) : IO.File.Delete(file)
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SubKey)
                If trialStart Is Nothing Then key.DeleteValue("Trial", False) Else key.SetValue("Trial", CDate(trialStart).ToBinary.ToString("X"))
            End Using
            Licence.LicenceFile = file
            Licence.CreateLicenceFile()
            Return Licence.CheckLicence(file, 0)
        Finally
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SubKey)
                If saved Is Nothing Then key.DeleteValue("Trial", False) Else key.SetValue("Trial", saved)
            End Using
        End Try
    End Function

    <Fact>
    Public Sub FreshInstallIsInItsTrial()
        Assert.Equal(2, Check(Nothing))
        Assert.Equal(2, Check(Now.AddDays(-29)))
    End Sub

    <Fact>
    Public Sub TrialStartedMoreThan30DaysAgoHasExpired()
        Assert.Equal(1, Check(Now.AddDays(-31)))
    End Sub

    <Fact>
    Public Sub EditedLicenceFileIsInvalid()
        Assert.Equal(2, Check(Nothing))
        Dim file As String = Licence.LicenceFile
        Dim lines() As String = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding("shift_jis"))
        IO.File.SetAttributes(file, FileAttributes.Normal)
        IO.File.WriteAllLines(file, lines.Select(Function(l) l.Replace("ユーザー名:", "ユーザー名:x")), Text.Encoding.GetEncoding("shift_jis"))
        Assert.Equal(-1, Licence.CheckLicence(file, 0))
    End Sub

End Class
