Partial Class OrderMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderMain))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Crt1 = New JalvoRia.ExcelCreator.Creator(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.CreateButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.UpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.UpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.PrefLabel1 = New System.Windows.Forms.Label()
        Me.PrefLabel0 = New System.Windows.Forms.Label()
        Me.GameNoLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TeamNoLabel1 = New System.Windows.Forms.Label()
        Me.TeamNoLabel0 = New System.Windows.Forms.Label()
        Me.Button0 = New System.Windows.Forms.Button()
        Me.TeamNameLabel1 = New System.Windows.Forms.Label()
        Me.TeamNameLabel0 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.CellText12 = New System.Windows.Forms.TextBox()
        Me.CellLabel12 = New System.Windows.Forms.Label()
        Me.CellLabel11 = New System.Windows.Forms.Label()
        Me.CellLabel10 = New System.Windows.Forms.Label()
        Me.CellText11 = New System.Windows.Forms.TextBox()
        Me.CellText10 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckZip = New System.Windows.Forms.CheckBox()
        Me.CheckFolder = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioNew = New System.Windows.Forms.RadioButton()
        Me.RadioAdd = New System.Windows.Forms.RadioButton()
        Me.CellText9 = New System.Windows.Forms.TextBox()
        Me.CellLabel9 = New System.Windows.Forms.Label()
        Me.CellLabel8 = New System.Windows.Forms.Label()
        Me.CellLabel7 = New System.Windows.Forms.Label()
        Me.CellLabel6 = New System.Windows.Forms.Label()
        Me.CellText8 = New System.Windows.Forms.TextBox()
        Me.CellText7 = New System.Windows.Forms.TextBox()
        Me.CellText6 = New System.Windows.Forms.TextBox()
        Me.CellLabel5 = New System.Windows.Forms.Label()
        Me.CellText5 = New System.Windows.Forms.TextBox()
        Me.CellText1 = New System.Windows.Forms.TextBox()
        Me.CellLabel1 = New System.Windows.Forms.Label()
        Me.CellText2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CellText0 = New System.Windows.Forms.TextBox()
        Me.CellLabel3 = New System.Windows.Forms.Label()
        Me.CellLabel2 = New System.Windows.Forms.Label()
        Me.CellText3 = New System.Windows.Forms.TextBox()
        Me.CellText4 = New System.Windows.Forms.TextBox()
        Me.CellLabel4 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.UpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.UpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.UpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "大会名"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(39, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(614, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(439, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 31)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "データベース"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label11.Location = New System.Drawing.Point(302, 409)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 15)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Label11"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(35, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 21)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "打順表・スコアカード印刷"
        '
        'Crt1
        '
        Me.Crt1.ChangeRefSheetAddressMode = False
        Me.Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.xlsx
        Me.Crt1.TemporaryPath = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(39, 145)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(618, 261)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBox2)
        Me.TabPage1.Controls.Add(Me.RadioButton4)
        Me.TabPage1.Controls.Add(Me.RadioButton3)
        Me.TabPage1.Controls.Add(Me.ListBox2)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.CreateButton)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.UpDown2)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(610, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "データ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(426, 21)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(68, 23)
        Me.CheckBox2.TabIndex = 37
        Me.CheckBox2.Text = "個別"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(343, 52)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(97, 23)
        Me.RadioButton4.TabIndex = 35
        Me.RadioButton4.Text = "チーム名"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(222, 52)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(107, 23)
        Me.RadioButton3.TabIndex = 34
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "試合番号"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(343, 81)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(246, 116)
        Me.ListBox2.TabIndex = 15
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(222, 81)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(94, 116)
        Me.ListBox1.TabIndex = 14
        '
        'Button13
        '
        Me.Button13.Enabled = False
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(18, 144)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(172, 31)
        Me.Button13.TabIndex = 33
        Me.Button13.Text = "試合データ作成"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.Enabled = False
        Me.CreateButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CreateButton.Location = New System.Drawing.Point(221, 15)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(171, 31)
        Me.CreateButton.TabIndex = 36
        Me.CreateButton.Text = "打順データ作成"
        Me.CreateButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 19)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "ベンチ入り選手数"
        '
        'UpDown2
        '
        Me.UpDown2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpDown2.Location = New System.Drawing.Point(118, 102)
        Me.UpDown2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.UpDown2.Maximum = New Decimal(New Integer() {29, 0, 0, 0})
        Me.UpDown2.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UpDown2.Name = "UpDown2"
        Me.UpDown2.Size = New System.Drawing.Size(50, 26)
        Me.UpDown2.TabIndex = 30
        Me.UpDown2.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(18, 15)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(172, 31)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "名簿ファイル"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.UpDown1)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(610, 231)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "印刷１"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Enabled = False
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(425, 77)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(160, 31)
        Me.Button11.TabIndex = 40
        Me.Button11.Text = "スコアカード印刷"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'UpDown1
        '
        Me.UpDown1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpDown1.Location = New System.Drawing.Point(346, 80)
        Me.UpDown1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.UpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown1.Name = "UpDown1"
        Me.UpDown1.Size = New System.Drawing.Size(50, 26)
        Me.UpDown1.TabIndex = 34
        Me.UpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(212, 77)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(128, 31)
        Me.Button6.TabIndex = 33
        Me.Button6.Text = "打順表印刷"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(519, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 18)
        Me.Label5.TabIndex = 32
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(540, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 21)
        Me.Label6.TabIndex = 31
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(445, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 19)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "試合番号"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 18)
        Me.Label8.TabIndex = 29
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(346, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(79, 31)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "参照"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(75, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(438, 18)
        Me.Label9.TabIndex = 27
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button12)
        Me.TabPage3.Controls.Add(Me.UpDown3)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.PrefLabel1)
        Me.TabPage3.Controls.Add(Me.PrefLabel0)
        Me.TabPage3.Controls.Add(Me.GameNoLabel)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.RadioButton2)
        Me.TabPage3.Controls.Add(Me.RadioButton1)
        Me.TabPage3.Controls.Add(Me.TeamNoLabel1)
        Me.TabPage3.Controls.Add(Me.TeamNoLabel0)
        Me.TabPage3.Controls.Add(Me.Button0)
        Me.TabPage3.Controls.Add(Me.TeamNameLabel1)
        Me.TabPage3.Controls.Add(Me.TeamNameLabel0)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(610, 231)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "印刷２"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(425, 77)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(160, 31)
        Me.Button12.TabIndex = 43
        Me.Button12.Text = "Windmillに保存"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'UpDown3
        '
        Me.UpDown3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpDown3.Location = New System.Drawing.Point(360, 146)
        Me.UpDown3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.UpDown3.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.UpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown3.Name = "UpDown3"
        Me.UpDown3.Size = New System.Drawing.Size(50, 26)
        Me.UpDown3.TabIndex = 42
        Me.UpDown3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(192, 143)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(165, 31)
        Me.Button10.TabIndex = 41
        Me.Button10.Text = "スタートリスト印刷"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Enabled = False
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(23, 143)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(150, 31)
        Me.Button8.TabIndex = 40
        Me.Button8.Text = "打順データ作成"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(425, 143)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(156, 31)
        Me.Button7.TabIndex = 39
        Me.Button7.Text = "スコアカード印刷"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'PrefLabel1
        '
        Me.PrefLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrefLabel1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrefLabel1.Location = New System.Drawing.Point(519, 113)
        Me.PrefLabel1.Name = "PrefLabel1"
        Me.PrefLabel1.Size = New System.Drawing.Size(66, 18)
        Me.PrefLabel1.TabIndex = 38
        Me.PrefLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrefLabel0
        '
        Me.PrefLabel0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrefLabel0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrefLabel0.Location = New System.Drawing.Point(519, 52)
        Me.PrefLabel0.Name = "PrefLabel0"
        Me.PrefLabel0.Size = New System.Drawing.Size(66, 18)
        Me.PrefLabel0.TabIndex = 37
        Me.PrefLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GameNoLabel
        '
        Me.GameNoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GameNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GameNoLabel.Location = New System.Drawing.Point(540, 17)
        Me.GameNoLabel.Name = "GameNoLabel"
        Me.GameNoLabel.Size = New System.Drawing.Size(45, 21)
        Me.GameNoLabel.TabIndex = 36
        Me.GameNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(445, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 19)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "試合番号"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(23, 87)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(67, 23)
        Me.RadioButton2.TabIndex = 34
        Me.RadioButton2.Text = "先攻"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(23, 26)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(67, 23)
        Me.RadioButton1.TabIndex = 33
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "先攻"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TeamNoLabel1
        '
        Me.TeamNoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TeamNoLabel1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TeamNoLabel1.Location = New System.Drawing.Point(23, 113)
        Me.TeamNoLabel1.Name = "TeamNoLabel1"
        Me.TeamNoLabel1.Size = New System.Drawing.Size(45, 18)
        Me.TeamNoLabel1.TabIndex = 32
        Me.TeamNoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TeamNoLabel0
        '
        Me.TeamNoLabel0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TeamNoLabel0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TeamNoLabel0.Location = New System.Drawing.Point(23, 52)
        Me.TeamNoLabel0.Name = "TeamNoLabel0"
        Me.TeamNoLabel0.Size = New System.Drawing.Size(45, 18)
        Me.TeamNoLabel0.TabIndex = 31
        Me.TeamNoLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button0
        '
        Me.Button0.Enabled = False
        Me.Button0.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button0.Location = New System.Drawing.Point(346, 14)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(79, 31)
        Me.Button0.TabIndex = 30
        Me.Button0.Text = "参照"
        Me.Button0.UseVisualStyleBackColor = True
        '
        'TeamNameLabel1
        '
        Me.TeamNameLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TeamNameLabel1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TeamNameLabel1.Location = New System.Drawing.Point(75, 113)
        Me.TeamNameLabel1.Name = "TeamNameLabel1"
        Me.TeamNameLabel1.Size = New System.Drawing.Size(438, 18)
        Me.TeamNameLabel1.TabIndex = 29
        Me.TeamNameLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TeamNameLabel0
        '
        Me.TeamNameLabel0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TeamNameLabel0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TeamNameLabel0.Location = New System.Drawing.Point(75, 52)
        Me.TeamNameLabel0.Name = "TeamNameLabel0"
        Me.TeamNameLabel0.Size = New System.Drawing.Size(438, 18)
        Me.TeamNameLabel0.TabIndex = 28
        Me.TeamNameLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Button14)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(610, 231)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Windmill転送"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(25, 56)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(556, 18)
        Me.Label17.TabIndex = 51
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 19)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "ファイル名"
        '
        'Button14
        '
        Me.Button14.Enabled = False
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(380, 155)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(79, 31)
        Me.Button14.TabIndex = 49
        Me.Button14.Text = "実行"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(23, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 18)
        Me.Label15.TabIndex = 48
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(21, 146)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 19)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "試合番号"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(25, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(556, 18)
        Me.Label13.TabIndex = 46
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 19)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "大会名"
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(380, 18)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(79, 31)
        Me.Button9.TabIndex = 44
        Me.Button9.Text = "参照"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.PictureBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(610, 231)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "QRcode"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(15, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 19)
        Me.Label18.TabIndex = 1
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(210, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 31)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.OK_Button)
        Me.TabPage6.Controls.Add(Me.CellText12)
        Me.TabPage6.Controls.Add(Me.CellLabel12)
        Me.TabPage6.Controls.Add(Me.CellLabel11)
        Me.TabPage6.Controls.Add(Me.CellLabel10)
        Me.TabPage6.Controls.Add(Me.CellText11)
        Me.TabPage6.Controls.Add(Me.CellText10)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage6.Controls.Add(Me.CellText9)
        Me.TabPage6.Controls.Add(Me.CellLabel9)
        Me.TabPage6.Controls.Add(Me.CellLabel8)
        Me.TabPage6.Controls.Add(Me.CellLabel7)
        Me.TabPage6.Controls.Add(Me.CellLabel6)
        Me.TabPage6.Controls.Add(Me.CellText8)
        Me.TabPage6.Controls.Add(Me.CellText7)
        Me.TabPage6.Controls.Add(Me.CellText6)
        Me.TabPage6.Controls.Add(Me.CellLabel5)
        Me.TabPage6.Controls.Add(Me.CellText5)
        Me.TabPage6.Controls.Add(Me.CellText1)
        Me.TabPage6.Controls.Add(Me.CellLabel1)
        Me.TabPage6.Controls.Add(Me.CellText2)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.CellText0)
        Me.TabPage6.Controls.Add(Me.CellLabel3)
        Me.TabPage6.Controls.Add(Me.CellLabel2)
        Me.TabPage6.Controls.Add(Me.CellText3)
        Me.TabPage6.Controls.Add(Me.CellText4)
        Me.TabPage6.Controls.Add(Me.CellLabel4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(610, 231)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "名簿"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OK_Button.Location = New System.Drawing.Point(467, 184)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 31)
        Me.OK_Button.TabIndex = 37
        Me.OK_Button.Text = "作成"
        '
        'CellText12
        '
        Me.CellText12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText12.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText12.Location = New System.Drawing.Point(389, 149)
        Me.CellText12.Name = "CellText12"
        Me.CellText12.Size = New System.Drawing.Size(60, 23)
        Me.CellText12.TabIndex = 36
        '
        'CellLabel12
        '
        Me.CellLabel12.AutoSize = True
        Me.CellLabel12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel12.Location = New System.Drawing.Point(306, 152)
        Me.CellLabel12.Name = "CellLabel12"
        Me.CellLabel12.Size = New System.Drawing.Size(77, 16)
        Me.CellLabel12.TabIndex = 52
        Me.CellLabel12.Text = "スコアラー"
        Me.CellLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel11
        '
        Me.CellLabel11.AutoSize = True
        Me.CellLabel11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel11.Location = New System.Drawing.Point(188, 152)
        Me.CellLabel11.Name = "CellLabel11"
        Me.CellLabel11.Size = New System.Drawing.Size(40, 16)
        Me.CellLabel11.TabIndex = 51
        Me.CellLabel11.Text = "通訳"
        Me.CellLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel10
        '
        Me.CellLabel10.AutoSize = True
        Me.CellLabel10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel10.Location = New System.Drawing.Point(70, 152)
        Me.CellLabel10.Name = "CellLabel10"
        Me.CellLabel10.Size = New System.Drawing.Size(40, 16)
        Me.CellLabel10.TabIndex = 50
        Me.CellLabel10.Text = "通訳"
        Me.CellLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText11
        '
        Me.CellText11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText11.Location = New System.Drawing.Point(234, 149)
        Me.CellText11.Name = "CellText11"
        Me.CellText11.Size = New System.Drawing.Size(60, 23)
        Me.CellText11.TabIndex = 35
        '
        'CellText10
        '
        Me.CellText10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText10.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText10.Location = New System.Drawing.Point(116, 149)
        Me.CellText10.Name = "CellText10"
        Me.CellText10.Size = New System.Drawing.Size(60, 23)
        Me.CellText10.TabIndex = 34
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CheckZip, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckFolder, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(303, 15)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(237, 27)
        Me.TableLayoutPanel3.TabIndex = 46
        '
        'CheckZip
        '
        Me.CheckZip.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckZip.AutoSize = True
        Me.CheckZip.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckZip.Location = New System.Drawing.Point(3, 3)
        Me.CheckZip.Name = "CheckZip"
        Me.CheckZip.Size = New System.Drawing.Size(107, 21)
        Me.CheckZip.TabIndex = 12
        Me.CheckZip.TabStop = False
        Me.CheckZip.Text = "Ｚｉｐファイル"
        Me.CheckZip.UseVisualStyleBackColor = True
        '
        'CheckFolder
        '
        Me.CheckFolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckFolder.AutoSize = True
        Me.CheckFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckFolder.Location = New System.Drawing.Point(116, 3)
        Me.CheckFolder.Name = "CheckFolder"
        Me.CheckFolder.Size = New System.Drawing.Size(118, 21)
        Me.CheckFolder.TabIndex = 13
        Me.CheckFolder.TabStop = False
        Me.CheckFolder.Text = "フォルダ指定"
        Me.CheckFolder.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RadioNew, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioAdd, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(73, 184)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(341, 29)
        Me.TableLayoutPanel2.TabIndex = 45
        '
        'RadioNew
        '
        Me.RadioNew.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioNew.AutoSize = True
        Me.RadioNew.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioNew.Location = New System.Drawing.Point(3, 3)
        Me.RadioNew.Name = "RadioNew"
        Me.RadioNew.Size = New System.Drawing.Size(164, 23)
        Me.RadioNew.TabIndex = 12
        Me.RadioNew.Text = "新規作成"
        Me.RadioNew.UseVisualStyleBackColor = True
        '
        'RadioAdd
        '
        Me.RadioAdd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioAdd.AutoSize = True
        Me.RadioAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioAdd.Location = New System.Drawing.Point(173, 3)
        Me.RadioAdd.Name = "RadioAdd"
        Me.RadioAdd.Size = New System.Drawing.Size(165, 23)
        Me.RadioAdd.TabIndex = 13
        Me.RadioAdd.Text = "追加して保存"
        Me.RadioAdd.UseVisualStyleBackColor = True
        '
        'CellText9
        '
        Me.CellText9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText9.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText9.Location = New System.Drawing.Point(455, 115)
        Me.CellText9.Name = "CellText9"
        Me.CellText9.Size = New System.Drawing.Size(60, 23)
        Me.CellText9.TabIndex = 33
        '
        'CellLabel9
        '
        Me.CellLabel9.AutoSize = True
        Me.CellLabel9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel9.Location = New System.Drawing.Point(390, 118)
        Me.CellLabel9.Name = "CellLabel9"
        Me.CellLabel9.Size = New System.Drawing.Size(59, 16)
        Me.CellLabel9.TabIndex = 44
        Me.CellLabel9.Text = "ドクター"
        Me.CellLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel8
        '
        Me.CellLabel8.AutoSize = True
        Me.CellLabel8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel8.Location = New System.Drawing.Point(225, 118)
        Me.CellLabel8.Name = "CellLabel8"
        Me.CellLabel8.Size = New System.Drawing.Size(77, 16)
        Me.CellLabel8.TabIndex = 42
        Me.CellLabel8.Text = "トレーナー"
        Me.CellLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel7
        '
        Me.CellLabel7.AutoSize = True
        Me.CellLabel7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel7.Location = New System.Drawing.Point(70, 118)
        Me.CellLabel7.Name = "CellLabel7"
        Me.CellLabel7.Size = New System.Drawing.Size(77, 16)
        Me.CellLabel7.TabIndex = 41
        Me.CellLabel7.Text = "トレーナー"
        Me.CellLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel6
        '
        Me.CellLabel6.AutoSize = True
        Me.CellLabel6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel6.Location = New System.Drawing.Point(412, 84)
        Me.CellLabel6.Name = "CellLabel6"
        Me.CellLabel6.Size = New System.Drawing.Size(56, 16)
        Me.CellLabel6.TabIndex = 40
        Me.CellLabel6.Text = "代表者"
        Me.CellLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText8
        '
        Me.CellText8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText8.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText8.Location = New System.Drawing.Point(308, 115)
        Me.CellText8.Name = "CellText8"
        Me.CellText8.Size = New System.Drawing.Size(60, 23)
        Me.CellText8.TabIndex = 32
        '
        'CellText7
        '
        Me.CellText7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText7.Location = New System.Drawing.Point(153, 115)
        Me.CellText7.Name = "CellText7"
        Me.CellText7.Size = New System.Drawing.Size(60, 23)
        Me.CellText7.TabIndex = 31
        '
        'CellText6
        '
        Me.CellText6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText6.Location = New System.Drawing.Point(474, 81)
        Me.CellText6.Name = "CellText6"
        Me.CellText6.Size = New System.Drawing.Size(60, 23)
        Me.CellText6.TabIndex = 30
        '
        'CellLabel5
        '
        Me.CellLabel5.AutoSize = True
        Me.CellLabel5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel5.Location = New System.Drawing.Point(241, 84)
        Me.CellLabel5.Name = "CellLabel5"
        Me.CellLabel5.Size = New System.Drawing.Size(83, 16)
        Me.CellLabel5.TabIndex = 39
        Me.CellLabel5.Text = "コーチ名32"
        Me.CellLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText5
        '
        Me.CellText5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText5.Location = New System.Drawing.Point(340, 81)
        Me.CellText5.Name = "CellText5"
        Me.CellText5.Size = New System.Drawing.Size(60, 23)
        Me.CellText5.TabIndex = 29
        '
        'CellText1
        '
        Me.CellText1.BackColor = System.Drawing.SystemColors.Window
        Me.CellText1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText1.Location = New System.Drawing.Point(162, 47)
        Me.CellText1.Name = "CellText1"
        Me.CellText1.Size = New System.Drawing.Size(60, 23)
        Me.CellText1.TabIndex = 25
        '
        'CellLabel1
        '
        Me.CellLabel1.AutoSize = True
        Me.CellLabel1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel1.Location = New System.Drawing.Point(70, 50)
        Me.CellLabel1.Name = "CellLabel1"
        Me.CellLabel1.Size = New System.Drawing.Size(86, 16)
        Me.CellLabel1.TabIndex = 38
        Me.CellLabel1.Text = "チーム番号"
        Me.CellLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText2
        '
        Me.CellText2.BackColor = System.Drawing.Color.Lime
        Me.CellText2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText2.Location = New System.Drawing.Point(310, 47)
        Me.CellText2.Name = "CellText2"
        Me.CellText2.Size = New System.Drawing.Size(60, 23)
        Me.CellText2.TabIndex = 26
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(70, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 16)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "シート名"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText0
        '
        Me.CellText0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText0.Location = New System.Drawing.Point(139, 17)
        Me.CellText0.Name = "CellText0"
        Me.CellText0.Size = New System.Drawing.Size(133, 23)
        Me.CellText0.TabIndex = 24
        '
        'CellLabel3
        '
        Me.CellLabel3.AutoSize = True
        Me.CellLabel3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel3.Location = New System.Drawing.Point(382, 50)
        Me.CellLabel3.Name = "CellLabel3"
        Me.CellLabel3.Size = New System.Drawing.Size(56, 16)
        Me.CellLabel3.TabIndex = 27
        Me.CellLabel3.Text = "監督名"
        Me.CellLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellLabel2
        '
        Me.CellLabel2.AutoSize = True
        Me.CellLabel2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel2.Location = New System.Drawing.Point(234, 50)
        Me.CellLabel2.Name = "CellLabel2"
        Me.CellLabel2.Size = New System.Drawing.Size(70, 16)
        Me.CellLabel2.TabIndex = 30
        Me.CellLabel2.Text = "チーム名"
        Me.CellLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CellText3
        '
        Me.CellText3.BackColor = System.Drawing.Color.Lime
        Me.CellText3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText3.Location = New System.Drawing.Point(444, 47)
        Me.CellText3.Name = "CellText3"
        Me.CellText3.Size = New System.Drawing.Size(60, 23)
        Me.CellText3.TabIndex = 27
        '
        'CellText4
        '
        Me.CellText4.BackColor = System.Drawing.SystemColors.Window
        Me.CellText4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellText4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CellText4.Location = New System.Drawing.Point(169, 81)
        Me.CellText4.Name = "CellText4"
        Me.CellText4.Size = New System.Drawing.Size(60, 23)
        Me.CellText4.TabIndex = 28
        '
        'CellLabel4
        '
        Me.CellLabel4.AutoSize = True
        Me.CellLabel4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CellLabel4.Location = New System.Drawing.Point(70, 84)
        Me.CellLabel4.Name = "CellLabel4"
        Me.CellLabel4.Size = New System.Drawing.Size(83, 16)
        Me.CellLabel4.TabIndex = 31
        Me.CellLabel4.Text = "コーチ名31"
        Me.CellLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(590, 27)
        Me.Button5.Margin = New System.Windows.Forms.Padding(3, 15, 3, 15)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(63, 31)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = "終了"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(164, 48)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(128, 31)
        Me.Button3.TabIndex = 43
        Me.Button3.Text = "データ保存"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(39, 116)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(132, 23)
        Me.CheckBox1.TabIndex = 44
        Me.CheckBox1.Text = "JD.LEAGUE"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'OrderMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 431)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "OrderMain"
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.UpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.UpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.UpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
