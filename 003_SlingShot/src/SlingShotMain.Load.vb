' Prepares the main scoring form and then decides how the session starts. It clears and recreates
' the log and work folders, and groups the designer controls into arrays that the rest of the
' class indexes by team and slot. It loads saved settings, checks the licence and screen
' orientation, then loops on the StartUp dialog until a mode is chosen: open a data file, replay a
' click log, transfer data, or exit. A one-second threading timer, created stopped, drives the
' game clock through SetLabelText, whose static counter Mode 0 must seed before any tick.
Option Compare Text
Imports JalvoRia.ExcelCreator
Imports System.IO
Imports System.Reflection

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'Load文の処理　(Initial Programing)
    Private Sub SlingShotMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets the PDF font-embedding list to the single pattern "*" before any PDF is produced.
        XlsCrt.Pdf.EmbedFonts = {"*"}

        ' DataVer is a bit set: one base flag is chosen by comparing the current time to a
        ' cut-off, and later flags are ORed in, so tests elsewhere must use And rather than
        ' equality.
        DataVer = If(Now < CDate("2020/4/1"), R2019, R2020) 'データバージョン(0～)
        If Now > CDate("2023/4/1") Then DataVer = DataVer Or R2023
        If Now > CDate("2024/4/1") Then DataVer = DataVer Or R2024

        MaximizeBox = False
        Label117.Text = My.Application.Info.Copyright

        OutLabel.Visible = False
        MenuJapaneseL.Checked = True    '初期値横にチェック

        MnuPaperA4H.Checked = True

        MenuJapaneseL.Checked = True
        MenuJapaneseL.CheckOnClick = True
        MenuEnglishL.Checked = False
        MenuEnglishL.CheckOnClick = True

        MenuJapaneseP.Checked = True
        MenuJapaneseP.CheckOnClick = True
        MenuEnglishP.Checked = False
        MenuEnglishP.CheckOnClick = True

        timeLabel0.Text = ""
        timeLabel.Text = ""
        timeLabel.ForeColor = SystemColors.ControlText

        ' Seeds the static clock counter from the configured minutes, for example 90 becomes 5400,
        ' before the timer exists, so the first tick starts from a known value.
        SetLabelText(0, CInt(GameInfo.NumericUpDown1.Value) * 60)
        Dim TimerEventDelegate As New System.Threading.TimerCallback(AddressOf TimerEvent)
        ' Due time Infinite keeps the timer from firing until its Change method is called; after
        ' that it ticks every 1000 ms on a pool thread.
        mTimer = New System.Threading.Timer(TimerEventDelegate, Nothing, System.Threading.Timeout.Infinite, 1000)

        ' Both folders next to the executable are deleted with their contents and recreated on
        ' every start, so logs and work files from a previous run are lost.
        LogPath = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location), "SlingShotLog")
        If Directory.Exists(LogPath) Then
            Directory.Delete(LogPath, True)
        End If
        Directory.CreateDirectory(LogPath)
        Dim DPath As String = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location), "SlingShotWork")
        If Directory.Exists(DPath) Then
            Directory.Delete(DPath, True)
        End If
        Directory.CreateDirectory(DPath)

        'OSK(画面キーボード)
        OSKpath = Get_OSKpath()
        ' The on-screen keyboard menu appears only when a keyboard program path was found.
        MenuKeyBoard.Visible = "" <> OSKpath
        '-----

        CmdButton = New Button() {BallButtonA, StrikeButtonA, FoulButtonA, WPButtonA, PBButtonA, IPButtonA, _
                                  Out0A, Out1, Out2, Out3, Go0A, Go1, Go2, Go3, _
                                  Hit1BA, HomeRunA, Hit3BA, Hit2BA, BuntA, SFlyA, BoBallsA, _
                                  HbPitchA, KillA, InterFA, TRButtonA1, BNextA, INextA, PHButtonA, P_ChangeA}
        DummyButton = New Button() {ExitButton0, ExitButton1}
        UserButton = New Button() {Out0A, Hit1BA, Hit2BA, Hit3BA,
                                   HomeRunA, BuntA, SFlyA, HbPitchA}
        LeftHand = New CheckBox() {CheckBox0, CheckBox1}
        ' Both left-hand checkboxes stay disabled at start.
        LeftHand(0).Enabled = False
        LeftHand(1).Enabled = False

        Batter = New Label() {Batter0, Batter1}
        ' Column 0 of Runner is the batter label itself, and columns 1 to 3 are the base runners,
        ' matching PictRunner below.
        Runner = New Label(,) {{Batter0, Runner01, Runner02, Runner03}, _
                     {Batter1, Runner11, Runner12, Runner13}}

        PictBatter = New PictureBox() {PictureBox00, PictureBox10}
        PictRunner = New PictureBox(,) {{PictureBox00, PictureBox01, PictureBox02, PictureBox03},
                                   {PictureBox10, PictureBox11, PictureBox12, PictureBox13}}

        PictBatter(0).Visible = False
        PictBatter(1).Visible = False

        Runner01.Text = ""
        Runner02.Text = ""
        Runner03.Text = ""
        Runner11.Text = ""
        Runner12.Text = ""
        Runner13.Text = ""

        ' MaskLabel is placed inside GameNoCombo at (0,0) with the same size, so showing it covers
        ' the combo completely.
        MaskLabel.Visible = False
        MaskLabel.Parent = GameNoCombo
        MaskLabel.Location = New Point(0, 0)            'ＬＰ上の位置
        MaskLabel.Size = GameNoCombo.Size()

        ' Each image is loaded from an embedded resource scoped to this form's type, then made
        ' transparent so the field shows through.
        PictureBox00.Image = New Bitmap(Me.GetType(), "0BatterR.png")
        DirectCast(PictureBox00.Image, Bitmap).MakeTransparent()
        PictureBox01.Image = New Bitmap(Me.GetType(), "0Runner1B.png")
        DirectCast(PictureBox01.Image, Bitmap).MakeTransparent()
        PictureBox02.Image = New Bitmap(Me.GetType(), "0Runner2B.png")
        DirectCast(PictureBox02.Image, Bitmap).MakeTransparent()
        PictureBox03.Image = New Bitmap(Me.GetType(), "0Runner3B.png")
        DirectCast(PictureBox03.Image, Bitmap).MakeTransparent()
        PictureBox10.Image = New Bitmap(Me.GetType(), "1BatterR.png")
        DirectCast(PictureBox10.Image, Bitmap).MakeTransparent()
        PictureBox11.Image = New Bitmap(Me.GetType(), "1Runner1B.png")
        DirectCast(PictureBox11.Image, Bitmap).MakeTransparent()
        PictureBox12.Image = New Bitmap(Me.GetType(), "1Runner2B.png")
        DirectCast(PictureBox12.Image, Bitmap).MakeTransparent()
        PictureBox13.Image = New Bitmap(Me.GetType(), "1Runner3B.png")
        DirectCast(PictureBox13.Image, Bitmap).MakeTransparent()

        ' Each name label becomes a child of its picture box, sized to it and placed at (0,0), so
        ' the text overlays the transparent figure and moves with it.
        Batter0.Parent = PictureBox00
        Runner01.Parent = PictureBox01
        Runner02.Parent = PictureBox02
        Runner03.Parent = PictureBox03
        Batter1.Parent = PictureBox10
        Runner11.Parent = PictureBox11
        Runner12.Parent = PictureBox12
        Runner13.Parent = PictureBox13

        Batter0.Size = PictureBox00.Size
        Runner01.Size = PictureBox01.Size
        Runner02.Size = PictureBox02.Size
        Runner03.Size = PictureBox03.Size
        Batter1.Size = PictureBox10.Size
        Runner11.Size = PictureBox11.Size
        Runner12.Size = PictureBox12.Size
        Runner13.Size = PictureBox13.Size

        Batter0.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner01.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner02.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner03.Location = New Point(0, 0)            'ＬＰ上の位置
        Batter1.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner11.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner12.Location = New Point(0, 0)            'ＬＰ上の位置
        Runner13.Location = New Point(0, 0)            'ＬＰ上の位置
        I_Change(1)

        ' Label118 and Label119 cover the team combos the same way MaskLabel covers the game
        ' number.
        Label118.Visible = False
        Label118.Parent = TeamCombo0
        Label118.Location = New Point(0, 0)            'ＬＰ上の位置
        Label118.Size = TeamCombo0.Size

        Label119.Visible = False
        Label119.Parent = TeamCombo1
        Label119.Location = New Point(0, 0)            'ＬＰ上の位置
        Label119.Size = TeamCombo1.Size

        '得点用Labelをグループ化
        TlPoint = New Label() {Label47, Label62}
        TeamC = New ComboBox() {TeamCombo0, TeamCombo1}
        ' Two teams by 14 score cells; the bounds in the declaration must match the initializer
        ' rows exactly.
        PointL = New Label(1, 13) {
            {Label33, Label34, Label35, Label36, Label37, Label38, Label39, Label40, Label41, Label42, Label43, Label44, Label45, Label46},
            {Label48, Label49, Label50, Label51, Label52, Label53, Label54, Label55, Label56, Label57, Label58, Label59, Label60, Label61}}

        ' Lineup grids are indexed (team, batting slot 0-9); PlayerC, PositionT, UNCombo and
        ' OrderLabel share these indices.
        PlayerC = New ComboBox(1, 9) {
            {Combo00, Combo01, Combo02, Combo03, Combo04, Combo05, Combo06, Combo07, Combo08, Combo09},
            {Combo10, Combo11, Combo12, Combo13, Combo14, Combo15, Combo16, Combo17, Combo18, Combo19}}

        PositionT = New ComboBox(1, 9) {
            {pComboBox00, pComboBox01, pComboBox02, pComboBox03, pComboBox04, pComboBox05, pComboBox06, pComboBox07, pComboBox08, pComboBox09},
            {pComboBox10, pComboBox11, pComboBox12, pComboBox13, pComboBox14, pComboBox15, pComboBox16, pComboBox17, pComboBox18, pComboBox19}}

        UNCombo = New ComboBox(1, 9) {
            {ComboBox00, ComboBox01, ComboBox02, ComboBox03, ComboBox04, ComboBox05, ComboBox06, ComboBox07, ComboBox08, ComboBox09},
            {ComboBox10, ComboBox11, ComboBox12, ComboBox13, ComboBox14, ComboBox15, ComboBox16, ComboBox17, ComboBox18, ComboBox19}}

        For i As Integer = UNCombo.GetLowerBound(0) To UNCombo.GetUpperBound(0)
            For j As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1)
                ' An empty ContextMenu replaces each uniform-number combo's default right-click
                ' menu.
                UNCombo(i, j).ContextMenu = New ContextMenu()
            Next
        Next

        OrderLabel = New Label(1, 9) {
            {Label72, Label63, Label64, Label65, Label66, Label67, Label68, Label69, Label70, Label71},
            {Label113, Label104, Label105, Label106, Label107, Label108, Label109, Label110, Label111, Label112}}

        ' Snapshots the designer-time position and number texts per team before
        ' Read_ApplicationData runs; row 0 holds positions and row 1 holds numbers.
        For i As Integer = 0 To 1
            'The instance value of this array may change
            OldPosition(i) = New String(,) {{PositionT(i, 0).Text, PositionT(i, 1).Text, PositionT(i, 2).Text, _
                                             PositionT(i, 3).Text, PositionT(i, 4).Text, PositionT(i, 5).Text, _
                                             PositionT(i, 6).Text, PositionT(i, 7).Text, PositionT(i, 8).Text, _
                                             PositionT(i, 9).Text},
                        {UNCombo(i, 0).Text, UNCombo(i, 1).Text, UNCombo(i, 2).Text, _
                         UNCombo(i, 3).Text, UNCombo(i, 4).Text, UNCombo(i, 5).Text, _
                         UNCombo(i, 6).Text, UNCombo(i, 7).Text, UNCombo(i, 8).Text, _
                         UNCombo(i, 9).Text}}
        Next

        ' Appends the keyboard hint to each caption; "&P" and "&S" also make Alt+P and Alt+S
        ' mnemonics.
        BNextA.Text += Environment.NewLine + "<N>"
        INextA.Text += Environment.NewLine + "<N>"
        TRButtonA1.Text += Environment.NewLine + "<T>"
        TRButtonA2.Text += Environment.NewLine + "<C>"
        PHButtonA.Text += Environment.NewLine + "(&P)"
        P_ChangeA.Text += Environment.NewLine + "(&S)"
        Out1.Text += "<Z>"
        Out2.Text += "<A>"
        Out3.Text += "<Q>"
        Go1.Text += "<L>"
        Go2.Text += "<K>"
        Go3.Text += "<J>"
        KillA.Text += Environment.NewLine + "<F9>"
        Go0A.Text += Environment.NewLine + "<F10>"
        BoBallsA.Text += Environment.NewLine + "<F11>"
        InterFA.Text += Environment.NewLine + "<F12>"

        Read_ApplicationData()

        ' Must follow Read_ApplicationData so the combo reflects the loaded ClickMode.
        ClickModeCombo.SelectedIndex = ClickMode
        RadioButton1.Checked = True

        PointClear()    'Scoreboard Initialize
        TeamCombo0.Enabled = False
        TableLayoutPanel8.Enabled = False
        TableLayoutPanel9.Enabled = False
        TableLayoutPanel12.Enabled = False ' Header side
        MnuSuspend.Enabled = False
        GameNoCombo.Text = GameNo.ToString

        BreakIn.Text = Tie_Break(0).ToString
        ' Only slots 0 to 8 of each team turn pink, because the inner loop stops one short of the
        ' upper bound; slot 9 keeps its color.
        For i = 0 To UNCombo.GetUpperBound(0)
            For j = 0 To UNCombo.GetUpperBound(1) - 1
                UNCombo(i, j).BackColor = Color.Pink
                PositionT(i, j).BackColor = Color.Pink
            Next
        Next

        ExcelPro = ExcelCheckA()
        ' Printing is offered when the shell has a "print" verb for .xls or .pdf; the second menu
        ' accepts the PDF route only when ExcelPro is true.
        MnuPrintOut0.Enabled = CommandCheck(".xls", "print") _
                     OrElse CommandCheck(".pdf", "print")
        MnuPrintOut1.Enabled = CommandCheck(".xls", "print") _
                     OrElse (ExcelPro AndAlso CommandCheck(".pdf", "print"))
        MnuPDF1.Visible = ExcelPro
        MenuBandW.Enabled = ExcelPro
        MenuItemHelp.Enabled = File.Exists(Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location), HelpFile)) _
                           AndAlso (AdobeRdCheck(AdobePath) OrElse CommandCheck(".pdf", "open") OrElse PlatformID.Unix = Environment.OSVersion.Platform) ' Unix: no shell verbs; Process.Start opens the PDF through xdg-open

        'initialize
        Hide() : Show()     ' Mono は Load の中の Show だけではフォームを表示しない
        '-------
        '名前を選択を可能にする
        For i As Integer = Runner.GetLowerBound(0) To Runner.GetUpperBound(0)
            ' Starting at column 1 skips the batter labels, so only runner labels get the
            ' TextChanged handler.
            For j As Integer = Runner.GetLowerBound(1) + 1 To Runner.GetUpperBound(1)
                AddHandler Runner(i, j).TextChanged, AddressOf Runner01_TextChanged
            Next
        Next
        AddHandler BallLabel.TextChanged, AddressOf BallLabel_TextChanged
        AddHandler StrikeLabel.TextChanged, AddressOf StrikeLabel_TextChanged
        AddHandler OutLabel.TextChanged, AddressOf OutLabel_TextChanged
        AddHandler OutLabel.VisibleChanged, AddressOf OutLabel_VisibleChanged
        AddHandler TableLayoutPanel1.VisibleChanged, AddressOf TableLayoutPanel1_VisibleChanged 'P Name
        AddHandler TableLayoutPanel2.VisibleChanged, AddressOf TableLayoutPanel2_VisibleChanged 'P Position
        AddHandler TableLayoutPanel3.VisibleChanged, AddressOf TableLayoutPanel2_VisibleChanged
        WPcheck1()

        'ClickModeに連動　(clickMode and fcMode Is linked)
        setFcMode()

        'ColorモードとｈＩｎｔ設定は同時に行う必要がある
        setFcMode()
        'initialize
        'LabelのHint設定
        setLabelHint()

        ' The temporary workbook path lives in the work folder that was just recreated.
        ExcelFile0 = Path.Combine(DPath, TempFile0)

        Licence.LicenceFile = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location), "WMSLicence.txt")
        Dim AssemblyName As String = My.Application.Info.ProductName
        ' A missing licence file is created first, so the check below always has a file to read.
        If Not File.Exists(Licence.LicenceFile) Then Licence.CreateLicenceFile()
        Dim Chk As Integer = 2
        'return 0=Success 1=trial End    2=trialy's
        Chk = Licence.CheckLicence(Licence.LicenceFile, 0)
        Select Case Chk
            Case -1
                MessageBox.Show(Me, "不正なライセンスファイルです。", AssemblyName & "ライセンス情報", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 2
                MessageBox.Show(Me, "試用期間中です。" & Environment.NewLine & _
                    IO.File.GetCreationTime(Licence.LicenceFile).AddDays(30).ToString("yyyy年M月d日") & "まで使用できます。", _
                                AssemblyName & "ライセンス情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case 1
                MessageBox.Show(Me, "試用期間を超過しました。" & Environment.NewLine & "ユーザー登録をしてください。", _
                                AssemblyName & "ライセンス情報", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 3
                MessageBox.Show(Me, "共用元が試用中です。" & Environment.NewLine & "共用元のユーザー登録をしてください。", _
                                 AssemblyName & "ライセンス情報", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
        ' OK stays enabled only when bit 0 of Chk is clear: 0 and 2 enable it, while 1, 3 and -1
        ' (whose bit 0 is set) disable it.
        StartUp.OK_Button.Enabled = (Chk And 1) = 0

        ' Odd orientation values are the rotated (portrait) ones; the loop passes if the work area
        ' is wide enough or the user accepts ScreenMSG, otherwise the process ends.
        While 1 = (SystemInformation.ScreenOrientation And 1)
            If Screen.GetWorkingArea(Me).Width >= Width Then Exit While
            If ScreenMSG.ShowDialog(Me) = DialogResult.OK Then Exit While
            Close()
            End
        End While
        RotateLock(True)
        LList = New Point(0, 0)
        Refresh() '回転して隠れても更新されるように

        Dim ClickLog_Path As String = ""
        ' When the companion program's config names an existing database that differs from
        ' DataPath, that path is stored under the "windmill" registry key for the lookup below.
        Dim Windmill_Path As String = GetWindmillPath()
        If "" <> Windmill_Path Then
            Dim DataBasePath As String = Get_DataBase(Windmill_Path & ".config")
            If "" <> DataBasePath Then
                If File.Exists(DataBasePath) AndAlso DataPath <> DataBasePath Then
                    set_Regkey("windmill", DataBasePath)
                End If
            End If
        End If

' Target of the GoTo statements: the StartUp dialog is shown again until a case exits the Select
' or ends the process.
NEW_Game:
        Windmill = ""
        GameInfo.NumericUpDown1.Increment = 0
        timeLabel0.Text = ""
        timeLabel.Text = ""
        Select Case StartUp.ShowDialog(Me)
            Case DialogResult.OK
                'Windmill File
                ExeMode = 0
                GameInfo.NumericUpDown1.Increment = 5
                ' A DataPath that exists wins; otherwise registry entries are tried in the order
                ' windmill, open, save, and any entry whose file is missing is deleted.
                If File.Exists(DataPath) Then Windmill = DataPath ' windmillの同時起動を中断
                If "" = Windmill Then
                    Dim reg_keys As String() = {"windmill", "open", "save"}
                    For Each rkName As String In reg_keys
                        Windmill = get_Regkey(rkName)
                        If "" <> Windmill AndAlso File.Exists(Windmill) Then
                            Exit For
                        End If
                        del_Regkey(rkName)
                        Windmill = ""
                    Next
                End If
                ' Is_Windmill is True when no file was found; in that case OpenDB receives an
                ' empty string and, on success, rdWindmill is stored under "open".
                Dim Is_Windmill As Boolean = "" = Windmill
                If OpenDB(Windmill) Then
                    If Is_Windmill Then set_Regkey("open", rdWindmill)
                    GameNo = 0
                    Exit Select
                Else
                    ' After this message, execution leaves the Select with Windmill cleared
                    ' instead of returning to the dialog.
                    MessageBox.Show(Me, "Windmillのデータを読込みできません。", _
                                    "ファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Windmill = ""
                End If
            ' Replay modes 1 and 3 differ here only in whether GameStop is visible; a failed
            ' RePlay returns to the dialog.
            Case DialogResult.Yes
                ExeMode = 1
                If RePlay(ClickLog_Path) Then
                    TableLayoutPanel8.Enabled = True
                    TableLayoutPanel9.Enabled = True
                    GameStop.Visible = True
                    GameStart.Enabled = True
                    GameEnd.Enabled = False
                    TableLayoutPanel7.Enabled = True
                    Exit Select
                Else
                    GoTo NEW_Game
                End If
            Case DialogResult.No
                ExeMode = 2
                ' After the transfer the program never continues: it restarts itself or closes,
                ' and End stops the process immediately.
                XDataTransfer()
                Select Case MessageBox.Show(Me, "プログラムを再起動しますか？" & vbTab, "SlingShot", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                    Case DialogResult.Yes
                        Application.Restart()
                        Close()
                        End
                    Case Else
                        Close()
                        End
                End Select
            Case DialogResult.Retry
                ExeMode = 3
                If RePlay(ClickLog_Path) Then
                    TableLayoutPanel8.Enabled = True
                    TableLayoutPanel9.Enabled = True
                    GameStop.Visible = False
                    GameStart.Enabled = True
                    GameEnd.Enabled = False
                    TableLayoutPanel7.Enabled = True
                    Exit Select
                Else
                    GoTo NEW_Game
                End If
            Case DialogResult.Cancel
                Close()
                End
            Case Else
                GoTo NEW_Game
        End Select
        '確認
        BallLabel_TextChanged(BallLabel, New EventArgs)
        StrikeLabel_TextChanged(StrikeLabel, New EventArgs)

        ActiveControl = GameNoCombo
        GameNoCombo.Select(0, GameNoCombo.Text.Length)
        TableLayoutPanel1.Enabled = False
        TableLayoutPanel2.Enabled = False
        TableLayoutPanel3.Enabled = False
        TableLayoutPanel10.Enabled = False
        TableLayoutPanel11.Enabled = False
        TableLayoutPanel4.Enabled = False
        TableLayoutPanel14.Enabled = False
        TableLayoutPanel15.Enabled = False
        TRButtonA1.CtmEnabled = False
        TRButtonA2.CtmEnabled = False
        ' This panel appears only when the R2023 flag is set in DataVer.
        TableLayoutPanel18.Visible = ((DataVer And R2023) <> 0)
        SubForm.Label80.Text = ""

        GameEnd.Enabled = False
        ' Replay from the click log: CNT is the last data row minus one, and NEXT_Exec advances
        ' PlayIndex one entry at a time in mode 3.
        If 1 = ExeMode Then
            ' ClickLogの読込みを行う
            OPEN_ClickLog(Path.Combine(LogPath, ClickLog))
            XlsCrt.SelectBook(BookID(3))

            Dim CNT As Integer = XlsCrt.GetMaxData(MaxEndPoint.MaxPoint).Y - 1
            ExeMode = 3
            PlayIndex = -1

            ' The loop also stops when Label80 turns red, which NEXT_Exec uses to flag a rejected
            ' entry.
            Do Until (CNT = PlayIndex Or SubForm.Label80.ForeColor = Color.Red)
                NEXT_Exec(MouseButtons.Middle, True)
            Loop
            If CNT <> PlayIndex Then
                Console.Beep(800, 500)
                XlsCrt.CloseBookEx(False, BookID(3))
                Dim s As String = ""
                If CommandCheck(".xls", "open") Then
                    ' The reported row is PlayIndex + 3 in full-width digits; for example,
                    ' PlayIndex 10 gives row １３.
                    s = "ログファイル(ClickLog.xls)の" & StrConv((PlayIndex + 3).ToString, VbStrConv.Wide) & " 行目が異常です。" & Environment.NewLine & "ログファイルを表示しますか？"
                    ' 6 is the numeric value of DialogResult.Yes.
                    If 6 = MessageBox.Show(Me, s, "データエラー", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) Then
                        Dim Psi As New ProcessStartInfo
                        Psi.FileName = Path.Combine(ClickLog_Path, ClickLog)
                        ' 実行する動詞
                        '(アプリケーションが登録している動詞を指定する)
                        Psi.Verb = "open"
                        Dim p As New Process With {.StartInfo = Psi}
                        p.Start()
                    End If
                Else
                    s = "ログファイル(ClickLog.xls)の" & StrConv((PlayIndex + 3).ToString, VbStrConv.Wide) & " 行目が異常です。"
                    MessageBox.Show(Me, s, "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                End
            End If
            ' After a full replay the form returns to normal input mode 0 before Suspended0 runs.
            ExeMode = 0
            Suspended0(False, False)
        End If
        ' ClickLog内容の実行が完了する
    End Sub

    Private Sub TimerEvent(ByVal state As Object)
        Try
            ' The callback runs on a thread-pool thread, so Invoke moves the tick onto the UI
            ' thread; any exception, such as one after the form's handle is gone, is discarded.
            Invoke(New SetLabelTextDelegate(AddressOf SetLabelText), 1, 1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetLabelText(Mode As Integer, Tick As Integer)
        ' Static keeps one counter for this form instance between calls: Mode 0 seeds it, Mode 1
        ' changes it, and the Case Else branch reads it.
        Static pos As Integer = 0
        Select Case Mode
            Case 0 '初期設定
                ' Counting down adds one second so the first tick shows the full time; with a
                ' limit of 0, Tick is 0, and pos becomes -1 and is clamped to 0 for counting up.
                pos = Tick + If(0 = GameInfo.NumericUpDown1.Value, -1, 1)
                If pos < 0 Then
                    pos = 0
                    Exit Sub
                End If
            Case 1 'タイマー
                If 0 = GameInfo.NumericUpDown1.Value Then
                    pos += 1
                    ' Elapsed time is shown as h:mm, for example pos 3725 gives 3725\3600 = 1 and
                    ' (3725\60) Mod 60 = 2, so "1:02".
                    timeLabel.Text = (pos \ 3600).ToString & ":" & (pos \ 60 Mod 60).ToString.PadLeft(2, "0"c)
                    Exit Sub
                ElseIf pos < 1 Then
                    timeLabel.ForeColor = Color.Red
                    Exit Sub
                Else
                    pos -= 1
                    ' Above 180 seconds the display is h:mm; from 180 down it switches to plain
                    ' seconds, for example "45 Sec".
                    If 180 < pos Then
                        timeLabel.Text = (pos \ 3600).ToString & ":" & (pos \ 60 Mod 60).ToString.PadLeft(2, "0"c)
                    Else
                        timeLabel.Text = pos.ToString & " Sec"
                    End If
                    If 0 = pos Then
                        timeLabel.ForeColor = Color.Red
                        Exit Sub
                    End If
                End If
            Case 2
                ' Sets the caption for elapsed versus remaining time, then applies one tick
                ' immediately.
                timeLabel0.Text = If(0 = GameInfo.NumericUpDown1.Value, "経過", "残り")
                SetLabelText(1, 1)
                Exit Sub
            Case Else
                ' Stores the current counter in book 3's first sheet, raises the cell at (6,1)
                ' from A1 to at least 3, and reselects book 0 so later cell operations use it.
                XlsCrt.SelectBook(BookID(3))
                XlsCrt.SheetNo = 0
                If 3 > XlsCrt.Cell("A1", 6, 1).Long Then XlsCrt.Cell("A1", 6, 1).Long = 3
                XlsCrt.Cell("A1", 9, 1).Str = pos.ToString
                XlsCrt.SelectBook(BookID(0))
        End Select
    End Sub


End Class 'SlingShotMain
