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
    Private Shared ReadOnly TestDir As String = Path.Combine(Path.GetTempPath(), "SmartOrderJobsTests")

    '--- helpers -------------------------------------------------------------------------------------------------
    Private Shared Function RepoRoot() As String
        Dim d As String = BinDir
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d)
        Loop
        Return d
    End Function

    ''' <summary>Runs sqlite3 on a database with the given input and returns its output lines.</summary>
    Friend Shared Function Sql(db As String, input As String) As String()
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

    ''' <summary>A Windmill file from the stubs' schema and sample.</summary>
    Friend Shared Sub MakeWindmill(db As String)
        If File.Exists(db) Then File.Delete(db)
        Sql(db, ".read '" & Path.Combine(RepoRoot(), "stubs", "windmill-schema.sql") & "'" & vbLf &
                ".read '" & Path.Combine(RepoRoot(), "stubs", "windmill-sample.sql") & "'")
    End Sub

    ''' <summary>Starts the form as the program does, on a fresh DB\Work.mdb.</summary>
    Private Shared Function OpenForm() As SmartOrderPC.OrderMain
        Dim dbDir As String = Path.Combine(BinDir, "DB")
        If Directory.Exists(dbDir) Then Directory.Delete(dbDir, True)
        Directory.CreateDirectory(dbDir)
        MakeWindmill(Path.Combine(dbDir, "Work.mdb"))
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

    ''' <summary>Answers the next modal dialogs (message boxes, file and print dialogs) in order.</summary>
    Private Shared Sub Answer(ParamArray results() As DialogResult)
        Dim q As New Queue(Of DialogResult)(results)
        Dim done As New HashSet(Of Form)
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If fm.Modal AndAlso fm.Visible AndAlso Not done.Contains(fm) AndAlso 0 < q.Count Then
                                       done.Add(fm)
                                       fm.DialogResult = q.Dequeue()
                                   End If
                               Next
                               If 0 = q.Count Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Teams, players and the tournament of the sample, as the tests use them.</summary>
    Private Shared Function Teams(db As String) As String()
        Return Sql(db, "SELECT チーム番号, チーム名 FROM チーム ORDER BY チーム番号;")
    End Function

    Private Shared Function Players(db As String, team As String) As String()
        Return Sql(db, "SELECT 背番号, 選手名 FROM 選手 WHERE チーム番号=" & team & " ORDER BY CAST(背番号 AS INTEGER);")
    End Function

    ''' <summary>An order file as the phone writes it (OrderListS1): the first nine players start.</summary>
    Private Shared Function OrderFile(db As String, game As Integer, team As String, Optional jdl As String = "0", Optional title As String = Nothing) As String
        If title Is Nothing Then title = Sql(db, "SELECT 大会名 FROM 大会名;")(0)
        Dim pl = Players(db, team).Select(Function(l) l.Split(","c)).ToArray()
        Dim fName As String = Path.Combine(TestDir, "Order" & game.ToString("000") & "_" & CInt(team).ToString("000") & ".csv")
        Dim lines As New List(Of String) From {
            "SmartOrder,1.0,OrderListS1,0," & Path.GetFileName(fName),
            title & ",8," & game.ToString() & "," & jdl,
            "T" & team & ",0,監督" & team & ",コーチ" & team & "A,コーチ" & team & "B,代表" & team & ",,,,,,スコアラー" & team,
            String.Join(",", pl.Select(Function(p) p(1))),
            String.Join(",", pl.Select(Function(p) "")),
            String.Join(",", pl.Select(Function(p) p(0))),
            "1,2,3,4,5,6,7,8,9"}
        File.WriteAllLines(fName, lines, New UTF8Encoding(False))
        Return fName
    End Function

    ''' <summary>Every text of the used cells of every sheet of a workbook.</summary>
    Private Shared Function BookText(crt As Creator, book As String) As String
        Dim sb As New StringBuilder
        crt.ReadBook(book)
        For s As Integer = 0 To crt.SheetCount - 1
            crt.SheetNo = s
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

    '--- データ tab ------------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button13_WritesTheTeamList()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim team = Teams(db)(0).Split(","c)
            Assert.True(Ctl(Of Button)(f, "Button13").Enabled)
            Dim teamList(1, 0) As String
            teamList(0, 0) = team(0)
            teamList(1, 0) = team(1)
            Dim csv As String = Path.Combine(TestDir, "TeamList.csv")
            Assert.True(CBool(Run(f, "CreateAceDataT", teamList, csv, 1)))

            Dim lines = File.ReadAllLines(csv)
            Assert.Equal("TeamList,1", String.Join(",", lines(0).Split(","c).Skip(2)))
            Assert.Equal(Sql(db, "SELECT 大会名 FROM 大会名;")(0), lines(1).Split(","c)(0))
            Assert.Equal("1," & team(0) & "," & team(1), String.Join(",", lines(2).Split(","c).Take(3)))
            ' names, kana, then the numbers in numeric order
            Dim pl = Players(db, team(0))
            Assert.Equal(String.Join(",", pl.Select(Function(l) l.Split(","c)(1))), lines(3))
            Assert.Equal(String.Join(",", pl.Select(Function(l) l.Split(","c)(0))), lines(5))
        End Using
    End Sub

    <Fact>
    Public Sub CreateButton_WritesTheOrderListOfTheChosenGame()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim lb = Ctl(Of ListBox)(f, "ListBox1")
            Assert.False(Ctl(Of Button)(f, "CreateButton").Enabled)
            lb.SelectedIndex = 0
            Assert.True(Ctl(Of Button)(f, "CreateButton").Enabled)
            Dim game As String = lb.SelectedItem.ToString()
            Dim csv As String = Path.Combine(TestDir, "OrderList" & game & ".csv")
            Assert.True(CBool(Run(f, "GetOrderList1", csv, game, 0)))
            Assert.True(CBool(Run(f, "GetOrderList1", csv, game, 1)))

            Dim lines = File.ReadAllLines(csv)
            Assert.Equal(12, lines.Length)
            Assert.EndsWith(",OrderList,0", lines(0))
            Assert.Equal(game, lines(1).Split(","c)(2))
            Dim teams = Sql(db, "SELECT 先攻チーム番号, 後攻チーム番号 FROM Ｔ打順表 WHERE 試合番号=" & game & ";")(0).Split(","c)
            Assert.Equal("0," & teams(0), String.Join(",", lines(2).Split(","c).Take(2)))
            Assert.Equal("1," & teams(1), String.Join(",", lines(7).Split(","c).Take(2)))
        End Using
    End Sub

    <Fact>
    Public Sub ByTeam_EnablesTheTeamListForChosenTeamsOnly_AndJDLMarksTheFiles()
        Using f = OpenForm()
            Ctl(Of RadioButton)(f, "RadioButton4").Checked = True
            Dim lb2 = Ctl(Of ListBox)(f, "ListBox2")
            lb2.ClearSelected()
            Assert.False(Ctl(Of Button)(f, "Button13").Enabled)
            Assert.False(Ctl(Of Button)(f, "CreateButton").Enabled)
            Assert.False(Ctl(Of ListBox)(f, "ListBox1").Enabled)
            lb2.SetSelected(0, True)
            Assert.True(Ctl(Of Button)(f, "Button13").Enabled)

            Ctl(Of RadioButton)(f, "RadioButton3").Checked = True
            Assert.True(Ctl(Of Button)(f, "Button13").Enabled)
            Assert.False(Ctl(Of ListBox)(f, "ListBox2").Enabled)

            Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
            Assert.Equal("1", Fld(f, "JDL"))
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = False
            Assert.Equal("0", Fld(f, "JDL"))
        End Using
    End Sub

    <Fact>
    Public Sub Button4_KeepsOneRosterInDB()
        Using f = OpenForm()
            Dim old As String = Path.Combine(BinDir, "DB", "Staff.xls")
            File.WriteAllText(old, "old")
            Dim roster As String = Path.Combine(TestDir, "名簿.xlsx")
            File.WriteAllText(roster, "new")
            Answer(DialogResult.OK)
            Run(f, "SetStaffFile", roster)
            Assert.False(File.Exists(old))
            Assert.Equal("new", File.ReadAllText(Path.Combine(BinDir, "DB", "Staff.xlsx")))
            Assert.Equal(Path.Combine(BinDir, "DB", "Staff.xlsx"), Fld(f, "StaffPath"))
        End Using
    End Sub

    '--- 印刷１ tab -----------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button1_ReadsOneOrderFile_AndButton6_MakesTheLineUpCard()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim team = Teams(db)(0).Split(","c)
            Run(f, "ReadOrderA", OrderFile(db, 7, team(0)))
            Assert.Equal("7", Ctl(Of Label)(f, "Label6").Text)
            Assert.Equal(team(0), Ctl(Of Label)(f, "Label8").Text)
            Assert.Equal(team(1), Ctl(Of Label)(f, "Label9").Text)
            Assert.True(File.Exists(Path.Combine(WorkFolder, "OrderA.csv")))
            Assert.True(Ctl(Of Button)(f, "Button6").Enabled)

            Run(f, "Print_Order", 1, 0)
            Dim card As String = Path.Combine(WorkFolder, "LineUpCard007_" & CInt(team(0)).ToString("000") & ".xls")
            Dim crt As New Creator()
            Assert.Equal(1, If(crt.ReadBook(card) >= 0, crt.SheetCount, -1))
            Assert.Equal("STD", crt.SheetName2(0))
            crt.CloseBook(False)
            Dim text As String = BookText(crt, card)
            Assert.Contains(team(1), text)
            Assert.Contains("監督" & team(0), text)
            Assert.Contains(Players(db, team(0))(0).Split(","c)(1), text)
        End Using
    End Sub

    <Fact>
    Public Sub Button11_MakesTheScoreCardOfOneTeam()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim team = Teams(db)(1).Split(","c)
            Run(f, "ReadOrderA", OrderFile(db, 7, team(0)))
            ' 先攻ですか？ → いいえ, 両面に印刷しますか？ → はい
            Answer(DialogResult.No, DialogResult.Yes)
            Run(f, "Print_Score1", 0)
            Dim text As String = BookText(New Creator(), Path.Combine(WorkFolder, "ScoreCard007_B.xls"))
            Assert.Contains(team(1), text)
            Assert.Contains(Players(db, team(0))(0).Split(","c)(1), text)
        End Using
    End Sub

    '--- 印刷２ tab -----------------------------------------------------------------------------------------------
    ''' <summary>What ReadOrder leaves after the two files of one game are chosen (Order0 is the older file).</summary>
    Private Shared Sub TwoOrders(f As Object, db As String, game As Integer, t0() As String, t1() As String)
        File.Copy(OrderFile(db, game, t0(0)), Path.Combine(WorkFolder, "Order0.csv"), True)
        File.Copy(OrderFile(db, game, t1(0)), Path.Combine(WorkFolder, "Order1.csv"), True)
        Ctl(Of Label)(f, "GameNoLabel").Text = game.ToString()
        Ctl(Of Label)(f, "TeamNoLabel0").Text = t0(0)
        Ctl(Of Label)(f, "TeamNoLabel1").Text = t1(0)
        Ctl(Of Label)(f, "TeamNameLabel0").Text = t0(1)
        Ctl(Of Label)(f, "TeamNameLabel1").Text = t1(1)
    End Sub

    <Fact>
    Public Sub Button10_MakesTheStartList()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim tm = Teams(db)
            TwoOrders(f, db, 9, tm(0).Split(","c), tm(1).Split(","c))
            Run(f, "Print_Order", 0, 0)
            Dim text As String = BookText(New Creator(), Path.Combine(WorkFolder, "StartList009.xls"))
            Assert.Contains(tm(0).Split(","c)(1), text)
            Assert.Contains(tm(1).Split(","c)(1), text)
            Assert.Contains(Sql(db, "SELECT 大会名 FROM 大会名;")(0), text)
        End Using
    End Sub

    <Fact>
    Public Sub Button7_MakesTheScoreCard_AndWritesTheOrdersToTheDatabase()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim tm = Teams(db)
            TwoOrders(f, db, 9, tm(0).Split(","c), tm(1).Split(","c))
            ' 両面に印刷しますか？ → いいえ
            Answer(DialogResult.No)
            Run(f, "Print_Score", True, 0)
            Dim text As String = BookText(New Creator(), Path.Combine(WorkFolder, "ScoreCard009.xls"))
            Assert.Contains(tm(0).Split(","c)(1), text)
            Dim first = Players(db, tm(0).Split(","c)(0))(0).Split(","c)
            Assert.Equal(first(1) & "," & first(0), Sql(db, "SELECT 先氏名１, 先背番号１ FROM Ｔ打順表 WHERE 試合番号=9;")(0))
            Assert.Single(Sql(db, "SELECT 試合番号 FROM 試合情報 WHERE 試合番号=9;"))
        End Using
    End Sub

    '--- rules ----------------------------------------------------------------------------------------------------
    <Fact>
    Public Sub OrderFileChecks_RefuseOtherFilesAndOtherTournaments()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Dim team = Teams(db)(0).Split(","c)
            Run(f, "ReadOrderA", OrderFile(db, 7, team(0), title:="別の大会"))
            Answer(DialogResult.OK)
            Assert.Equal(0, Run(f, "PutOrder", 0, 16))       ' 大会名が違います。
            File.WriteAllText(Path.Combine(WorkFolder, "OrderA.csv"), "a,b,TeamList,0" & vbLf)
            Answer(DialogResult.OK)
            Assert.Equal(0, Run(f, "PutOrder", 0, 16))       ' 読込みできません。
        End Using
    End Sub

    <Fact>
    Public Sub OrderFileOfAnUnknownTeam_LeavesPrintingOff()
        Using f = OpenForm()
            Dim db As String = Path.Combine(BinDir, "DB", "Work.mdb")
            Run(f, "ReadOrderA", OrderFile(db, 7, "998"))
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
        Dim f As New SmartOrderPC.OrderMain()
        Assert.Equal(a1, Run(f, "CellCheckA1", cell))
        Assert.Equal(r1c1, Run(f, "CellCheckR1C1", cell))
        If r1c1 Then Assert.Equal("AB5", Run(f, "ConvertR1C1ToA1", cell))
        f.Dispose()
    End Sub
End Class
