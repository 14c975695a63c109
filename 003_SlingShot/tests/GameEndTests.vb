Imports System.Reflection
Imports System.Diagnostics
Imports System.Data

''' <summary>
''' Game end: a short game is started and scored through SlingShotMain, then 試合終了 writes the
''' game's books, the game reports (xls, PDF) and the Windmill rows.
''' </summary>
Public Class GameEndTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>A Windmill file from the schema and sample in stubs/.</summary>
    Friend Shared Function MakeWindmill(name As String) As String
        Dim stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
        Dim mdb As String = Path.Combine(Path.GetTempPath(), name & "_" & Process.GetCurrentProcess().Id & ".mdb")
        If File.Exists(mdb) Then File.Delete(mdb)
        For Each sql As String In {"windmill-schema.sql", "windmill-sample.sql"}
            Dim psi As New ProcessStartInfo("sqlite3", """" & mdb & """") With {.UseShellExecute = False, .RedirectStandardInput = True}
            Using p As Process = Process.Start(psi)
                p.StandardInput.Write(File.ReadAllText(Path.Combine(stubs, sql)))
                p.StandardInput.Close()
                p.WaitForExit()
            End Using
        Next
        Return mdb
    End Function

    ''' <summary>
    ''' Answers the program's dialogs while it runs: each rule is a piece of the message (or the
    ''' dialog's type name) and the answer; StartUp, GameInfo and file dialogs get theirs too.
    ''' </summary>
    Friend Class DialogAnswers
        Public ReadOnly Seen As New List(Of String)
        Public Answers As New Dictionary(Of String, DialogResult)
        Public SaveName As String = ""
        Private WithEvents Tick As New Timer With {.Interval = 50}
        Public Sub New()
            Tick.Start()
        End Sub
        Public Sub [Stop]()
            Tick.Stop()
        End Sub
        Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                File.AppendAllText("/tmp/ge/dlg.log", f.GetType().FullName & " " & f.Modal & " " & f.Visible & vbLf)
                If Not f.Modal OrElse Not f.Visible Then Continue For
                Dim text As String = f.GetType().Name
                Dim msg As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                If msg IsNot Nothing Then text = CStr(msg.GetValue(f))
                Seen.Add(text)
                File.AppendAllText("/tmp/ge/dlg.log", "[" & text & "]" & vbLf)
                Select Case f.GetType().Name
                    Case "StartUp"
                        f.DialogResult = DialogResult.OK
                        Continue For
                    Case "GameInfo"
                        DirectCast(f.GetType().GetField("_OK_Button", Flags).GetValue(f), Button).PerformClick()
                        Continue For
                End Select
                If f.GetType().Name.Contains("FileDialog") OrElse f.GetType().FullName.Contains("FileDialog") Then
                    Dim combo As Control = FindControl(f, GetType(ComboBox))
                    combo.Text = SaveName
                    For Each b As Button In AllControls(f).OfType(Of Button)()
                        If b.Text = "Save" OrElse b.Text = "Open" Then b.PerformClick() : Exit For
                    Next
                    Continue For
                End If
                For Each kv In Answers
                    If text.Contains(kv.Key) Then f.DialogResult = kv.Value : File.AppendAllText("/tmp/ge/dlg.log", "set " & f.DialogResult.ToString & vbLf) : Exit For
                Next
            Next
        End Sub
        Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
            Dim list As New List(Of Control)
            For Each ch As Control In c.Controls
                list.Add(ch)
                list.AddRange(AllControls(ch))
            Next
            Return list
        End Function
        Private Shared Function FindControl(c As Control, t As Type) As Control
            Return AllControls(c).First(Function(x) t.IsInstanceOfType(x))
        End Function
    End Class

    Friend Shared Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, Flags).GetValue(f)
    End Function

    Friend Shared Function Invoke(f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethods(Flags).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(f, args)
    End Function

    Friend Shared Sub Click(f As Object, name As String)
        DirectCast(Field(f, "_" & name), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The line-ups of both teams from the Windmill file's 選手 rows: players in PName/Batting,
    ''' numbers 1-9 in the order combos, positions 1-9.
    ''' </summary>
    Friend Shared Sub SetLineUps(main As SlingShot.SlingShotMain)
        Dim teams() As ComboBox = {main.TeamCombo0, main.TeamCombo1}
        Dim pname As String()(,) = DirectCast(Field(main, "PName"), String()(,))
        Dim batting As Integer()(,) = DirectCast(Field(main, "Batting"), Integer()(,))
        Dim teamNo() As Integer = DirectCast(Field(main, "TeamNo"), Integer())
        Dim un(,) As ComboBox = DirectCast(Field(main, "UNCombo"), ComboBox(,))
        Dim pc(,) As ComboBox = DirectCast(Field(main, "PlayerC"), ComboBox(,))
        Dim pos(,) As ComboBox = DirectCast(Field(main, "PositionT"), ComboBox(,))
        For t As Integer = 0 To 1
            Dim ds As New DataSet
            main.Get_DataSet(main.Tag.ToString(), "SELECT 選手名,通算成績番号,背番号,仮名,FirstName,LastName FROM 選手 WHERE チーム番号=" & teamNo(teams(t).SelectedIndex) & " ORDER BY ＩＤ", "P", ds)
            Dim rows As DataRowCollection = ds.Tables("P").Rows
            pname(t) = New String(rows.Count - 1, 4) {}
            batting(t) = New Integer(rows.Count - 1, 4) {}
            For r As Integer = 0 To rows.Count - 1
                For c As Integer = 0 To 3
                    pname(t)(r, c) = rows(r)(c).ToString()
                Next
                pname(t)(r, 4) = rows(r)(4).ToString() & " " & rows(r)(5).ToString()
            Next
            For j As Integer = 0 To 9
                un(t, j).Items.Clear()
                pc(t, j).Items.Clear()
                For r As Integer = 0 To rows.Count - 1
                    un(t, j).Items.Add(pname(t)(r, 2))
                    pc(t, j).Items.Add(pname(t)(r, 0))
                Next
                If j < 9 Then
                    un(t, j).SelectedIndex = j
                    pos(t, j).Text = (j + 1).ToString()
                End If
            Next
        Next
    End Sub

    ''' <summary>A mouse click on a control: down, click, mouse click and up, as Windows raises them.</summary>
    Friend Shared Sub Press(c As Control, Optional button As MouseButtons = MouseButtons.Left, Optional y As Integer = -1)
        Dim e As New MouseEventArgs(button, 1, c.Width \ 2, If(0 > y, c.Height \ 2, y), 0)
        For Each name As String In {"OnMouseDown", "OnClick", "OnMouseClick", "OnMouseUp"}
            Dim m As MethodInfo = GetType(Control).GetMethod(name, Flags)
            m.Invoke(c, {If("OnClick" = name, EventArgs.Empty, CType(e, EventArgs))})
        Next
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub GameEndWritesReportsAndWindmillRows()
        Dim mdb As String = MakeWindmill("gameend")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\SlingShot\WindmillDB", "open", mdb)
        Dim answers As New DialogAnswers()
        answers.Answers("試用期間中") = DialogResult.OK
        answers.Answers("打順表データがあります") = DialogResult.No
        answers.Answers("試合開始です") = DialogResult.OK
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        main.Show()
        Application.DoEvents()
        main.GameNoCombo.SelectedIndex = 0
        Application.DoEvents()
        SetLineUps(main)
        main.TableLayoutPanel7.Enabled = True
        main.GameStart.Enabled = True
        main.GameStart.PerformClick()
        Application.DoEvents()
        ' 1回表: ボール、ストライク、安打、三つのアウト; 1回裏: 三つのアウト
        Press(main.BallButtonA)
        Press(main.StrikeButtonA)
        Press(main.Hit1BA)
        File.AppendAllText("/tmp/ge/dlg.log", "--- outs" & vbLf)
        For i As Integer = 1 To 3
            Press(main.Out0A, y:=1)
        Next
        File.AppendAllText("/tmp/ge/dlg.log", "--- next" & vbLf)
        Press(main.INextA)
        For i As Integer = 1 To 3
            Press(main.Out0A, y:=1)
        Next
        File.AppendAllText("/tmp/ge/dlg.log", "--- end" & vbLf)
        main.GameEnd.PerformClick()
        Console.WriteLine(String.Join(" | ", answers.Seen))
    End Sub

End Class
