Imports System.Data
Imports System.Drawing
Imports System.Net
Imports System.Reflection

''' <summary>
''' SlingShot's other windows and modes: game info, output settings, FTP upload, version.
''' The forms are reached as the program reaches them (its default instances).
''' </summary>
Public Class ModesTests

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

    ' 試合情報入力: the lists come from the Windmill file (OpenDB), OK writes ＭＴ１ (情報ＩＤ 61),
    ' Cancel throws the edits away and reads the saved row back.
    <Fact>
    Public Sub GameInfoSavesToMT1AndCancelReloads()
        Dim main As SlingShot.SlingShotMain = SlingShot.My.MyProject.Forms.SlingShotMain
        Dim logPath As String = Path.Combine(Path.GetTempPath(), "ModesLog")
        Directory.CreateDirectory(logPath)
        SetField(main, "LogPath", logPath)
        SetField(main, "TeamC", New ComboBox() {main.TeamCombo0, main.TeamCombo1})   ' as Load sets it
        Dim windmill As String = DatabaseTests.MakeWindmill("ModesGameInfo.mdb")
        Dim args() As Object = {windmill}
        Assert.True(CBool(Invoke(main, "OpenDB", args)))
        Dim info As SlingShot.GameInfo = SlingShot.My.MyProject.Forms.GameInfo
        info.Show()
        Assert.True(info.ComboBox3.Items.Count > 1)      ' 球審: 審判記録員 区分 1
        Assert.True(info.ComboBox10.Items.Count > 1)     ' 天候: 区分 3

        info.TextBox1.Text = "1"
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

    ' FTP設定: the chosen report goes to the FTP server named in the settings. The server is the
    ' local vsftpd that .ci/run starts (.ci/ftp.conf); SLINGSHOT_FTP gives its address.
    <Fact>
    Public Sub FtpUploadsChosenReport()
        Dim server As String = Environment.GetEnvironmentVariable("SLINGSHOT_FTP")
        Assert.False(String.IsNullOrEmpty(server), "SLINGSHOT_FTP (the FTP server's host:port) is not set")
        Dim report As String = Path.Combine(Path.GetTempPath(), "ModesLive.pdf")
        File.WriteAllText(report, "%PDF-1.4 " & Guid.NewGuid().ToString)
        Using f As New SlingShot.FTPForm()
            f.TextBox1.Text = server
            f.TextBox2.Text = "anonymous"
            f.TextBox3.Text = ""
            f.CheckBox4.Checked = True
            f.CheckBox1.Checked = True
            f.CheckBox2.Checked = False
            f.TextBox4.Text = "live"
            f.TextBox5.Text = "ModesLive.pdf"
            f.TextBox9.Text = report
            Assert.Equal(1, f.Upload_Files())
        End Using
        Using wc As New WebClient()
            wc.Credentials = New NetworkCredential("anonymous", "")
            Assert.Equal(File.ReadAllBytes(report), wc.DownloadData("ftp://" & server & "/live/ModesLive.pdf"))
        End Using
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
            Assert.Equal("SlingShot", panel.LabelProductName.Text)
            Assert.Equal("バージョン 1.0.0.0", panel.LabelVersion.Text)
            Assert.StartsWith("Copyright", panel.LabelCopyright.Text)
        End Using
    End Sub

End Class
