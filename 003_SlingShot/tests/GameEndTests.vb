Imports System.Reflection
Imports System.Diagnostics
Imports System.Data

''' <summary>
''' Game end: a short game is started and scored through SlingShotMain, then 試合終了 writes the
''' game's books, the game reports (xls, PDF) and the Windmill rows.
''' </summary>
Public Class GameEndTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Answers the program's dialogs while it runs: each rule is a piece of the message (or the
    ''' dialog's type name) and the answer; StartUp, GameInfo and file dialogs get theirs too.
    ''' </summary>
    Friend Class DialogAnswers
        Public ReadOnly Seen As New List(Of String)
        Public Answers As New Dictionary(Of String, DialogResult)
        Public SaveNames As New Queue(Of String)
        Private WithEvents Tick As New Timer With {.Interval = 50}
        Public Sub New()
            Tick.Start()
        End Sub
        Public Sub [Stop]()
            Tick.Stop()
        End Sub
        Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If Not f.Modal OrElse Not f.Visible OrElse f.DialogResult <> DialogResult.None Then Continue For
                Dim text As String = f.GetType().Name
                Dim msg As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                If msg IsNot Nothing Then text = CStr(msg.GetValue(f))
                Seen.Add(text)
                If "GameInfo" = text Then
                    DirectCast(f, SlingShot.GameInfo).OK_Button.PerformClick()
                ElseIf "DialogForm" = text Then
                    Dim boxes = AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.Parent Is f AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                    boxes.First().Text = SaveNames.Dequeue()
                    AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                Else
                    For Each kv In Answers
                        If text.Contains(kv.Key) Then f.DialogResult = kv.Value : Exit For
                    Next
                End If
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
        Dim mdb As String = DatabaseTests.MakeWindmill("SlingShotGameEnd.mdb")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\SlingShot\WindmillDB", "open", mdb)
        Dim report As String = Path.Combine(Path.GetTempPath(), "試合速報1.xls")
        Dim zip As String = Path.Combine(Path.GetTempPath(), "試合データ1.zip")
        For Each f As String In {report, Path.ChangeExtension(report, ".pdf"), zip}
            File.Delete(f)
        Next
        Dim answers As New DialogAnswers()
        For Each kv In {"試用期間中", "StartUp", "試合開始です", "試合終了です"}
            answers.Answers(kv) = DialogResult.OK
        Next
        For Each kv In {"試合情報・記録４号を編集しますか", "試合速報を作成しますか", "試合データを保存しますか", "FileModeSelect"}
            answers.Answers(kv) = DialogResult.Yes
        Next
        For Each kv In {"打順表データがあります", "印刷しますか", "Windmillデータを保存しますか", "再起動しますか"}
            answers.Answers(kv) = DialogResult.No
        Next
        answers.SaveNames.Enqueue(report)
        answers.SaveNames.Enqueue(zip)

        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        main.Show()
        main.GameNoCombo.SelectedIndex = 0
        SetLineUps(main)
        main.TableLayoutPanel7.Enabled = True
        main.GameStart.Enabled = True
        main.GameStart.PerformClick()
        ' 1回表: ボール、ストライク、左前安打、中飛三つ; 1回裏: 中飛三つ
        Press(main.BallButtonA)
        Press(main.StrikeButtonA)
        Press(main.Hit1BA)
        Press(main.Label7)
        For i As Integer = 1 To 6
            Press(main.Label8, MouseButtons.Right)
            Press(main.Out0A, y:=1)
            If main.BNextA.Enabled Then Press(main.BNextA)
            If 3 = i Then Press(main.INextA)
        Next
        main.GameEnd.PerformClick()
        answers.Stop()

        ' 試合データと、その写しのイニング連続記録・守備位置別記録（チームごと）
        Dim logPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SlingShotLog")
        For Each book As String In {"GameData1.xls", "イニング連続記録1.xls", "守備位置別記録_青空クラブ1.xls", "守備位置別記録_若葉ソフト1.xls"}
            Assert.True(File.Exists(Path.Combine(logPath, book)), book)
        Next
        Dim xls As New JalvoRia.ExcelCreator.Xls.XlsCreator()
        Assert.True(0 <= xls.ReadBook(Path.Combine(logPath, "守備位置別記録_青空クラブ1.xls")))
        Assert.Equal(1, xls.SheetCount)
        Assert.Equal("先守備位置別", xls.SheetName)
        xls.CloseBook(False)
        Assert.True(0 <= xls.ReadBook(Path.Combine(logPath, "イニング連続記録1.xls")))
        Assert.True(0 > xls.SheetNo2("先打撃守備"))
        Assert.True(0 <= xls.SheetNo2("イニング記録"))
        xls.CloseBook(False)

        ' 試合速報（xls と PDF）: チーム名、安打 1、投手
        Assert.True(File.Exists(report))
        Dim text As String = PdfText(Path.ChangeExtension(report, ".pdf"))
        For Each s As String In {"試合速報", "青空クラブ", "若葉ソフト", "山田", "中央公園球場", "第１日目"}
            Assert.Contains(s, text)
        Next

        ' ZIP: 試合データ、クリックログ、Windmill の写し
        Using z As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(zip)
            Dim names = z.Entries.Select(Function(en) en.Name).ToList()
            For Each n As String In {"GameData1.xls", "ClickLog.xls", "WindmillData.mdb", "StartData1.xls"}
                Assert.Contains(n, names)
            Next
        End Using

        ' Windmill: 試合情報、選手成績（打者 4+3 打席、安打 1）、速報 1 行
        Dim db As String = Path.Combine(logPath, "WindmillData.mdb")
        Assert.Equal("1|0|0|1|0", Scalar(db, "SELECT 先攻チーム番号||'|'||先合計||'|'||後合計||'|'||先安打||'|'||後安打 FROM 試合情報 WHERE 試合番号=1"))
        Assert.Equal("7|1", Scalar(db, "SELECT SUM(打席数)||'|'||SUM(安打) FROM 選手成績 WHERE 試合番号=1 AND 区分=1"))
        Assert.Equal("1", Scalar(db, "SELECT COUNT(*) FROM 速報 WHERE 試合番号=1"))
    End Sub

    Friend Shared Function Scalar(mdb As String, sql As String) As String
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & mdb & ";Version=3")
            cn.Open()
            Return Convert.ToString(New Mono.Data.Sqlite.SqliteCommand(sql, cn).ExecuteScalar())
        End Using
    End Function

    Friend Shared Function PdfText(pdf As String) As String
        Dim psi As New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

End Class
