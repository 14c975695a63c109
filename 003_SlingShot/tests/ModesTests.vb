Imports System.Data
Imports System.Drawing
Imports System.Net
Imports System.Reflection

''' <summary>
''' SlingShot's other windows and modes: suspend and resume, replay, data transfer, game info,
''' reports and their FTP upload, output settings, the main window's settings, Dialog2, version.
''' The forms are reached as the program reaches them (its default instances).
''' </summary>
Public Class ModesTests
    Implements IDisposable

    ' The program's forms as these tests leave them are thrown away, so the next test starts anew.
    Public Sub Dispose() Implements IDisposable.Dispose
        ModeDialogs.Answer(True)
        With SlingShot.My.MyProject.Forms
            If .SlingShotMain.Visible Then .SlingShotMain.Close()
            .SlingShotMain.Dispose()
            .SubForm.Dispose()
            .GameInfo.Dispose()
            .FTPForm.Dispose()
            .FileModeSelect.Dispose()
            .StartUp.Dispose()
            .Dialog2.Dispose()
        End With
        ModeDialogs.Answer(False)
    End Sub

    Friend Shared Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Friend Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ' Raises a control's event as a user's click would (OnClick, OnDoubleClick, OnActivated...).
    Friend Shared Sub Raise(control As Control, onEvent As String)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Friend Shared Function Query(connection As String, sql As String) As DataTable
        Dim ds As DataSet = Nothing
        Assert.True(SlingShot.My.MyProject.Forms.SlingShotMain.Get_DataSet(connection, sql, "T", ds), sql)
        Return ds.Tables("T")
    End Function

    ' A game of the sample (game 1): a home run, the next batter, a single, the next batter.
    Private Shared Function ScoredGame() As SlingShot.SlingShotMain
        Dim f As SlingShot.SlingShotMain = GameStart.NewGame()
        GameStart.Press(Keys.F5, Keys.N, Keys.F2, Keys.N)
        Return f
    End Function

    ' 試合終了 with the game's data saved as a ZIP (no game info, no Windmill copy, no restart).
    Private Shared Function FinishedGame() As String
        Dim zip As String = Path.Combine(Path.GetTempPath(), "ModesGame1.zip")
        File.Delete(zip)
        Dim f As SlingShot.SlingShotMain = ScoredGame()
        For Each a As DialogResult In {DialogResult.OK, DialogResult.No, DialogResult.No, DialogResult.Yes, DialogResult.OK, DialogResult.No}
            GameStart.Answers.Enqueue(a)
        Next
        ModeDialogs.Files.Enqueue(zip)
        ModeDialogs.Answer(True, False)
        f.GameEnd.PerformClick()
        GameStart.EndGame()
        ModeDialogs.Answer(False)
        GameStart.Answers.Clear()
        Assert.True(File.Exists(zip), String.Join(" / ", GameStart.Boxes))
        Return zip
    End Function

    ' The program started anew, StartUp answered with start.
    Private Shared Function Restart(start As DialogResult, ParamArray files() As String) As SlingShot.SlingShotMain
        ModeDialogs.Start = start
        For Each f As String In files
            ModeDialogs.Files.Enqueue(f)
        Next
        ModeDialogs.Answer(True)
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        main.Show()
        Return main
    End Function

    ' サスペンド saves the paused game as a ZIP and closes; StartUp's サスペンド再開 reads it back,
    ' replays its click log and play goes on from the same score and runners.
    <Fact>
    Public Sub SuspendAndResume()
        Dim zip As String = Path.Combine(Path.GetTempPath(), "ModesSuspend.zip")
        File.Delete(zip)
        Dim f As SlingShot.SlingShotMain = ScoredGame()
        f.MenuEnglishL.Checked = True
        f.MnuPaperA4V.Checked = True
        f.GameStop.PerformClick()
        f.MnuRecord.ShowDropDown()
        f.MnuRecord.HideDropDown()
        ModeDialogs.Files.Enqueue(zip)
        ModeDialogs.Answer(True, False)
        f.MnuSuspend.PerformClick()
        Assert.False(f.Visible)
        GameStart.EndGame()
        Using z As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(zip)
            Assert.Equal({"ClickLog.xls", "StartData1.xls", "SuspendData1.xls", "WindmillData.mdb"}, z.Entries.Select(Function(e) e.Name).OrderBy(Function(n) n, StringComparer.Ordinal))
        End Using

        Dim main As SlingShot.SlingShotMain = Restart(DialogResult.Yes, zip)
        Assert.Equal("1", main.Label47.Text)
        Assert.Equal("2", main.Runner01.Text)
        Assert.Equal({True, False, True, True, True}, {main.MenuJapaneseP.Checked, main.MenuEnglishP.Checked, main.MenuJapaneseL.Checked, main.MenuEnglishL.Checked, main.MnuPaperA4V.Checked})
        main.GameStop.PerformClick()
        GameStart.Press(Keys.F3)
        Assert.Equal("2", main.Runner03.Text)
        Assert.Equal("3", main.Runner02.Text)
    End Sub

    ' リプレー: a finished game's click log is replayed step by step (Ctrl+.) to its end, and back
    ' one step (Ctrl+,).
    <Fact>
    Public Sub ReplayToTheEnd()
        Dim zip As String = FinishedGame()
        Dim main As SlingShot.SlingShotMain = Restart(DialogResult.Retry, zip)
        main.GameStart.PerformClick()
        GameStart.Press(Keys.Control Or Keys.OemPeriod)
        Assert.Equal("1", main.Label47.Text)
        GameStart.Press(Keys.Control Or Keys.Oemcomma)
        Assert.Equal("0", main.Label47.Text)
        For i As Integer = 1 To 4
            GameStart.Press(Keys.Control Or Keys.OemPeriod)
        Next
        Assert.Equal("1", main.Label47.Text)
        Assert.Equal("2", main.Runner01.Text)
    End Sub

    ' データ転送: a finished game's ZIP goes into a second Windmill file (its 大会名 confirmed).
    <Fact>
    Public Sub TransferIntoSecondWindmill()
        Dim zip As String = FinishedGame()
        Dim second As String = MakeWindmill("ModesSecond.mdb")
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        Directory.CreateDirectory(GameStart.LogPath)
        SetField(main, "LogPath", GameStart.LogPath)
        ModeDialogs.Files.Enqueue(second)
        ModeDialogs.Files.Enqueue(zip)
        GameStart.Answers.Enqueue(DialogResult.OK)    ' 大会名
        GameStart.Answers.Enqueue(DialogResult.No)    ' 次のデータを転送しますか？
        ModeDialogs.Answer(True)
        Invoke(main, "XDataTransfer")
        Dim rows As DataTable = Query("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & second, "SELECT 試合番号 FROM 選手成績 WHERE 試合番号=1")
        Assert.True(0 < rows.Rows.Count)
        Assert.Equal("1", Query("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & second, "SELECT 先合計 FROM 試合情報 WHERE 試合番号=1").Rows(0)(0).ToString)
    End Sub

    ' 打者・走者設定 (Dialog2) moves the runner from first to second; a double-click on an inning
    ' label makes it the tie-break inning. Both go to the click log.
    <Fact>
    Public Sub BatterRunnerSettingAndTieBreakInning()
        Dim f As SlingShot.SlingShotMain = ScoredGame()
        Assert.Equal("2", f.Runner01.Text)
        ModeDialogs.Runners = {"3", "", "2", ""}
        ModeDialogs.Answer(True, False)
        f.MenuBatterRunner.ShowDropDown()
        f.MenuBatterRunner.HideDropDown()
        f.MnuBRSetting.PerformClick()
        Assert.Equal("", f.Runner01.Text)
        Assert.Equal("2", f.Runner02.Text)
        Assert.Equal("打・走者変更", GameStart.BookRows(3, 0).Last())

        Raise({f.Label15, f.Label16, f.Label17, f.Label18, f.Label19, f.Label20, f.Label21}.First(Function(l) "6" = l.Text), "OnDoubleClick")
        Assert.Equal("6", f.BreakIn.Text)
        Assert.Equal(6, f.Tie_Break(1))
        Assert.Equal("タイブレークインニング(6回)", GameStart.BookRows(3, 0).Last())
        GameStart.EndGame()
    End Sub

    ' 試合情報入力 for the chosen game: the lists come from the Windmill file, OK writes ＭＴ１
    ' (情報ＩＤ 61), Cancel throws the edits away and reads the saved row back.
    <Fact>
    Public Sub GameInfoSavesToMT1AndCancelReloads()
        Dim main As SlingShot.SlingShotMain = GameStart.NewGame(start:=False)
        Dim info As SlingShot.GameInfo = SlingShot.My.MyProject.Forms.GameInfo
        info.Show()
        Assert.Equal("1", info.TextBox1.Text)
        Assert.True(info.ComboBox3.Items.Count > 1)      ' 球審: 審判記録員 区分 1
        Assert.True(info.ComboBox10.Items.Count > 1)     ' 天候: 区分 3

        info.TextBox2.Text = "2"
        info.ComboBox3.Text = info.ComboBox3.Items(1).ToString
        info.ComboBox10.Text = info.ComboBox10.Items(1).ToString
        info.TextBox00.Text = "It's a 戦評"
        info.NumericUpDown1.Value = 90
        info.OK_Button.PerformClick()
        Dim row As DataRow = Query(main.Tag.ToString, "SELECT * FROM ＭＴ１ WHERE 情報ＩＤ=61 AND 試合番号=1").Rows(0)
        Assert.Equal("2", row("第　日").ToString)
        Assert.Equal(info.ComboBox3.Items(1).ToString, row("球審").ToString)
        Assert.Equal("It's a 戦評", row("戦評１").ToString)
        Assert.Equal(90, CInt(row("先合計")))

        info.ComboBox3.Text = ""
        info.TextBox00.Text = "changed"
        info.NumericUpDown1.Value = 0
        info.Cancel_Button.PerformClick()
        Assert.Equal(info.ComboBox3.Items(1).ToString, info.ComboBox3.Text)
        Assert.Equal(info.ComboBox10.Items(1).ToString, info.ComboBox10.Text)
        Assert.Equal("It's a 戦評", info.TextBox00.Text)
        Assert.Equal(90D, info.NumericUpDown1.Value)
        info.Close()
        GameStart.EndGame()
    End Sub

    ' 出力設定: the dialog shows the menus' settings and OK writes the changed ones back.
    <Fact>
    Public Sub DocumentCarriesSettingsBothWays()
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        main.MnuInningL.Checked = True : main.MnuNeedL.Checked = False
        main.MenuEnglishP.Enabled = True : main.MenuEnglishP.Checked = True
        main.MnuPaperA4H.Checked = True : main.MnuPaperA4V.Checked = False
        Using doc As New SlingShot.Document()
            doc.Show()
            GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc, {EventArgs.Empty})
            Assert.True(doc.rInning.Checked)
            Assert.True(doc.cEnglishP.Checked)
            Assert.Equal("Ａ４横", doc.Button1.Text)

            doc.rNeed.Checked = True
            doc.cEnglishP.Checked = False
            doc.TabControl1.SelectedIndex = 1
            doc.Button1.PerformClick()
            doc.TabControl1.SelectedIndex = 0
            doc.OK_Button.PerformClick()
        End Using
        Assert.Equal("need,,A4V", String.Join(",", {If(main.MnuNeedL.Checked And Not main.MnuInningL.Checked, "need", "inning"),
                                                           If(main.MenuEnglishP.Checked, "English", ""),
                                                           If(main.MnuPaperA4V.Checked And Not main.MnuPaperA4H.Checked, "A4V", "A4H")}))
    End Sub

    ' 記録速報 and Play By Play 作成 write Excel and PDF into the chosen folders; with FTP設定 shown
    ' the report's PDF is the one to send, and 転送 puts it on the FTP server of the settings (the
    ' local vsftpd that .ci/run starts with .ci/ftp.conf; SLINGSHOT_FTP gives its host:port), after
    ' 作成 and at game end.
    <Fact>
    Public Sub ReportsToFoldersAndFtp()
        Dim server As String = Environment.GetEnvironmentVariable("SLINGSHOT_FTP")
        Assert.False(String.IsNullOrEmpty(server), "SLINGSHOT_FTP (the FTP server's host:port) is not set")
        Dim folders() As String = {Path.Combine(Path.GetTempPath(), "ModesLive"), Path.Combine(Path.GetTempPath(), "ModesPbP")}
        For Each d As String In folders
            If Directory.Exists(d) Then Directory.Delete(d, True)
            Directory.CreateDirectory(d)
        Next
        Dim f As SlingShot.SlingShotMain = ScoredGame()
        f.LivePath(0) = folders(0) : f.LivePath(1) = folders(1)
        f.MnuExcel0.Checked = True : f.MnuPDF0.Checked = True : f.MnuNeedL.Checked = True
        f.MnuExcel1.Checked = True : f.MnuPDF1.Checked = True : f.MnuNeedP.Checked = True
        Dim ftp As SlingShot.FTPForm = SlingShot.My.MyProject.Forms.FTPForm
        ftp.TextBox1.Text = server : ftp.TextBox2.Text = "anonymous" : ftp.TextBox3.Text = ""
        ftp.CheckBox4.Checked = True : ftp.CheckBox1.Checked = True : ftp.CheckBox2.Checked = False
        ftp.TextBox4.Text = "live" : ftp.TextBox5.Text = "ModesLive.pdf"
        f.displayFTP(True)

        f.MnuCreateL.PerformClick()
        f.MnuCreateP.PerformClick()
        For Each d As String In folders
            Assert.Single(Directory.GetFiles(d, "*.xls"))
            Assert.Single(Directory.GetFiles(d, "*.pdf"))
        Next
        Dim report As String = Directory.GetFiles(folders(0), "*.pdf")(0)
        Assert.Equal(report, ftp.TextBox9.Text)
        Assert.Equal(1, ftp.Upload_Files())
        Using wc As New WebClient()
            wc.Credentials = New NetworkCredential("anonymous", "")
            Assert.Equal(File.ReadAllBytes(report), wc.DownloadData("ftp://" & server & "/live/ModesLive.pdf"))

            ' At game end the page update waits for 転送 and 閉じる of FTP設定, then the game end goes on.
            For Each a As DialogResult In {DialogResult.OK, DialogResult.Yes, DialogResult.No, DialogResult.No, DialogResult.No, DialogResult.No}
                GameStart.Answers.Enqueue(a)
            Next
            f.GameEnd.PerformClick()
            Assert.False(f.Visible)
            Assert.NotEqual(report, ftp.TextBox9.Text)
            Assert.Equal(1, ftp.Upload_Files())
            Assert.Equal(File.ReadAllBytes(ftp.TextBox9.Text), wc.DownloadData("ftp://" & server & "/live/ModesLive.pdf"))
        End Using
        ftp.Button4.PerformClick()
        Assert.EndsWith("プログラムを再起動しますか？" & vbTab, GameStart.Boxes.Last())
        GameStart.EndGame()
    End Sub

    ' Main window: JD.LEAGUE, click mode and mouse-button radios, bench-side swap, 守備・操作表示.
    <Fact>
    Public Sub MainWindowSettings()
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        main.MnuJDL.Checked = False
        main.MnuJDL.PerformClick()
        Assert.Equal(1, main.Tie_Break(2))
        Assert.Equal(Color.Red, main.BreakIn.ForeColor)

        Dim field = Function(name As String) main.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
        main.ClickModeCombo.SelectedIndex = 2
        main.RadioButton3.Checked = True
        Assert.Equal(2, CInt(field("ClickMode")))
        Assert.Equal(2, CInt(field("ButtonCode")))
        main.ClickModeCombo.SelectedIndex = 0
        Assert.Equal(0, CInt(field("ButtonCode")))

        Dim first As String = main.Label115.Text
        Dim box0 As Point = main.CheckBox0.Location
        Raise(main.Label115, "OnClick")
        Assert.Equal(first, main.Label116.Text)
        Assert.Equal(box0, main.CheckBox1.Location)
        Raise(main.Label116, "OnClick")
        Assert.Equal(first, main.Label115.Text)
        Assert.Equal(box0, main.CheckBox0.Location)

        main.MnuRecordDisp.PerformClick()
        Assert.True(SlingShot.My.MyProject.Forms.SubForm.Visible)
        main.MnuRecordDisp.PerformClick()
        Assert.False(SlingShot.My.MyProject.Forms.SubForm.Visible)
    End Sub

    ' バージョン: the assembly's name, version and copyright.
    <Fact>
    Public Sub VersionShowsAssemblyInfo()
        Using panel As New SlingShot.UserPanel()
            panel.Show()
            With SlingShot.My.MyProject.Application.Info
                Assert.Equal(.ProductName, panel.LabelProductName.Text)
                Assert.Equal("バージョン " & .Version.ToString, panel.LabelVersion.Text)
                Assert.Equal(.Copyright, panel.LabelCopyright.Text)
            End With
        End Using
    End Sub

End Class

''' <summary>
''' Answers the dialogs of the modes on the form's thread: StartUp with Start, Dialog2 with Runners, FileModeSelect with
''' ZIP, a file dialog with the next name of Files, and (when GameStart's answerer is off) a
''' message box with the next of GameStart.Answers or else its first button.
''' </summary>
Friend Module ModeDialogs

    Friend Start As DialogResult = DialogResult.OK
    Friend ReadOnly Files As New Queue(Of String)
    Friend Runners() As String    ' Dialog2: batter and runners on first, second, third
    Private WithEvents Answerer As New Timer With {.Interval = 30}
    Private Boxes As Boolean
    Private Answered As String    ' the name given last, while its dialog is still open

    Friend Sub Answer(enable As Boolean, Optional messageBoxes As Boolean = True)
        Boxes = messageBoxes
        Answerer.Enabled = enable
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If TypeOf f Is SlingShot.StartUp Then
                f.DialogResult = Start
            ElseIf TypeOf f Is SlingShot.Dialog2 Then
                Dim d As SlingShot.Dialog2 = DirectCast(f, SlingShot.Dialog2)
                d.ComboBox1.Text = Runners(0) : d.ComboBox2.Text = Runners(1) : d.ComboBox3.Text = Runners(2) : d.ComboBox4.Text = Runners(3)
                d.OK_Button.PerformClick()
            ElseIf TypeOf f Is SlingShot.FileModeSelect Then
                f.DialogResult = DialogResult.Yes
            ElseIf f.GetType.Name = "DialogForm" AndAlso 0 < Files.Count Then
                Dim dlg As Object = f.GetType.GetField("owner", Hidden).GetValue(f)
                Dim name As ComboBox = DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dlg), ComboBox)
                If name.Text.Equals(Answered) Then Continue For
                Answered = Files.Dequeue()
                name.Text = Answered
                DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dlg), Button).PerformClick()
            ElseIf Boxes AndAlso f.GetType.Name = "MessageBoxForm" Then
                GameStart.AnswerBox(f)
            End If
        Next
    End Sub

End Module
