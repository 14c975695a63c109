Imports Microsoft.Win32
Imports SlingShot

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' These tests change the per-user registry value Trial and licence files. The assembly attribute
''' above runs them one at a time, and each test puts the saved value back.
''' </summary>
Public Class LicenceTests

    ' The trial start that CreateLicenceFile reads and writes: the test puts back what was there.
    Private Shared ReadOnly SubKey As String = "Software\VB and VBA Program Settings\" & SlingShot.My.MyProject.Application.Info.ProductName & "\License"

    ''' <summary>
    ''' Returns what CheckLicence reports for a licence file just made from the given trial start.
    ''' Nothing deletes the value, and a date is stored as the hex text of its ToBinary. The tests
    ''' expect 2 in the trial and 1 once expired.
    ''' </summary>
    Private Shared Function Check(trialStart As Object) As Integer
        Dim saved As Object = Registry.CurrentUser.CreateSubKey(SubKey).GetValue("Trial")
        Dim file As String = Path.Combine(Path.GetTempPath(), "WMSLicence.txt")
        Try
            ' Attributes are reset first because File.Delete throws on a read-only file.
            If IO.File.Exists(file) Then IO.File.SetAttributes(file, FileAttributes.Normal) : IO.File.Delete(file)
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SubKey)
                If trialStart Is Nothing Then key.DeleteValue("Trial", False) Else key.SetValue("Trial", CDate(trialStart).ToBinary.ToString("X"))
            End Using
            ' LicenceFile is set and the registry value is already written before
            ' CreateLicenceFile runs. CheckLicence then reads the file that call made.
            Licence.LicenceFile = file
            Licence.CreateLicenceFile()
            Return Licence.CheckLicence(file, 0)
        Finally
            ' Runs even when creating or checking throws, so the user's own trial start is kept.
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SubKey)
                If saved Is Nothing Then key.DeleteValue("Trial", False) Else key.SetValue("Trial", saved)
            End Using
        End Try
    End Function

    <Fact>
    Public Sub FreshInstallIsInItsTrial()
        Assert.Equal(2, Check(Nothing))
    End Sub

    <Fact>
    Public Sub TrialStartedMoreThan30DaysAgoHasExpired()
        ' 31 days back is one day past the 30 days the test name gives.
        Assert.Equal(1, Check(Now.AddDays(-31)))
    End Sub

    <Fact>
    Public Sub EditedLicenceFileIsInvalid()
        Assert.Equal(2, Check(Nothing))
        ' Check leaves Licence.LicenceFile pointing at the file it made, so this edits that same
        ' file.
        Dim file As String = Licence.LicenceFile
        Dim made As Date = IO.File.GetLastWriteTime(file)
        ' The file is read and rewritten as Shift_JIS so that only the serial key line differs.
        Dim lines() As String = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding("shift_jis"))
        IO.File.SetAttributes(file, FileAttributes.Normal)
        ' Another serial key, the file's time as it was.
        IO.File.WriteAllLines(file, lines.Select(Function(l) If(l.StartsWith("シリアルキー:"), l.Remove(l.Length - 1) & If(l.EndsWith("1"), "2", "1"), l)), Text.Encoding.GetEncoding("shift_jis"))
        ' With the write time put back, the changed key is the only difference from the file that
        ' checked as 2.
        IO.File.SetLastWriteTime(file, made)
        Assert.Equal(-1, Licence.CheckLicence(file, 0))
    End Sub

    ' The program's start with the trial begun 31 days ago leaves 新規試合 (StartUp's OK) disabled.
    ' StartUp is then closed with OK all the same and the file dialog that follows is cancelled
    ' (any other answer ends the process or shows StartUp again), so no game is opened.
    <Fact>
    Public Sub ExpiredTrialDisablesNewGameAtTheStart()
        ' Unlike Check, this removes the licence file beside the program's assembly, not a temp
        ' file.
        Dim saved As Object = Registry.CurrentUser.CreateSubKey(SubKey).GetValue("Trial")
        Dim file As String = Path.Combine(Path.GetDirectoryName(GetType(SlingShotMain).Assembly.Location), Licence.LicenceSys)
        Dim main As SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        Using answerer As New Timer With {.Interval = 30, .Enabled = True}
            ' The forms are copied to an array first because closing a modal form changes
            ' Application.OpenForms during the loop.
            AddHandler answerer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToArray()
                                              f.DialogResult = If(TypeOf f Is StartUp, DialogResult.OK, DialogResult.Cancel)
                                          Next
                                      End Sub
            Try
                If IO.File.Exists(file) Then IO.File.SetAttributes(file, FileAttributes.Normal) : IO.File.Delete(file)
                Registry.CurrentUser.CreateSubKey(SubKey).SetValue("Trial", Now.AddDays(-31).ToBinary.ToString("X"))
                ' Removes any Windmill file name that an earlier NewGame stored under WindmillDB.
                Registry.CurrentUser.DeleteSubKeyTree(SubKey.Replace("\License", "\WindmillDB"), False)
                ' Show runs the main form's Load, and the timer answers its modal dialogs on this
                ' thread while Show runs. The asserts then see the state that was left.
                main.Show()
                Assert.False(SlingShot.My.MyProject.Forms.StartUp.OK_Button.Enabled)
                Assert.Empty(main.GameNoCombo.Items)
            Finally
                ' The default instances are disposed so later tests get new forms. The licence
                ' file made during this start is deleted and Trial is restored.
                main.Close()
                With SlingShot.My.MyProject.Forms
                    .SlingShotMain.Dispose() : .SubForm.Dispose() : .GameInfo.Dispose() : .StartUp.Dispose()
                End With
                IO.File.SetAttributes(file, FileAttributes.Normal) : IO.File.Delete(file)
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SubKey)
                    If saved Is Nothing Then key.DeleteValue("Trial", False) Else key.SetValue("Trial", saved)
                End Using
            End Try
        End Using
    End Sub

End Class
