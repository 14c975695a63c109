Imports Microsoft.Win32
Imports SlingShot

''' <summary>
''' Starts SlingShot as the program does and begins a new game on a Windmill file made from
''' stubs/: the main form's Load (licence check in its trial, StartUp's 新規試合 with the file the
''' registry names), game number 1 with its stored line-ups, then 試合開始. The dialogs on the way
''' are answered by a timer on the form's thread: StartUp with OK, a message box with the next
''' entry of Answers or else its first button.
''' </summary>
Friend Module GameStart

    ' Answers for the next message boxes, in order.
    Friend ReadOnly Answers As New Queue(Of DialogResult)
    ' Caption and text of the message boxes answered since NewGame, in order.
    Friend ReadOnly Boxes As New List(Of String)

    Private WithEvents Answerer As Timer

    Friend ReadOnly Property Main As SlingShotMain
        Get
            Return SlingShot.My.MyProject.Forms.SlingShotMain
        End Get
    End Property

    ' The folder beside the program that holds the click log, play-by-play and snapshot books.
    Friend ReadOnly Property LogPath As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(SlingShotMain).Assembly.Location), "SlingShotLog")
        End Get
    End Property

    ' setUp: SQL run on the Windmill file first (e.g. the game's own settings); start: False stops
    ' before 試合開始.
    Friend Function NewGame(Optional setUp As String = "", Optional start As Boolean = True) As SlingShotMain
        Dim mdb As String = MakeWindmill("SlingShotGame.mdb")
        If "" <> setUp Then
            Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & mdb), cmd As New Mono.Data.Sqlite.SqliteCommand(setUp, cn)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End If
        Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\" & SlingShot.My.MyProject.Application.Info.ProductName & "\WindmillDB").SetValue("windmill", mdb)
        Answers.Clear()
        Boxes.Clear()
        Answerer = New Timer With {.Interval = 30, .Enabled = True}
        Main.Show()
        Main.GameNoCombo.SelectedIndex = Main.GameNoCombo.FindStringExact("1")
        If start Then Main.GameStart.PerformClick()
        Return Main
    End Function

    ' Closes the program as 終了 does (OK to 試合中です), which saves its books and stops its clock.
    Friend Sub EndGame()
        Main.Close()
        Answerer.Enabled = False
        Main.Dispose()
        SlingShot.My.MyProject.Forms.SubForm.Dispose()
        SlingShot.My.MyProject.Forms.GameInfo.Dispose()
    End Sub

    ' Keys pressed on the form one after another (its KeyDown, as the keyboard reaches it).
    Friend Sub Press(ParamArray keys() As Keys)
        For Each key As Keys In keys
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {New KeyEventArgs(key)})
        Next
    End Sub

    ' A mouse button pressed on a control at height y (the scoring buttons act on MouseDown, the
    ' out button on MouseClick).
    Friend Sub Mouse(c As Control, Optional button As MouseButtons = MouseButtons.Left, Optional y As Integer = 5, Optional onEvent As String = "OnMouseDown")
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, 5, y, 0)})
    End Sub

    ' Column col of the rows of one of the game's open books (BookID(n): 2 play-by-play, 3 click
    ' log) on the sheet named or numbered, row 1 on.
    Friend Function BookRows(n As Integer, sheet As Object, Optional col As Integer = 0) As List(Of String)
        Dim ids() As Object = DirectCast(GetType(SlingShotMain).GetField("BookID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Main), Object())
        Dim rows As New List(Of String)
        With Main.XlsCrt
            .SelectBook(ids(n))
            .SheetNo = If(TypeOf sheet Is String, .SheetNo2(CStr(sheet)), CInt(sheet))
            For r As Integer = 1 To .GetMaxData(JalvoRia.ExcelCreator.MaxEndPoint.Default).Y
                rows.Add(.Cell("A1", col, r).Str)
            Next
            .SelectBook(ids(0))
        End With
        Return rows
    End Function

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If TypeOf f Is StartUp Then
                DirectCast(f, StartUp).OK_Button.PerformClick()
            ElseIf f.GetType.Name = "MessageBoxForm" Then
                AnswerBox(f)
            End If
        Next
    End Sub

    ' A message box: its text kept in Boxes, answered with the next of Answers, else its first button.
    Friend Sub AnswerBox(f As Form)
        Boxes.Add(f.Text & ":" & CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))
        If 0 < Answers.Count Then
            f.DialogResult = Answers.Dequeue()
        Else
            f.Controls.OfType(Of Button).OrderBy(Function(b) b.Left).First().PerformClick()
        End If
    End Sub

End Module
