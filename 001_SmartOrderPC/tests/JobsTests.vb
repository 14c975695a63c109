Imports System.Diagnostics
Imports System.Reflection
Imports System.Text
Imports JalvoRia.ExcelCreator

' The form keeps its work folders beside the program, so its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The jobs of the データ, 印刷１, 印刷２ and Windmill転送 tabs, through the form as the program joins them.</summary>
Public Class JobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(GetType(SmartOrderPC.OrderMain).Assembly.Location)
    Private Shared ReadOnly WorkFolder As String = Path.Combine(BinDir, "SmartOrderWork")
    Private Shared ReadOnly WorkDB As String = Path.Combine(BinDir, "DB", "Work.mdb")
    Private Shared ReadOnly TestDir As String = Path.Combine(Path.GetTempPath(), "SmartOrderJobsTests")

    '--- helpers -------------------------------------------------------------------------------------------------
    Private Shared Function RepoRoot() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d)
        Loop
        Return d
    End Function

    ''' <summary>Runs sqlite3 on a database with the given input and returns its output lines.</summary>
    Private Shared Function Sql(db As String, input As String) As String()
        Dim psi As New ProcessStartInfo("sqlite3", "-batch -separator , """ & db & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True,
            .StandardOutputEncoding = Encoding.UTF8}
        Using p As Process = Process.Start(psi)
            Dim w As New StreamWriter(p.StandardInput.BaseStream, New UTF8Encoding(False))
            w.Write(input & vbLf)
            w.Close()
            Dim out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Starts the form as the program does, on a Windmill file made from the stubs' schema and sample.</summary>
    Private Shared Function OpenForm() As SmartOrderPC.OrderMain
        Dim dbDir As String = Path.Combine(BinDir, "DB")
        If Directory.Exists(dbDir) Then Directory.Delete(dbDir, True)
        Directory.CreateDirectory(dbDir)
        Sql(WorkDB, ".read '" & Path.Combine(RepoRoot(), "stubs", "windmill-schema.sql") & "'" & vbLf &
                    ".read '" & Path.Combine(RepoRoot(), "stubs", "windmill-sample.sql") & "'")
        If Directory.Exists(TestDir) Then Directory.Delete(TestDir, True)
        Directory.CreateDirectory(TestDir)
        Dim f As New SmartOrderPC.OrderMain()
        f.Show()
        Return f
    End Function

    Private Shared Function Run(f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(name, Flags).Invoke(f, args)
    End Function

    Private Shared Function Ctl(Of T)(f As Object, name As String) As T
        Return CType(f.GetType().GetProperty(name, Flags).GetValue(f), T)
    End Function

    Private Shared Function Fld(f As Object, name As String) As Object
        Return f.GetType().GetField(name, Flags).GetValue(f)
    End Function

    Private Shared ReadOnly Answers As New Queue(Of Object)
    Private Shared ReadOnly Unexpected As New List(Of String)
    Private Shared Answerer As Windows.Forms.Timer

    ''' <summary>Answers the next modal dialogs in order: a DialogResult closes a message box or dialog with it;
    ''' a path (or several, each in quotes) is typed into a file dialog, which is then accepted.
    ''' A dialog beyond them is cancelled and its text kept in Unexpected.</summary>
    Private Shared Sub Dialogs(ParamArray answers() As Object)
        JobsTests.Answers.Clear()
        For Each a As Object In answers
            JobsTests.Answers.Enqueue(a)
        Next
        Unexpected.Clear()
        If Answerer IsNot Nothing Then Return
        Dim done As New HashSet(Of Form)
        Answerer = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Answerer.Tick, Sub()
                                      For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                          If Not fm.Modal OrElse Not fm.Visible OrElse done.Contains(fm) Then Continue For
                                          Dim a As Object = If(0 < JobsTests.Answers.Count, JobsTests.Answers.Peek(), Nothing)
                                          If TypeOf a Is String Then
                                              Dim box = AllControls(fm).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                              If box Is Nothing OrElse fm.AcceptButton Is Nothing Then Continue For
                                              box.Text = CStr(a)
                                              CType(fm.AcceptButton, Button).PerformClick()
                                          ElseIf a Is Nothing Then
                                              Unexpected.Add(fm.Text & ": " & CStr(fm.GetType().GetField("msgbox_text", Flags)?.GetValue(fm)))
                                              fm.DialogResult = DialogResult.Cancel
                                          Else
                                              fm.DialogResult = CType(a, DialogResult)
                                          End If
                                          done.Add(fm)
                                          If a IsNot Nothing Then JobsTests.Answers.Dequeue()
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each x As Control In c.Controls
            l.Add(x)
            l.AddRange(AllControls(x))
        Next
        Return l
    End Function

    ''' <summary>Shows the tab and clicks the button, answering its dialogs.</summary>
    Private Shared Sub Click(f As Object, tab As String, button As String, ParamArray answers() As Object)
        Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, tab)
        Dialogs(answers)
        Ctl(Of Button)(f, button).PerformClick()
        Assert.Empty(Unexpected)
    End Sub

    Private Shared Function PdfText(pdf As String) As String
        Dim psi As New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Encoding.UTF8}
        Using p As Process = Process.Start(psi)
            Dim out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return out
        End Using
    End Function

    ''' <summary>Every text of the used cells of every sheet of a workbook.</summary>
    Private Shared Function BookText(book As String) As String
        Dim crt As New Creator()
        Dim sb As New StringBuilder
        Assert.True(0 <= crt.ReadBook(book))
        For s As Integer = 0 To crt.SheetCount - 1
            crt.SheetNo = s
            sb.Append("[" & crt.SheetName & "]")
            Dim m As XYPoint = crt.GetMaxData(MaxEndPoint.Cell)
            For y As Integer = 0 To m.Y
                For x As Integer = 0 To m.X
                    sb.Append(crt.Pos(x, y).Str).Append("|")
                Next
            Next
        Next
        crt.CloseBook(False)
        Return sb.ToString()
    End Function

    Private Shared Function Teams() As String()()
        Return Sql(WorkDB, "SELECT チーム番号, チーム名 FROM チーム ORDER BY チーム番号;").Select(Function(l) l.Split(","c)).ToArray()
    End Function

    Private Shared Function Players(team As String) As String()()
        Return Sql(WorkDB, "SELECT 背番号, 選手名 FROM 選手 WHERE チーム番号=" & team & " ORDER BY CAST(背番号 AS INTEGER);").Select(Function(l) l.Split(","c)).ToArray()
    End Function

    Private Shared Function Title() As String
        Return Sql(WorkDB, "SELECT 大会名 FROM 大会名;")(0)
    End Function

    ''' <summary>An order file as the phone writes it (OrderListS1); the first nine players start.</summary>
    Private Shared Function OrderFile(game As Integer, team As String, Optional jdl As String = "0", Optional cup As String = Nothing) As String
        Dim pl = Players(team)
        Dim fName As String = Path.Combine(TestDir, "Order" & game.ToString("000") & "_" & CInt(team).ToString("000") & ".csv")
        File.WriteAllLines(fName, {
            "SmartOrder,1.0,OrderListS1,0," & Path.GetFileName(fName),
            If(cup, Title()) & ",8," & game.ToString() & "," & jdl,
            "T" & team & ",0,監督" & team & ",コーチ" & team & ",,代表" & team & ",,,,,,スコアラー" & team,
            String.Join(",", pl.Select(Function(p) p(1))),
            String.Join(",", pl.Select(Function(p) "")),
            String.Join(",", pl.Select(Function(p) p(0))),
            "1,2,3,4,5,6,7,8,9"}, New UTF8Encoding(False))
        Return fName
    End Function

    '--- データ tab ------------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button4_CopiesTheRosterToDB()
        Using f = OpenForm()
            File.WriteAllText(Path.Combine(BinDir, "DB", "Staff.xls"), "old")
            Dim roster As String = Path.Combine(TestDir, "名簿.xlsx")
            File.WriteAllText(roster, "new")
            Click(f, "TabPage1", "Button4", roster, DialogResult.OK)
            ' only the new one stays, since Main_Load would take an .xls first
            Assert.False(File.Exists(Path.Combine(BinDir, "DB", "Staff.xls")))
            Assert.Equal("new", File.ReadAllText(Path.Combine(BinDir, "DB", "Staff.xlsx")))
        End Using
    End Sub

    <Fact>
    Public Sub Button13_WritesTheTeamListOfEveryTeam()
        Using f = OpenForm()
            Dim csv As String = Path.Combine(TestDir, "TeamList.csv")
            Click(f, "TabPage1", "Button13", csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            Dim tm = Teams()
            Assert.EndsWith(",TeamList,0", lines(0))
            Assert.Equal({Title(), tm.Length.ToString()}, {lines(1).Split(","c)(0), lines(1).Split(","c)(2)})
            Assert.Equal(2 + 4 * tm.Length, lines.Length)
            Assert.Equal("1," & tm(0)(0) & "," & tm(0)(1), String.Join(",", lines(2).Split(","c).Take(3)))
            ' names, kana, then the numbers, in numeric order
            Assert.Equal(String.Join(",", Players(tm(0)(0)).Select(Function(p) p(1))), lines(3))
            Assert.Equal(String.Join(",", Players(tm(0)(0)).Select(Function(p) p(0))), lines(5))
        End Using
    End Sub

    <Fact>
    Public Sub CreateButton_WritesTheOrderListOfTheChosenGame()
        Using f = OpenForm()
            Dim lb = Ctl(Of ListBox)(f, "ListBox1")
            Assert.False(Ctl(Of Button)(f, "CreateButton").Enabled)
            lb.SelectedIndex = 0
            Dim game As String = lb.SelectedItem.ToString()
            Dim csv As String = Path.Combine(TestDir, "OrderList" & game & ".csv")
            Click(f, "TabPage1", "CreateButton", csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            Assert.Equal(12, lines.Length)
            Assert.EndsWith(",OrderList,0", lines(0))
            Assert.Equal(game, lines(1).Split(","c)(2))
            Dim teams = Sql(WorkDB, "SELECT 先攻チーム番号, 後攻チーム番号 FROM Ｔ打順表 WHERE 試合番号=" & game & ";")(0).Split(","c)
            Assert.Equal("0," & teams(0), String.Join(",", lines(2).Split(","c).Take(2)))
            Assert.Equal("1," & teams(1), String.Join(",", lines(7).Split(","c).Take(2)))
        End Using
    End Sub

    <Fact>
    Public Sub ByTeam_TheTeamListNeedsAChosenTeam_AndJDLMarksTheFiles()
        Using f = OpenForm()
            Ctl(Of RadioButton)(f, "RadioButton4").Checked = True
            Dim lb2 = Ctl(Of ListBox)(f, "ListBox2")
            lb2.ClearSelected()
            Assert.False(Ctl(Of Button)(f, "Button13").Enabled)
            Assert.False(Ctl(Of Button)(f, "CreateButton").Enabled)
            Assert.False(Ctl(Of ListBox)(f, "ListBox1").Enabled)
            lb2.SetSelected(1, True)
            Assert.True(Ctl(Of Button)(f, "Button13").Enabled)

            Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
            Dim csv As String = Path.Combine(TestDir, "TeamList.csv")
            Click(f, "TabPage1", "Button13", csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            Assert.EndsWith(",TeamList,1", lines(0))
            Assert.EndsWith(",1", lines(1))
            Assert.Equal(6, lines.Length)
            Assert.Equal("1," & Teams()(1)(0), String.Join(",", lines(2).Split(","c).Take(2)))

            Ctl(Of RadioButton)(f, "RadioButton3").Checked = True
            Assert.True(Ctl(Of Button)(f, "Button13").Enabled)
            Assert.False(Ctl(Of ListBox)(f, "ListBox2").Enabled)
        End Using
    End Sub

    '--- 印刷１ tab -----------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button6_PrintsTheLineUpCard_AndSavesItAsPdf()
        Using f = OpenForm()
            Dim tm = Teams()(0)
            Click(f, "TabPage2", "Button1", OrderFile(7, tm(0)))
            Assert.Equal({"7", tm(0), tm(1)}, {Ctl(Of Label)(f, "Label6").Text, Ctl(Of Label)(f, "Label8").Text, Ctl(Of Label)(f, "Label9").Text})

            Dim pdf As String = Path.Combine(TestDir, "LineUpCard.pdf")
            Dim log As String = Path.Combine(BinDir, "PrintLog.txt")
            If File.Exists(log) Then File.Delete(log)
            Click(f, "TabPage2", "Button6", DialogResult.OK, pdf)
            Assert.Contains("LineUpCard007_" & CInt(tm(0)).ToString("000") & ".xls" & vbTab & "STD", File.ReadAllText(log))
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.StartsWith("[STD]", text)
            Assert.DoesNotContain("[JDL]", text)
            Assert.Contains(tm(1), text)
            Assert.Contains("監督" & tm(0), text)
            Assert.Contains(Players(tm(0))(0)(1), PdfText(pdf))
        End Using
    End Sub

    <Fact>
    Public Sub Button11_MakesTheScoreCardOfOneTeam()
        Using f = OpenForm()
            Dim tm = Teams()(1)
            Click(f, "TabPage2", "Button1", OrderFile(7, tm(0)))
            Dim pdf As String = Path.Combine(TestDir, "ScoreCard.pdf")
            ' 先攻ですか？ いいえ、両面に印刷しますか？ はい、印刷はキャンセル
            Click(f, "TabPage2", "Button11", DialogResult.No, DialogResult.Yes, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(tm(1), text)
            Assert.Contains(Players(tm(0))(0)(1), text)
            Assert.Contains(tm(1), PdfText(pdf))
        End Using
    End Sub

    '--- 印刷２ tab -----------------------------------------------------------------------------------------------
    Private Shared Function ReadTwoOrders(f As Object, game As Integer) As String()()
        Dim tm = Teams()
        Dim a As String = OrderFile(game, tm(0)(0))
        Dim b As String = OrderFile(game, tm(1)(0))
        File.SetLastWriteTime(a, Now.AddMinutes(-1))
        Click(f, "TabPage3", "Button0", """" & b & """ """ & a & """")
        Return tm
    End Function

    <Fact>
    Public Sub Button10_MakesTheStartList()
        Using f = OpenForm()
            Dim tm = ReadTwoOrders(f, 9)
            Assert.Equal({"9", tm(0)(0), tm(1)(0)}, {Ctl(Of Label)(f, "GameNoLabel").Text, Ctl(Of Label)(f, "TeamNoLabel0").Text, Ctl(Of Label)(f, "TeamNoLabel1").Text})
            Dim pdf As String = Path.Combine(TestDir, "StartList.pdf")
            Click(f, "TabPage3", "Button10", DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(Title(), text)
            Assert.Contains(tm(0)(1), text)
            Assert.Contains(tm(1)(1), text)
            Assert.Contains(Players(tm(1)(0))(0)(1), PdfText(pdf))
        End Using
    End Sub

    <Fact>
    Public Sub Button7_MakesTheScoreCard_AndWritesTheOrdersToTheDatabase()
        Using f = OpenForm()
            Dim tm = ReadTwoOrders(f, 9)
            Dim pdf As String = Path.Combine(TestDir, "ScoreCard.pdf")
            ' 両面に印刷しますか？ いいえ、印刷はキャンセル
            Click(f, "TabPage3", "Button7", DialogResult.No, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(tm(0)(1), text)
            Assert.Contains(tm(1)(1), text)
            Dim first = Players(tm(1)(0))(0)
            Assert.Equal(first(1) & "," & first(0), Sql(WorkDB, "SELECT 後氏名１, 後背番号１ FROM Ｔ打順表 WHERE 試合番号=9;")(0))
            Assert.Equal(tm(0)(0) & "," & tm(1)(0), Sql(WorkDB, "SELECT 先攻チーム番号, 後攻チーム番号 FROM 試合情報 WHERE 試合番号=9;")(0))
        End Using
    End Sub

    '--- rules ----------------------------------------------------------------------------------------------------
    <Fact>
    Public Sub OrderFiles_TwoMustBeOfOneGame_AndOneMustBeNamedAsAnOrderFile()
        Using f = OpenForm()
            Dim tm = Teams()
            Dim a As String = OrderFile(9, tm(0)(0))
            Dim b As String = OrderFile(10, tm(1)(0))
            ' 同じ試合番号のファイルを選択してください。 → キャンセル
            Click(f, "TabPage3", "Button0", """" & a & """ """ & b & """", DialogResult.Cancel)
            Assert.Equal("", Ctl(Of Label)(f, "GameNoLabel").Text)
            Assert.False(Ctl(Of Button)(f, "Button10").Enabled)

            Dim c As String = Path.Combine(TestDir, "Order9_1.csv")
            File.Copy(a, c)
            ' 打順ファイルを選択してください。 → キャンセル
            Click(f, "TabPage2", "Button1", c, DialogResult.Cancel)
            Assert.Equal("", Ctl(Of Label)(f, "Label6").Text)
            Assert.False(Ctl(Of Button)(f, "Button6").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OrderFileChecks_RefuseOtherFilesAndOtherTournaments()
        Using f = OpenForm()
            Click(f, "TabPage2", "Button1", OrderFile(7, Teams()(0)(0), cup:="別の大会"))
            Dialogs(DialogResult.OK)
            Assert.Equal(0, Run(f, "PutOrder", 0, 16))       ' 大会名が違います。
            File.WriteAllText(Path.Combine(WorkFolder, "OrderA.csv"), "a,b,TeamList,0" & vbLf)
            Dialogs(DialogResult.OK)
            Assert.Equal(0, Run(f, "PutOrder", 0, 16))       ' 読込みできません。
        End Using
    End Sub

    <Fact>
    Public Sub OrderFileOfAnUnknownTeam_LeavesPrintingOff()
        Using f = OpenForm()
            Click(f, "TabPage2", "Button1", OrderFile(7, "998"))
            Assert.Equal("", Ctl(Of Label)(f, "Label6").Text)
            Assert.False(Ctl(Of Button)(f, "Button6").Enabled)
            Assert.False(Ctl(Of Button)(f, "Button11").Enabled)
        End Using
    End Sub

    <Theory>
    <InlineData("A1", True, False)>
    <InlineData("IV65536", True, False)>
    <InlineData("IW1", False, False)>
    <InlineData("A65537", False, False)>
    <InlineData("R5C28", False, True)>
    <InlineData("R65537C1", False, False)>
    <InlineData("R1C257", False, False)>
    <InlineData("B2.5", False, False)>
    Public Sub CellAddressChecks(cell As String, a1 As Boolean, r1c1 As Boolean)
        Using f As New SmartOrderPC.OrderMain()
            Assert.Equal(a1, Run(f, "CellCheckA1", cell))
            Assert.Equal(r1c1, Run(f, "CellCheckR1C1", cell))
            If r1c1 Then Assert.Equal("AB5", Run(f, "ConvertR1C1ToA1", cell))
        End Using
    End Sub
End Class
