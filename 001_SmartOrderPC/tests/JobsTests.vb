Imports System.Diagnostics
Imports System.IO.Compression
Imports System.Reflection
Imports System.Text
Imports Mono.Data.Sqlite
Imports JalvoRia.ExcelCreator

''' <summary>The jobs of the データ, 印刷１, 印刷２ and Windmill転送 tabs, through the form as the program joins them.</summary>
Public Class JobsTests
    ''' <summary>
    ''' Lets reflection reach private instance fields too, as the dialog answerer does when it reads
    ''' msgbox_text from a message-box form.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    ''' <summary>
    ''' Every path below is built from the folder of the assembly that holds OrderMain, so the form
    ''' and these tests share its DB folder and work folder.
    ''' </summary>
    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(GetType(OrderMain).Assembly.Location)
    Private Shared ReadOnly WorkFolder As String = Path.Combine(BinDir, "SmartOrderWork")
    ''' <summary>
    ''' The work copy the form reads and writes. Teams, Players and Title query it, so each test
    ''' compares against what the form itself saved.
    ''' </summary>
    Private Shared ReadOnly WorkDB As String = Path.Combine(BinDir, "DB", "Work.mdb")
    ''' <summary>
    ''' Scratch folder for order files, rosters, zips and outputs. OpenForm empties it on each call.
    ''' </summary>
    Private Shared ReadOnly TestDir As String = Path.Combine(Path.GetTempPath(), "SmartOrderJobsTests")

    '--- helpers -------------------------------------------------------------------------------------------------
    ''' <summary>The rows of a query on a Windmill file, each as its values joined by commas.</summary>
    Private Shared Function Sql(db As String, query As String) As String()
        ' Each value becomes text through ToString, so a null cell gives an empty field. A row of
        ' a name and two nulls reads "a,,", and a pitcher row with no name starts with a comma.
        Dim rows As New List(Of String)
        Using cn As New SqliteConnection("Data Source=" & db & ";Version=3"), cmd As New SqliteCommand(query, cn)
            cn.Open()
            Using r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read()
                    rows.Add(String.Join(",", Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString())))
                End While
            End Using
        End Using
        Return rows.ToArray()
    End Function

    ''' <summary>Starts the form as the program does, on a Windmill file made from the stubs' schema and sample.</summary>
    Friend Shared Function OpenForm() As OrderMain
        ' The whole DB folder is deleted first, so no Staff.xls, settings book or work copy from
        ' an earlier test reaches the new form.
        Dim dbDir As String = Path.Combine(BinDir, "DB")
        If Directory.Exists(dbDir) Then Directory.Delete(dbDir, True)
        Directory.CreateDirectory(dbDir)
        ' The work copy is in place before OrderMain is created, since the tests below expect its
        ' lists filled right after Show without any load click.
        File.Copy(MakeWindmill("Jobs.mdb"), WorkDB)
        If Directory.Exists(TestDir) Then Directory.Delete(TestDir, True)
        Directory.CreateDirectory(TestDir)
        Dim f As New OrderMain()
        ' Show, not ShowDialog, so the test keeps running and the timer can answer the modal
        ' dialogs the form's buttons open.
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Filled by Dialogs and drained by the timer tick, one answer per handled dialog, in order.
    ''' </summary>
    Private Shared ReadOnly Answers As New Queue(Of Object)
    ''' <summary>
    ''' Title and message text of each dialog that found no queued answer. Click asserts this list
    ''' is empty after every button.
    ''' </summary>
    Private Shared ReadOnly Unexpected As New List(Of String)
    Private Shared Answerer As Windows.Forms.Timer

    ''' <summary>Answers the next modal dialogs in order: a DialogResult closes a message box or dialog with it;
    ''' a path (or several, each in quotes) is typed into a file dialog, which is then accepted; an action works the dialog.
    ''' A dialog beyond them is cancelled and its text kept in Unexpected.</summary>
    Private Shared Sub Dialogs(ParamArray answers() As Object)
        JobsTests.Answers.Clear()
        For Each a As Object In answers
            JobsTests.Answers.Enqueue(a)
        Next
        Unexpected.Clear()
        ' Only the first call builds the timer. Later calls just refill the shared queue and list,
        ' and the timer is never stopped, so one tick handler serves every test in the process.
        If Answerer IsNot Nothing Then Return
        ' Forms already answered. A form that is still visible is skipped on later ticks, so it is
        ' not answered twice while it closes. Hidden ones are dropped at the start of each tick.
        Dim done As New HashSet(Of Form)
        ' A WinForms timer ticks on the UI thread, including inside a modal dialog's message loop.
        ' That is what lets it answer a dialog that is blocking the clicked button's handler.
        Answerer = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Answerer.Tick, Sub()
                                      done.RemoveWhere(Function(x) Not x.Visible)
                                      ' ToArray copies OpenForms, because answering a form can
                                      ' close it and change the collection during the loop.
                                      For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                          ' Only visible modal forms not yet handled are answered.
                                          ' The main form is shown modeless, so it is never
                                          ' touched.
                                          If Not fm.Modal OrElse Not fm.Visible OrElse done.Contains(fm) Then Continue For
                                          ' Peek rather than Dequeue. A string that finds no
                                          ' file-name box skips the form with Continue For, and
                                          ' the answer stays queued for a later tick.
                                          Dim a As Object = If(0 < JobsTests.Answers.Count, JobsTests.Answers.Peek(), Nothing)
                                          If TypeOf a Is Action(Of Form) Then
                                              ' The action gets the form itself and must close it,
                                              ' as addSheet does by clicking OK_Button.
                                              CType(a, Action(Of Form))(fm)
                                          ElseIf TypeOf a Is String Then
                                              ' A file dialog is recognised by its editable
                                              ' (DropDown) combo box for the name. A form with no
                                              ' such box or no AcceptButton is left alone, and the
                                              ' path stays queued.
                                              Dim box = AllControls(fm).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                              If box Is Nothing OrElse fm.AcceptButton Is Nothing Then Continue For
                                              ' Several paths go in as one text, each quoted and
                                              ' separated by a space, as ReadTwoOrders builds it
                                              ' for a multi-select dialog.
                                              box.Text = CStr(a)
                                              ' clicked after this tick, so that a dialog it opens (overwrite?) is answered too
                                              fm.BeginInvoke(New Action(AddressOf CType(fm.AcceptButton, Button).PerformClick))
                                          ElseIf a Is Nothing Then
                                              ' With no answer left, the form's title and its
                                              ' msgbox_text field, if the form type has one, are
                                              ' recorded. The form is then cancelled so the job
                                              ' can carry on and Click can fail afterwards.
                                              Unexpected.Add(fm.Text & ": " & CStr(fm.GetType().GetField("msgbox_text", Flags)?.GetValue(fm)))
                                              fm.DialogResult = DialogResult.Cancel
                                          Else
                                              ' Any other answer is taken as a DialogResult.
                                              ' Setting it closes the modal form with that result,
                                              ' so No then Yes answer two message boxes in turn.
                                              fm.DialogResult = CType(a, DialogResult)
                                          End If
                                          ' Marked done even for a path, because the accept click
                                          ' runs later through BeginInvoke and the dialog may
                                          ' still be visible on the next tick.
                                          done.Add(fm)
                                          ' Only a real answer is consumed. A cancelled,
                                          ' unexpected dialog takes none, so the remaining answers
                                          ' still line up with the dialogs that follow.
                                          If a IsNot Nothing Then JobsTests.Answers.Dequeue()
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    ''' <summary>
    ''' Collects every nested control depth-first, so the name combo is found however deep the
    ''' dialog places it.
    ''' </summary>
    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each x As Control In c.Controls
            l.Add(x)
            l.AddRange(AllControls(x))
        Next
        Return l
    End Function

    ''' <summary>Shows the tab and clicks the button, answering its dialogs.</summary>
    Private Shared Sub Click(f As OrderMain, tab As TabPage, button As Button, ParamArray answers() As Object)
        f.TabControl1.SelectedTab = tab
        Dialogs(answers)
        ' PerformClick returns only after the handler and every dialog it opened have finished,
        ' with the timer answering them meanwhile. So the asserts after Click see the completed
        ' job.
        button.PerformClick()
        Assert.Empty(Unexpected)
    End Sub

    ''' <summary>The text of a PDF (pdftotext), without its spaces and line breaks.</summary>
    Private Shared Function PdfText(pdf As String) As String
        ' Runs the external pdftotext tool, found on PATH, with "-" so the text comes on standard
        ' output. The quotes keep a path with spaces as one argument.
        Dim psi As New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Encoding.UTF8}
        Using p As Process = Process.Start(psi)
            ' Standard output is read to the end before WaitForExit, so a full output pipe cannot
            ' stall the child process.
            Dim out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Text.RegularExpressions.Regex.Replace(out, "\s", "")
        End Using
    End Function

    ''' <summary>Every text of the used cells of every sheet of a workbook.</summary>
    Private Shared Function BookText(book As String) As String
        ' Output is "[sheet]" followed by each cell and "|", row by row. A sheet S with one row of
        ' "a" and "b" gives "[S]a|b|", the shape the roster test matches exactly.
        Dim crt As New Creator()
        Dim sb As New StringBuilder
        Assert.True(0 <= crt.ReadBook(book))
        For s As Integer = 0 To crt.SheetCount - 1
            crt.SheetNo = s
            sb.Append("[" & crt.SheetName & "]")
            ' Both loops run from 0 up to the last used cell inclusive, so an empty cell inside
            ' that range still adds its "|".
            Dim m As XYPoint = crt.GetMaxData(MaxEndPoint.Cell)
            For y As Integer = 0 To m.Y
                For x As Integer = 0 To m.X
                    sb.Append(crt.Pos(x, y).Str).Append("|")
                Next
            Next
        Next
        ' Closed with False after only reading, unlike EntryForm, which passes True after writing
        ' its cells.
        crt.CloseBook(False)
        Return sb.ToString()
    End Function

    Private Shared Function Teams() As String()()
        ' Each row is split back into its fields, so tm(i)(0) is the team number and tm(i)(1) its
        ' name.
        Return Sql(WorkDB, "SELECT チーム番号, チーム名 FROM チーム ORDER BY チーム番号;").Select(Function(l) l.Split(","c)).ToArray()
    End Function

    Private Shared Function Players(team As String) As String()()
        ' The team number goes into the SQL as written. Numbers are cast for sorting, so 10
        ' follows 9, the order the team list and order files are checked against.
        Return Sql(WorkDB, "SELECT 背番号, 選手名 FROM 選手 WHERE チーム番号=" & team & " ORDER BY CAST(背番号 AS INTEGER);").Select(Function(l) l.Split(","c)).ToArray()
    End Function

    Private Shared Function Title() As String
        ' Only the first row is used as the tournament name.
        Return Sql(WorkDB, "SELECT 大会名 FROM 大会名;")(0)
    End Function

    ''' <summary>An order file as the phone writes it (OrderListS1); the first nine players start.</summary>
    Private Shared Function OrderFile(game As Integer, team As String, Optional jdl As String = "0", Optional cup As String = Nothing) As String
        Dim pl = Players(team)
        ' Named Order plus a 3-digit game, an underscore, and a 3-digit team, so game 7 for team 2
        ' gives Order007_002.csv. The rules test shows the unpadded Order9_1.csv is refused.
        Dim fName As String = Path.Combine(TestDir, "Order" & game.ToString("000") & "_" & CInt(team).ToString("000") & ".csv")
        ' Written as UTF-8 without a byte order mark. A cup value replaces the work copy's
        ' tournament name, which PutOrder refuses. The staff line puts 代表 and スコアラー in the fields
        ' the JDL card reads.
        File.WriteAllLines(fName, {
            "SmartOrder,1.0,OrderListS1,0," & Path.GetFileName(fName),
            If(cup, Title()) & ",8," & game.ToString() & "," & jdl,
            "T" & team & ",0,監督" & team & ",コーチ" & team & ",,代表" & team & ",,,,,,スコアラー" & team,
            String.Join(",", pl.Select(Function(p) p(1))),
            String.Join(",", pl.Select(Function(p) "")),
            String.Join(",", pl.Select(Function(p) p(0))),
            "1,2,3,4,5,6,7,8,9"}, New UTF8Encoding(False))
        ' Each player gets an empty kana field, and the last line lists the nine batting slots.
        Return fName
    End Function

    '--- the whole form ------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button2_LoadsATournament_IntoTheWorkCopy()
        ' With no DB folder, the form starts without a work copy, and Button2 builds it from the
        ' chosen sample file.
        If Directory.Exists(Path.Combine(BinDir, "DB")) Then Directory.Delete(Path.Combine(BinDir, "DB"), True)
        Dim sample As String = MakeWindmill("Sample.mdb")
        Using f As New OrderMain()
            f.Show()
            Click(f, f.TabPage1, f.Button2, sample)
            Assert.Equal("第１回サンプル杯ソフトボール大会", f.Label4.Text)
            ' ListBox2 holds objects shown through their display text, so GetItemText gives the
            ' team names seen on screen.
            Assert.Equal({"青空クラブ", "若葉ソフト"}, f.ListBox2.Items.Cast(Of Object).Select(AddressOf f.ListBox2.GetItemText))
            Assert.Equal({"1"}, f.ListBox1.Items.Cast(Of String))
            Assert.Equal(29D, f.UpDown2.Value)
            ' The bench size goes into the work copy only.
            Assert.Equal({"29"}, Sql(WorkDB, "SELECT 試合番号 FROM ＭＴ１ WHERE 情報ＩＤ=2"))
            Assert.Empty(Sql(sample, "SELECT 試合番号 FROM ＭＴ１ WHERE 情報ＩＤ=2"))
        End Using
    End Sub

    '--- データ tab ------------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button4_CopiesTheRosterToDB()
        Using f = OpenForm()
            ' A stale .xls is planted so the check can show the job removes it when it copies the
            ' new .xlsx.
            File.WriteAllText(Path.Combine(BinDir, "DB", "Staff.xls"), "old")
            Dim roster As String = Path.Combine(TestDir, "名簿.xlsx")
            File.WriteAllText(roster, "new")
            ' Answers: the roster path for the open dialog, then OK for the message box that
            ' follows.
            Click(f, f.TabPage1, f.Button4, roster, DialogResult.OK)
            ' only the new one stays, since Main_Load would take an .xls first
            Assert.False(File.Exists(Path.Combine(BinDir, "DB", "Staff.xls")))
            Assert.Equal("new", File.ReadAllText(Path.Combine(BinDir, "DB", "Staff.xlsx")))
        End Using
    End Sub

    <Fact>
    Public Sub Button13_WritesTheTeamListOfEveryTeam()
        Using f = OpenForm()
            Dim csv As String = Path.Combine(TestDir, "TeamList.csv")
            Click(f, f.TabPage1, f.Button13, csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            Dim tm = Teams()
            Assert.EndsWith(",TeamList,0", lines(0))
            ' The second line holds the tournament in field 0 and the team count in field 2.
            Assert.Equal({Title(), tm.Length.ToString()}, {lines(1).Split(","c)(0), lines(1).Split(","c)(2)})
            ' Two header lines plus four lines per team, so two teams give 10 lines.
            Assert.Equal(2 + 4 * tm.Length, lines.Length)
            ' Each team block starts with its 1-based position, then the team number and name.
            Assert.Equal("1," & tm(0)(0) & "," & tm(0)(1), String.Join(",", lines(2).Split(","c).Take(3)))
            ' names, kana, then the numbers, in numeric order
            Assert.Equal(String.Join(",", Players(tm(0)(0)).Select(Function(p) p(1))), lines(3))
            Assert.Equal(String.Join(",", Players(tm(0)(0)).Select(Function(p) p(0))), lines(5))
        End Using
    End Sub

    <Fact>
    Public Sub CreateButton_WritesTheOrderListOfTheChosenGame()
        Using f = OpenForm()
            Dim lb = f.ListBox1
            ' Stays disabled until a game is chosen in ListBox1.
            Assert.False(f.CreateButton.Enabled)
            lb.SelectedIndex = 0
            Dim game As String = lb.SelectedItem.ToString()
            Dim csv As String = Path.Combine(TestDir, "OrderList" & game & ".csv")
            Click(f, f.TabPage1, f.CreateButton, csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            ' Two header lines and five per side. The side marked 0 starts on the third line with
            ' the first-batting team, and side 1 starts on the eighth line with the second.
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
            ' By-team mode: the team list then needs a team chosen in ListBox2, and the order list
            ' and game list are switched off.
            f.RadioButton4.Checked = True
            Dim lb2 = f.ListBox2
            lb2.ClearSelected()
            Assert.False(f.Button13.Enabled)
            Assert.False(f.CreateButton.Enabled)
            Assert.False(f.ListBox1.Enabled)
            lb2.SetSelected(1, True)
            Assert.True(f.Button13.Enabled)

            ' CheckBox1 sets the JDL flag, which ends both header lines with 1 instead of 0.
            f.CheckBox1.Checked = True
            Dim csv As String = Path.Combine(TestDir, "TeamList.csv")
            Click(f, f.TabPage1, f.Button13, csv, DialogResult.OK)
            Dim lines = File.ReadAllLines(csv)
            Assert.EndsWith(",TeamList,1", lines(0))
            Assert.EndsWith(",1", lines(1))
            ' One team only, so 2 + 4 = 6 lines, and its block carries the chosen second team as
            ' position 1.
            Assert.Equal(6, lines.Length)
            Assert.Equal("1," & Teams()(1)(0), String.Join(",", lines(2).Split(","c).Take(2)))

            ' Back to all teams: the team list stays enabled and ListBox2 is disabled.
            f.RadioButton3.Checked = True
            Assert.True(f.Button13.Enabled)
            Assert.False(f.ListBox2.Enabled)
        End Using
    End Sub

    '--- 印刷１ tab -----------------------------------------------------------------------------------------------
    <Fact>
    Public Sub Button6_PrintsTheLineUpCard_AndSavesItAsPdf()
        Using f = OpenForm()
            Dim tm = Teams()(0)
            ' Button1 reads one order file with no other dialog. The labels then show game, team
            ' number and team name.
            Click(f, f.TabPage2, f.Button1, OrderFile(7, tm(0)))
            Assert.Equal({"7", tm(0), tm(1)}, {f.Label6.Text, f.Label8.Text, f.Label9.Text})

            ' An upper-case extension typed in the save dialog still keeps the xls copy beside the PDF.
            Dim pdf As String = Path.Combine(TestDir, "LineUpCard.PDF")
            Dim log As String = Path.Combine(BinDir, "PrintLog.txt")
            If File.Exists(log) Then File.Delete(log)
            f.UpDown1.Value = 2
            ' OK answers the print prompt, then the path is typed into the save dialog.
            Click(f, f.TabPage2, f.Button6, DialogResult.OK, pdf)
            ' file, sheet, copies
            Assert.Contains("LineUpCard007_" & CInt(tm(0)).ToString("000") & ".xls" & vbTab & "STD" & vbTab & "2" & vbTab, File.ReadAllText(log))
            ' The xls copy sits beside the PDF under the same name. ChangeExtension turns
            ' LineUpCard.PDF into LineUpCard.xls, which must exist.
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.StartsWith("[STD]", text)
            Assert.DoesNotContain("[JDL]", text)
            Assert.Contains(tm(1), text)
            Assert.Contains("監督" & tm(0), text)
            ' The PDF text has its spaces stripped, so the name's full-width space is removed
            ' before comparing.
            Assert.Contains(Players(tm(0))(0)(1).Replace("　", ""), PdfText(pdf))
        End Using
    End Sub

    <Fact>
    Public Sub Button11_MakesTheScoreCardOfOneTeam()
        Using f = OpenForm()
            Dim tm = Teams()(1)
            Click(f, f.TabPage2, f.Button1, OrderFile(7, tm(0)))
            Dim pdf As String = Path.Combine(TestDir, "ScoreCard.pdf")
            ' 先攻ですか？ いいえ、両面に印刷しますか？ はい、印刷はキャンセル
            Click(f, f.TabPage2, f.Button11, DialogResult.No, DialogResult.Yes, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(tm(1), text)
            Assert.Contains(Players(tm(0))(0)(1), text)
            Assert.Contains(tm(1), PdfText(pdf))
        End Using
    End Sub

    '--- 印刷２ tab -----------------------------------------------------------------------------------------------
    Private Shared Function ReadTwoOrders(f As OrderMain, game As Integer) As String()()
        Dim tm = Teams()
        Dim a As String = OrderFile(game, tm(0)(0))
        Dim b As String = OrderFile(game, tm(1)(0))
        ' Order a is made a minute older and passed second. Yet the 印刷２ test expects a's team in
        ' TeamNoLabel0, so the order of the paths in the dialog does not decide which team comes
        ' first.
        File.SetLastWriteTime(a, Now.AddMinutes(-1))
        Click(f, f.TabPage3, f.Button0, """" & b & """ """ & a & """")
        Return tm
    End Function

    <Fact>
    Public Sub Button10_MakesTheStartList_OfTheGameOf印刷２()
        Using f = OpenForm()
            ' A game-7 order is read on 印刷１ first, so the start list is shown to follow game 9 of
            ' 印刷２ instead.
            Click(f, f.TabPage2, f.Button1, OrderFile(7, Teams()(0)(0)))
            Dim tm = ReadTwoOrders(f, 9)
            Assert.Equal({"9", tm(0)(0), tm(1)(0)}, {f.GameNoLabel.Text, f.TeamNoLabel0.Text, f.TeamNoLabel1.Text})
            Dim pdf As String = Path.Combine(TestDir, "StartList.pdf")
            ' Cancel answers the print prompt, and the save dialog then takes the PDF path.
            Click(f, f.TabPage3, f.Button10, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(Title(), text)
            Assert.Contains(tm(0)(1), text)
            Assert.Contains(tm(1)(1), text)
            Assert.Contains(tm(1)(1), PdfText(pdf))
            Dim crt As New Creator()
            crt.ReadBook(Path.ChangeExtension(pdf, ".xls"))
            ' BB3 holds 9, the 印刷２ game, not the 7 read on 印刷１.
            Assert.Equal(9, crt.Cell("BB3").Long)
            crt.CloseBook(False)
        End Using
    End Sub

    <Fact>
    Public Sub Button7_MakesTheScoreCard_AndWritesTheOrdersToTheDatabase()
        Using f = OpenForm()
            Dim tm = ReadTwoOrders(f, 9)
            Dim pdf As String = Path.Combine(TestDir, "ScoreCard.pdf")
            ' 両面に印刷しますか？ いいえ、印刷はキャンセル
            Click(f, f.TabPage3, f.Button7, DialogResult.No, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.Contains(tm(0)(1), text)
            Assert.Contains(tm(1)(1), text)
            ' The second team's first player in numeric number order must become the first 後 entry
            ' of game 9's Ｔ打順表.
            Dim first = Players(tm(1)(0))(0)
            Assert.Equal(first(1) & "," & first(0), Sql(WorkDB, "SELECT 後氏名１, 後背番号１ FROM Ｔ打順表 WHERE 試合番号=9;")(0))
            ' 試合情報 records a's team as batting first and b's team as batting second.
            Assert.Equal(tm(0)(0) & "," & tm(1)(0), Sql(WorkDB, "SELECT 先攻チーム番号, 後攻チーム番号 FROM 試合情報 WHERE 試合番号=9;")(0))
        End Using
    End Sub

    '--- Windmill転送 tab -------------------------------------------------------------------------------------------
    ''' <summary>A batting (打撃守備) row: batting order, 区分, team, game, name, team name, -, -, position, number,
    ''' the 19 counts from 補殺 to 二塁打, date, kana, tournament.</summary>
    Private Shared Function Batting(order As Integer, team As String, player() As String, hits As Integer, day As String) As String
        ' Only 安打 varies between calls: the first team's batter gets 2 and the second's gets 1,
        ' which the 選手成績 check reads back.
        Return String.Join(",", {order.ToString(), "1", team, "1", player(1), "", "", "", "8", player(0), "0,2,4,3," & hits & ",1,1,0,0,1,0,0,0,0,1,0,1,0,0", day, "", Title()})
    End Function

    <Fact>
    Public Sub Button9_ReadsAGamesFiles_AndButton14_WritesThemIntoTheWindmillFile()
        Using f = OpenForm()
            Dim game As String = Path.Combine(TestDir, "game")
            Directory.CreateDirectory(game)
            f.ListBox1.SelectedIndex = 0
            ' CreateButton writes the game's order list into the folder that is later zipped.
            Click(f, f.TabPage1, f.CreateButton, Path.Combine(game, "OrderList1.csv"), DialogResult.OK)
            File.Copy(MakeWindmill("Transfer.mdb"), Path.Combine(game, "WindmillData.mdb"))
            Dim day As String = New Date(2024, 5, 3).ToShortDateString()
            Dim tm = Teams()
            Dim p0 = Players(tm(0)(0))(0)
            Dim p1 = Players(tm(1)(0))(0)
            Dim battingHead As String = "打順,区分,チーム番号,試合番号,選手名,チーム名,備考１,備考２,守備,背番号,補殺,刺殺,打席数,打数,安打,得点,打点,犠牲打バント,犠牲打フライ,四球,死球,三振,本塁打,失策,残塁,打撃妨,盗塁,三塁打,二塁打,試合日,仮名,大会名"
            Dim pitchingHead As String = "背番号,選手名,補殺,刺殺,打席数,打数,安打,得点,打点,犠牲打バント,犠牲打フライ,四球,死球,三振,本塁打,失策,残塁,打撃妨,盗塁,三塁打,二塁打,区分,チーム番号,試合番号,試合日,チーム名,大会名"
            ' 球場名 is given in single quotes and the date between # signs. 球場名 is later expected
            ' back as plain 第２球場.
            File.WriteAllLines(Path.Combine(game, "試合情報1.csv"), {"試合番号,試合日,球場名,風力,先攻チーム番号,後攻チーム番号,先合計,先攻勝ち,後攻勝ち,先安打,後安打,後合計",
                                                                 "1,#" & day & "#,'第２球場','第１試合'," & tm(0)(0) & "," & tm(1)(0) & ",3,1,0,5,4,2"})
            File.WriteAllLines(Path.Combine(game, "先打撃守備1.csv"), {battingHead, Batting(1, tm(0)(0), p0, 2, day)})
            File.WriteAllLines(Path.Combine(game, "後打撃守備1.csv"), {battingHead, Batting(1, tm(1)(0), p1, 1, day)})
            ' The two pitcher rows carry 安打 4 and 5 and 区分 2. They come back last in 選手成績 with an
            ' empty 選手名.
            File.WriteAllLines(Path.Combine(game, "先投手1.csv"), {pitchingHead, "10,投手,0,0,25,22,4,2,2,0,0,3,0,5,0,0,0,0,0,0,0,2," & tm(0)(0) & ",1," & day & ",," & Title()})
            File.WriteAllLines(Path.Combine(game, "後投手1.csv"), {pitchingHead, "10,投手,0,0,27,24,5,3,3,0,0,2,0,4,0,0,0,0,0,0,0,2," & tm(1)(0) & ",1," & day & ",," & Title()})
            File.WriteAllLines(Path.Combine(game, "速報1.csv"), {"試合番号,戦評タイトル,戦評内容", "1,'先制逃げ切り','初回の先制点を守る'"})
            Dim zip As String = Path.Combine(TestDir, "game1.zip")
            ' CreateFromDirectory puts the folder's files at the root of the zip, without the
            ' folder's own name.
            ZipFile.CreateFromDirectory(game, zip)

            ' Button9 reads the zip. The labels show the tournament, game 1 and the zip path, and
            ' Button14 becomes usable.
            Click(f, f.TabPage4, f.Button9, zip)
            Assert.Equal({Title(), "1", zip}, {f.Label13.Text, f.Label15.Text, f.Label17.Text})
            Assert.True(f.Button14.Enabled)

            Dim saved As String = Path.Combine(TestDir, "Windmill1.mdb")
            Click(f, f.TabPage4, f.Button14, saved)
            ' 後合計 2 from the game row appears in both 後合計 and 後合計表示.
            Assert.Equal("2,2,第２球場", Sql(saved, "SELECT 後合計, 後合計表示, 球場名 FROM 試合情報 WHERE 試合番号=1")(0))
            ' Sorted by 区分 then team: the two batters with hits 2 and 1, then the two pitchers.
            Assert.Equal({p0(1) & ",2,1", p1(1) & ",1,1", ",4,2", ",5,2"},
                         Sql(saved, "SELECT 選手名, 安打, 区分 FROM 選手成績 WHERE 試合番号=1 ORDER BY 区分, チーム番号"))
            Assert.Equal(p0(1) & "," & p1(1), Sql(saved, "SELECT 先氏名１, 後氏名１ FROM Ｔ打順表 WHERE 試合番号=1")(0))
            Assert.Equal("先制逃げ切り", Sql(saved, "SELECT 戦評タイトル FROM 速報 WHERE 試合番号=1")(0))
        End Using
    End Sub

    '--- 名簿 tab -----------------------------------------------------------------------------------------------------
    ''' <summary>An entry form (参加申込書): C2 team number, C3 team name, C4.. the staff.</summary>
    Private Shared Function EntryForm(team() As String) As String
        Dim fName As String = Path.Combine(TestDir, "form" & team(0) & ".xls")
        Dim crt As New Creator()
        ' A one-sheet book in the 2003 .xls format.
        crt.CreateBook(fName, 1, xlsVersion.ver2003)
        crt.Cell("A1").Str = "参加申込書"
        For i As Integer = 0 To team.GetUpperBound(0)
            ' Offset i rows down from C2: number in C2, name in C3, staff from C4 down. An empty
            ' element leaves a blank cell.
            crt.Cell("C2", 0, i).Str = team(i)
        Next
        crt.CloseBook(True)
        Return fName
    End Function

    <Fact>
    Public Sub OKButton_MakesARosterOfTwoEntryForms_AndAddsThemAsASheetOfIt()
        Using f = OpenForm()
            Dim forms As String = """" & EntryForm({"1", "青空クラブ", "青空　監督", "青空　コーチ"}) & """ """ &
                                  EntryForm({"2", "若葉ソフト", "若葉　監督", "", "", "", "", "", "", "", "", "若葉　記録"}) & """ """ &
                                  EntryForm({"x", "三日月", "三日月　監督"}) & """"   ' refused: its team number is no number
            Dim boxes() As TextBox = {f.CellText0, f.CellText1, f.CellText2, f.CellText3, f.CellText4, f.CellText5, f.CellText6,
                                      f.CellText7, f.CellText8, f.CellText9, f.CellText10, f.CellText11, f.CellText12}
            ' The other twelve boxes get R2C3 to R13C3, the entry-form cells in R1C1 form. The
            ' settings later keep R13C3 as C13.
            f.CellText0.Text = "1"
            For i As Integer = 1 To 12
                boxes(i).Text = "R" & (i + 1).ToString() & "C3"
            Next
            Dim roster As String = Path.Combine(TestDir, "Roster.xls")
            ' 出力するデータが２チームあります。, save as, ファイルを保存しました。
            Click(f, f.TabPage6, f.OK_Button, forms, DialogResult.OK, roster, DialogResult.OK)
            ' RadioAdd adds a sheet to an existing roster instead of writing a new book.
            ' SheetSelect then appears and is worked by addSheet.
            f.RadioAdd.Checked = True
            ' Types the new sheet name, adds it with Button1, then closes with OK, so the roster
            ' gains the sheet 二日目.
            Dim addSheet As Action(Of Form) = Sub(d)
                                                  CType(d, SheetSelect).TextBox1.Text = "二日目"
                                                  CType(d, SheetSelect).Button1.PerformClick()
                                                  CType(d, SheetSelect).OK_Button.PerformClick()
                                              End Sub
            ' the roster to add to, the sheet, save onto itself (overwrite: OK), ファイルを保存しました。
            Click(f, f.TabPage6, f.OK_Button, forms, DialogResult.OK, roster, addSheet, roster, DialogResult.OK, DialogResult.OK)

            Dim text As String = BookText(roster)
            Dim rows As String = "チーム番号|チーム名|監督名|コーチ名31|コーチ名32|代表者|トレーナー|トレーナー|ドクター|通訳|通訳|スコアラー|" &
                                 "1|青空クラブ|青空　監督|青空　コーチ|||||||||" & "2|若葉ソフト|若葉　監督|||||||||若葉　記録|"
            ' Both sheets hold the same header row and the two accepted teams. An empty staff
            ' field keeps its "|" slot.
            Assert.Equal("[Sheet1]" & rows & "[二日目]" & rows, text)
            ' the settings keep the A1 addresses, the roster and the forms' folder
            Assert.Contains("|C13|" & roster & "|" & TestDir & "|", BookText(Path.Combine(BinDir, "DB", "StaffSetting.xls")))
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
            Click(f, f.TabPage3, f.Button0, """" & a & """ """ & b & """", DialogResult.Cancel)
            ' The refused pair leaves no game shown and Button10 off.
            Assert.Equal("", f.GameNoLabel.Text)
            Assert.False(f.Button10.Enabled)

            ' The same content under a name without the padded numbers is refused.
            Dim c As String = Path.Combine(TestDir, "Order9_1.csv")
            File.Copy(a, c)
            ' 打順ファイルを選択してください。 → キャンセル
            Click(f, f.TabPage2, f.Button1, c, DialogResult.Cancel)
            Assert.Equal("", f.Label6.Text)
            Assert.False(f.Button6.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OrderFileChecks_RefuseOtherFilesAndOtherTournaments()
        Using f = OpenForm()
            Click(f, f.TabPage2, f.Button1, OrderFile(7, Teams()(0)(0), cup:="別の大会"))
            ' OK is queued for the message box PutOrder shows, and its result 0 marks the refusal.
            Dialogs(DialogResult.OK)
            Assert.Equal(0, PrivateMethod.Invoke(f, "PutOrder", 0, 16))       ' 大会名が違います。
            ' A file whose header names the TeamList kind is written into WorkFolder under an
            ' order-file name and refused the same way.
            File.WriteAllText(Path.Combine(WorkFolder, "OrderA.csv"), "a,b,TeamList,0" & vbLf)
            Dialogs(DialogResult.OK)
            Assert.Equal(0, PrivateMethod.Invoke(f, "PutOrder", 0, 16))       ' 読込みできません。
        End Using
    End Sub

    <Fact>
    Public Sub OrderFileOfAnUnknownTeam_LeavesPrintingOff()
        Using f = OpenForm()
            ' An order for an unknown team number is not taken: the labels stay empty and both
            ' print buttons stay off.
            Click(f, f.TabPage2, f.Button1, OrderFile(7, "998"))
            Assert.Equal("", f.Label6.Text)
            Assert.False(f.Button6.Enabled)
            Assert.False(f.Button11.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub JDLOrder_UsesTheJDLCard_WithEveryStaffRoleUpToTheScorer()
        Using f = OpenForm()
            Dim tm = Teams()(0)
            ' A jdl value of 1 in the order file selects the JDL card sheet in place of STD.
            Click(f, f.TabPage2, f.Button1, OrderFile(7, tm(0), jdl:="1"))
            Dim pdf As String = Path.Combine(TestDir, "LineUpCard.pdf")
            Click(f, f.TabPage2, f.Button6, DialogResult.Cancel, pdf)
            Dim text As String = BookText(Path.ChangeExtension(pdf, ".xls"))
            Assert.StartsWith("[JDL]", text)
            Assert.DoesNotContain("[STD]", text)
            Assert.Contains("代表者|", text)
            Assert.Contains("代表" & tm(0), text)
            Assert.Contains("スコアラー|", text)
            Assert.Contains("スコアラー" & tm(0), text)
        End Using
    End Sub

    <Theory>
    <InlineData("A1", True, False)>
    <InlineData("R5C28", False, True)>
    <InlineData("IW1", False, False)>
    Public Sub CellAddressChecks(cell As String, a1 As Boolean, r1c1 As Boolean)
        Using f As New OrderMain()
            Assert.Equal(a1, PrivateMethod.Invoke(f, "CellCheckA1", cell))
            Assert.Equal(r1c1, PrivateMethod.Invoke(f, "CellCheckR1C1", cell))
            If r1c1 Then Assert.Equal("AB5", PrivateMethod.Invoke(f, "ConvertR1C1ToA1", cell))
        End Using
    End Sub
End Class
