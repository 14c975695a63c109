Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Out1 = New System.Windows.Forms.Button()
        Me.Go1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Out2 = New System.Windows.Forms.Button()
        Me.Go2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Out3 = New System.Windows.Forms.Button()
        Me.Go3 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.PBButtonA = New CustomButton.CustomButton()
        Me.IPButtonA = New CustomButton.CustomButton()
        Me.BallButtonA = New CustomButton.CustomButton()
        Me.StrikeButtonA = New CustomButton.CustomButton()
        Me.FoulButtonA = New CustomButton.CustomButton()
        Me.WPButtonA = New CustomButton.CustomButton()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.StrikeLabel = New System.Windows.Forms.Label()
        Me.BallLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OutLabel = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BCountLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TeamCombo0 = New System.Windows.Forms.ComboBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TeamCombo1 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.GameStart = New System.Windows.Forms.Button()
        Me.GameStop = New System.Windows.Forms.Button()
        Me.GameEnd = New System.Windows.Forms.Button()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExitButton0 = New System.Windows.Forms.Button()
        Me.Combo09 = New System.Windows.Forms.ComboBox()
        Me.Combo08 = New System.Windows.Forms.ComboBox()
        Me.Combo07 = New System.Windows.Forms.ComboBox()
        Me.Combo06 = New System.Windows.Forms.ComboBox()
        Me.Combo05 = New System.Windows.Forms.ComboBox()
        Me.Combo04 = New System.Windows.Forms.ComboBox()
        Me.Combo03 = New System.Windows.Forms.ComboBox()
        Me.Combo02 = New System.Windows.Forms.ComboBox()
        Me.Combo01 = New System.Windows.Forms.ComboBox()
        Me.Combo00 = New System.Windows.Forms.ComboBox()
        Me.ComboBox01 = New System.Windows.Forms.ComboBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.ComboBox04 = New System.Windows.Forms.ComboBox()
        Me.ComboBox05 = New System.Windows.Forms.ComboBox()
        Me.ComboBox06 = New System.Windows.Forms.ComboBox()
        Me.ComboBox07 = New System.Windows.Forms.ComboBox()
        Me.ComboBox08 = New System.Windows.Forms.ComboBox()
        Me.ComboBox09 = New System.Windows.Forms.ComboBox()
        Me.ComboBox03 = New System.Windows.Forms.ComboBox()
        Me.ComboBox02 = New System.Windows.Forms.ComboBox()
        Me.ComboBox00 = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.pComboBox00 = New System.Windows.Forms.ComboBox()
        Me.pComboBox01 = New System.Windows.Forms.ComboBox()
        Me.pComboBox02 = New System.Windows.Forms.ComboBox()
        Me.pComboBox03 = New System.Windows.Forms.ComboBox()
        Me.pComboBox04 = New System.Windows.Forms.ComboBox()
        Me.pComboBox05 = New System.Windows.Forms.ComboBox()
        Me.pComboBox06 = New System.Windows.Forms.ComboBox()
        Me.pComboBox07 = New System.Windows.Forms.ComboBox()
        Me.pComboBox08 = New System.Windows.Forms.ComboBox()
        Me.pComboBox09 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExitButton1 = New System.Windows.Forms.Button()
        Me.pComboBox19 = New System.Windows.Forms.ComboBox()
        Me.pComboBox18 = New System.Windows.Forms.ComboBox()
        Me.pComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Combo19 = New System.Windows.Forms.ComboBox()
        Me.Combo18 = New System.Windows.Forms.ComboBox()
        Me.Combo17 = New System.Windows.Forms.ComboBox()
        Me.Combo16 = New System.Windows.Forms.ComboBox()
        Me.Combo15 = New System.Windows.Forms.ComboBox()
        Me.Combo14 = New System.Windows.Forms.ComboBox()
        Me.Combo13 = New System.Windows.Forms.ComboBox()
        Me.Combo12 = New System.Windows.Forms.ComboBox()
        Me.Combo11 = New System.Windows.Forms.ComboBox()
        Me.Combo10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.pComboBox10 = New System.Windows.Forms.ComboBox()
        Me.pComboBox11 = New System.Windows.Forms.ComboBox()
        Me.pComboBox12 = New System.Windows.Forms.ComboBox()
        Me.pComboBox13 = New System.Windows.Forms.ComboBox()
        Me.pComboBox14 = New System.Windows.Forms.ComboBox()
        Me.pComboBox15 = New System.Windows.Forms.ComboBox()
        Me.pComboBox16 = New System.Windows.Forms.ComboBox()
        Me.CheckBox0 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.HomeRunA = New CustomButton.CustomButton()
        Me.Hit3BA = New CustomButton.CustomButton()
        Me.Hit2BA = New CustomButton.CustomButton()
        Me.Out0A = New CustomButton.CustomButton()
        Me.Hit1BA = New CustomButton.CustomButton()
        Me.Go0A = New CustomButton.CustomButton()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.InterFA = New CustomButton.CustomButton()
        Me.KillA = New CustomButton.CustomButton()
        Me.HbPitchA = New CustomButton.CustomButton()
        Me.BoBallsA = New CustomButton.CustomButton()
        Me.SFlyA = New CustomButton.CustomButton()
        Me.BuntA = New CustomButton.CustomButton()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.BNextA = New CustomButton.CustomButton()
        Me.INextA = New CustomButton.CustomButton()
        Me.MenuBar = New System.Windows.Forms.MenuStrip()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuWindmillOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuGameInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuGameInPut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuJDL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRecordDisp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuSuspend = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBatterRunner = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuBRSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLive = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuJapaneseL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEnglishL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPrintOut0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBandW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExcel0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPDF0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuInningL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNeedL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCreateL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPlayByPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuJapaneseP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEnglishP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPaperA4V = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPaperA4H = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPrintOut1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExcel1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPDF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuInningP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuNeedP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCreateP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSetUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFTP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClickModeCombo = New System.Windows.Forms.ToolStripComboBox()
        Me.MenuKeyBoard = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOnScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.BreakIn = New System.Windows.Forms.Label()
        Me.GameNoCombo = New System.Windows.Forms.ComboBox()
        Me.timeLabel = New System.Windows.Forms.Label()
        Me.timeLabel0 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.PHButtonA = New CustomButton.CustomButton()
        Me.TRButtonA1 = New CustomButton.CustomButton()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.P_ChangeA = New CustomButton.CustomButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Runner01 = New System.Windows.Forms.Label()
        Me.Runner02 = New System.Windows.Forms.Label()
        Me.Runner03 = New System.Windows.Forms.Label()
        Me.Batter0 = New System.Windows.Forms.Label()
        Me.Batter1 = New System.Windows.Forms.Label()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.BLabel = New System.Windows.Forms.Label()
        Me.Runner11 = New System.Windows.Forms.Label()
        Me.Runner12 = New System.Windows.Forms.Label()
        Me.Runner13 = New System.Windows.Forms.Label()
        Me.PictureBox00 = New System.Windows.Forms.PictureBox()
        Me.PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.PictureBox03 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.MaskLabel = New System.Windows.Forms.Label()
        Me.XlsCrt = New JalvoRia.ExcelCreator.Xls.XlsCreator(Me.components)
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.TRButtonA2 = New CustomButton.CustomButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.MenuBar.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        CType(Me.PictureBox00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(536, 180)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label2.Location = New System.Drawing.Point(400, 164)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 45)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Location = New System.Drawing.Point(685, 173)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 48)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Location = New System.Drawing.Point(628, 198)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 48)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Location = New System.Drawing.Point(576, 192)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 48)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label6.Location = New System.Drawing.Point(628, 156)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 48)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "6"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label7.Location = New System.Drawing.Point(628, 128)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 48)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "7"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label8.Location = New System.Drawing.Point(658, 152)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 48)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "8"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label9.Location = New System.Drawing.Point(458, 164)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 48)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "9"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label9.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Out1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Go1, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(486, 83)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(56, 79)
        Me.TableLayoutPanel1.TabIndex = 13
        Me.TableLayoutPanel1.Visible = False
        '
        'Out1
        '
        Me.Out1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Out1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Out1.Location = New System.Drawing.Point(2, 2)
        Me.Out1.Margin = New System.Windows.Forms.Padding(1)
        Me.Out1.Name = "Out1"
        Me.Out1.Size = New System.Drawing.Size(53, 36)
        Me.Out1.TabIndex = 14
        Me.Out1.Text = "アウト"
        Me.Out1.UseVisualStyleBackColor = True
        '
        'Go1
        '
        Me.Go1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Go1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Go1.Location = New System.Drawing.Point(2, 41)
        Me.Go1.Margin = New System.Windows.Forms.Padding(1)
        Me.Go1.Name = "Go1"
        Me.Go1.Size = New System.Drawing.Size(53, 36)
        Me.Go1.TabIndex = 14
        Me.Go1.Text = "進/盗"
        Me.ToolTip1.SetToolTip(Me.Go1, "左：進塁" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：盗塁")
        Me.Go1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Out2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Go2, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(595, 332)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(56, 79)
        Me.TableLayoutPanel2.TabIndex = 14
        Me.TableLayoutPanel2.Visible = False
        '
        'Out2
        '
        Me.Out2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Out2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Out2.Location = New System.Drawing.Point(2, 2)
        Me.Out2.Margin = New System.Windows.Forms.Padding(1)
        Me.Out2.Name = "Out2"
        Me.Out2.Size = New System.Drawing.Size(53, 36)
        Me.Out2.TabIndex = 14
        Me.Out2.TabStop = False
        Me.Out2.Text = "アウト"
        Me.Out2.UseVisualStyleBackColor = True
        '
        'Go2
        '
        Me.Go2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Go2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Go2.Location = New System.Drawing.Point(2, 41)
        Me.Go2.Margin = New System.Windows.Forms.Padding(1)
        Me.Go2.Name = "Go2"
        Me.Go2.Size = New System.Drawing.Size(53, 36)
        Me.Go2.TabIndex = 14
        Me.Go2.TabStop = False
        Me.Go2.Text = "進/盗"
        Me.ToolTip1.SetToolTip(Me.Go2, "左：進塁" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：盗塁")
        Me.Go2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Out3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Go3, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(318, 278)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(56, 79)
        Me.TableLayoutPanel3.TabIndex = 15
        Me.TableLayoutPanel3.Visible = False
        '
        'Out3
        '
        Me.Out3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Out3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Out3.Location = New System.Drawing.Point(2, 2)
        Me.Out3.Margin = New System.Windows.Forms.Padding(1)
        Me.Out3.Name = "Out3"
        Me.Out3.Size = New System.Drawing.Size(53, 36)
        Me.Out3.TabIndex = 14
        Me.Out3.TabStop = False
        Me.Out3.Text = "アウト"
        Me.Out3.UseVisualStyleBackColor = True
        '
        'Go3
        '
        Me.Go3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Go3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Go3.Location = New System.Drawing.Point(2, 41)
        Me.Go3.Margin = New System.Windows.Forms.Padding(1)
        Me.Go3.Name = "Go3"
        Me.Go3.Size = New System.Drawing.Size(53, 36)
        Me.Go3.TabIndex = 14
        Me.Go3.TabStop = False
        Me.Go3.Text = "進/盗"
        Me.ToolTip1.SetToolTip(Me.Go3, "左：進塁" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：盗塁")
        Me.Go3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel4.Controls.Add(Me.PBButtonA, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.IPButtonA, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.BallButtonA, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.StrikeButtonA, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.FoulButtonA, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.WPButtonA, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(248, 162)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(105, 69)
        Me.TableLayoutPanel4.TabIndex = 16
        Me.TableLayoutPanel4.Visible = False
        '
        'PBButtonA
        '
        Me.PBButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PBButtonA.CtmEnabled = False
        Me.PBButtonA.Enabled = False
        Me.PBButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PBButtonA.Location = New System.Drawing.Point(36, 36)
        Me.PBButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.PBButtonA.Name = "PBButtonA"
        Me.PBButtonA.Size = New System.Drawing.Size(31, 31)
        Me.PBButtonA.TabIndex = 82
        Me.PBButtonA.TabStop = False
        Me.PBButtonA.Text = "Ｐ"
        Me.PBButtonA.UseVisualStyleBackColor = True
        '
        'IPButtonA
        '
        Me.IPButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.IPButtonA.CtmEnabled = True
        Me.IPButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IPButtonA.Location = New System.Drawing.Point(70, 36)
        Me.IPButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.IPButtonA.Name = "IPButtonA"
        Me.IPButtonA.Size = New System.Drawing.Size(33, 31)
        Me.IPButtonA.TabIndex = 83
        Me.IPButtonA.TabStop = False
        Me.IPButtonA.Text = "Ｉ"
        Me.ToolTip1.SetToolTip(Me.IPButtonA, "左：不正投球" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "中：不正投球 ＋ 打撃妨害" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：不正投球 ＋ 死球")
        Me.IPButtonA.UseVisualStyleBackColor = True
        '
        'BallButtonA
        '
        Me.BallButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BallButtonA.CtmEnabled = True
        Me.BallButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BallButtonA.Location = New System.Drawing.Point(2, 2)
        Me.BallButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.BallButtonA.Name = "BallButtonA"
        Me.BallButtonA.Size = New System.Drawing.Size(31, 31)
        Me.BallButtonA.TabIndex = 78
        Me.BallButtonA.TabStop = False
        Me.BallButtonA.Text = "Ｂ"
        Me.ToolTip1.SetToolTip(Me.BallButtonA, "左：ボール")
        Me.BallButtonA.UseVisualStyleBackColor = True
        '
        'StrikeButtonA
        '
        Me.StrikeButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.StrikeButtonA.CtmEnabled = True
        Me.StrikeButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StrikeButtonA.Location = New System.Drawing.Point(36, 2)
        Me.StrikeButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.StrikeButtonA.Name = "StrikeButtonA"
        Me.StrikeButtonA.Size = New System.Drawing.Size(31, 31)
        Me.StrikeButtonA.TabIndex = 79
        Me.StrikeButtonA.TabStop = False
        Me.StrikeButtonA.Text = "Ｓ"
        Me.ToolTip1.SetToolTip(Me.StrikeButtonA, "左：ストライク")
        Me.StrikeButtonA.UseVisualStyleBackColor = True
        '
        'FoulButtonA
        '
        Me.FoulButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FoulButtonA.CtmEnabled = True
        Me.FoulButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FoulButtonA.Location = New System.Drawing.Point(70, 2)
        Me.FoulButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.FoulButtonA.Name = "FoulButtonA"
        Me.FoulButtonA.Size = New System.Drawing.Size(33, 31)
        Me.FoulButtonA.TabIndex = 80
        Me.FoulButtonA.TabStop = False
        Me.FoulButtonA.Text = "Ｆ"
        Me.ToolTip1.SetToolTip(Me.FoulButtonA, "左：ファウルボール")
        Me.FoulButtonA.UseVisualStyleBackColor = True
        '
        'WPButtonA
        '
        Me.WPButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WPButtonA.CtmEnabled = False
        Me.WPButtonA.Enabled = False
        Me.WPButtonA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WPButtonA.Location = New System.Drawing.Point(2, 36)
        Me.WPButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.WPButtonA.Name = "WPButtonA"
        Me.WPButtonA.Size = New System.Drawing.Size(31, 31)
        Me.WPButtonA.TabIndex = 81
        Me.WPButtonA.TabStop = False
        Me.WPButtonA.Text = "Ｗ"
        Me.WPButtonA.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.StrikeLabel, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.BallLabel, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.OutLabel, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label73, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.BCountLabel, 1, 3)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(549, 31)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(115, 105)
        Me.TableLayoutPanel5.TabIndex = 17
        '
        'StrikeLabel
        '
        Me.StrikeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.StrikeLabel.AutoSize = True
        Me.StrikeLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StrikeLabel.ForeColor = System.Drawing.Color.Orange
        Me.StrikeLabel.Location = New System.Drawing.Point(52, 27)
        Me.StrikeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StrikeLabel.Name = "StrikeLabel"
        Me.StrikeLabel.Size = New System.Drawing.Size(62, 25)
        Me.StrikeLabel.TabIndex = 22
        Me.StrikeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BallLabel
        '
        Me.BallLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BallLabel.AutoSize = True
        Me.BallLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BallLabel.ForeColor = System.Drawing.Color.DarkTurquoise
        Me.BallLabel.Location = New System.Drawing.Point(52, 1)
        Me.BallLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BallLabel.Name = "BallLabel"
        Me.BallLabel.Size = New System.Drawing.Size(62, 25)
        Me.BallLabel.TabIndex = 21
        Me.BallLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 25)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "B"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 25)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "S"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OutLabel
        '
        Me.OutLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OutLabel.AutoSize = True
        Me.OutLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OutLabel.ForeColor = System.Drawing.Color.Red
        Me.OutLabel.Location = New System.Drawing.Point(52, 53)
        Me.OutLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OutLabel.Name = "OutLabel"
        Me.OutLabel.Size = New System.Drawing.Size(62, 25)
        Me.OutLabel.TabIndex = 23
        Me.OutLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label73
        '
        Me.Label73.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label73.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label73.Location = New System.Drawing.Point(1, 79)
        Me.Label73.Margin = New System.Windows.Forms.Padding(0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(50, 25)
        Me.Label73.TabIndex = 25
        Me.Label73.Text = "投球数"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 25)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "O"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BCountLabel
        '
        Me.BCountLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BCountLabel.AutoSize = True
        Me.BCountLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BCountLabel.Location = New System.Drawing.Point(55, 79)
        Me.BCountLabel.Name = "BCountLabel"
        Me.BCountLabel.Size = New System.Drawing.Size(56, 25)
        Me.BCountLabel.TabIndex = 26
        Me.BCountLabel.Text = "0"
        Me.BCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 15
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.5!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TeamCombo0, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label116, 13, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Label115, 13, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label62, 14, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label61, 13, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label60, 12, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label59, 11, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label58, 10, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label57, 9, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label56, 8, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label55, 7, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label54, 6, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label53, 5, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label52, 4, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label51, 3, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label50, 2, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label49, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label48, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label47, 14, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label46, 13, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label45, 12, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label44, 11, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label43, 10, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label41, 8, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label40, 7, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label39, 6, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label38, 5, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label37, 4, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label36, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label35, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label34, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label33, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label15, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label16, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label17, 3, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label18, 4, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label19, 5, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label20, 6, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label21, 7, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label22, 8, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label23, 9, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label24, 10, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label25, 11, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label26, 12, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label27, 13, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label28, 14, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label30, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.TeamCombo1, 3, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Label42, 9, 1)
        Me.TableLayoutPanel6.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(12, 36)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 5
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(364, 106)
        Me.TableLayoutPanel6.TabIndex = 18
        '
        'TeamCombo0
        '
        Me.TeamCombo0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.SetColumnSpan(Me.TeamCombo0, 10)
        Me.TeamCombo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TeamCombo0.Enabled = False
        Me.TeamCombo0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TeamCombo0.FormattingEnabled = True
        Me.TeamCombo0.Location = New System.Drawing.Point(70, 1)
        Me.TeamCombo0.Margin = New System.Windows.Forms.Padding(0)
        Me.TeamCombo0.Name = "TeamCombo0"
        Me.TeamCombo0.Size = New System.Drawing.Size(229, 21)
        Me.TeamCombo0.TabIndex = 22
        Me.TeamCombo0.TabStop = False
        '
        'Label116
        '
        Me.Label116.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label116.AutoSize = True
        Me.Label116.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel6.SetColumnSpan(Me.Label116, 2)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
