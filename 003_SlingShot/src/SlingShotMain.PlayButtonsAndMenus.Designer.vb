Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.Label105.Size = New System.Drawing.Size(27, 22)
        Me.Label105.TabIndex = 22
        Me.Label105.Text = "2"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label106
        '
        Me.Label106.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label106.Location = New System.Drawing.Point(1, 103)
        Me.Label106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(27, 22)
        Me.Label106.TabIndex = 23
        Me.Label106.Text = "3"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label107
        '
        Me.Label107.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label107.Location = New System.Drawing.Point(1, 126)
        Me.Label107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(27, 22)
        Me.Label107.TabIndex = 24
        Me.Label107.Text = "4"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label108
        '
        Me.Label108.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label108.Location = New System.Drawing.Point(1, 149)
        Me.Label108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(27, 22)
        Me.Label108.TabIndex = 25
        Me.Label108.Text = "5"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label109
        '
        Me.Label109.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label109.Location = New System.Drawing.Point(1, 172)
        Me.Label109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(27, 22)
        Me.Label109.TabIndex = 26
        Me.Label109.Text = "6"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label110
        '
        Me.Label110.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label110.Location = New System.Drawing.Point(1, 195)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(27, 22)
        Me.Label110.TabIndex = 27
        Me.Label110.Text = "7"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label111
        '
        Me.Label111.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label111.Location = New System.Drawing.Point(1, 218)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(27, 22)
        Me.Label111.TabIndex = 28
        Me.Label111.Text = "8"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label112
        '
        Me.Label112.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label112.Location = New System.Drawing.Point(1, 241)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(27, 22)
        Me.Label112.TabIndex = 29
        Me.Label112.Text = "9"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label113
        '
        Me.Label113.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label113.Location = New System.Drawing.Point(1, 264)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(27, 23)
        Me.Label113.TabIndex = 30
        Me.Label113.Text = "FP"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label114
        '
        Me.Label114.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label114.AutoSize = True
        Me.TableLayoutPanel9.SetColumnSpan(Me.Label114, 2)
        Me.Label114.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label114.Location = New System.Drawing.Point(75, 1)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(154, 27)
        Me.Label114.TabIndex = 22
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pComboBox10
        '
        Me.pComboBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox10.FormattingEnabled = True
        Me.pComboBox10.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox10.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox10.Location = New System.Drawing.Point(29, 57)
        Me.pComboBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox10.MaxLength = 3
        Me.pComboBox10.Name = "pComboBox10"
        Me.pComboBox10.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox10.TabIndex = 31
        '
        'pComboBox11
        '
        Me.pComboBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox11.FormattingEnabled = True
        Me.pComboBox11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox11.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox11.Location = New System.Drawing.Point(29, 80)
        Me.pComboBox11.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox11.MaxLength = 3
        Me.pComboBox11.Name = "pComboBox11"
        Me.pComboBox11.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox11.TabIndex = 34
        '
        'pComboBox12
        '
        Me.pComboBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox12.FormattingEnabled = True
        Me.pComboBox12.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox12.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox12.Location = New System.Drawing.Point(29, 103)
        Me.pComboBox12.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox12.MaxLength = 3
        Me.pComboBox12.Name = "pComboBox12"
        Me.pComboBox12.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox12.TabIndex = 37
        '
        'pComboBox13
        '
        Me.pComboBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox13.FormattingEnabled = True
        Me.pComboBox13.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox13.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox13.Location = New System.Drawing.Point(29, 126)
        Me.pComboBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox13.MaxLength = 3
        Me.pComboBox13.Name = "pComboBox13"
        Me.pComboBox13.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox13.TabIndex = 40
        '
        'pComboBox14
        '
        Me.pComboBox14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox14.FormattingEnabled = True
        Me.pComboBox14.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox14.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox14.Location = New System.Drawing.Point(29, 149)
        Me.pComboBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox14.MaxLength = 3
        Me.pComboBox14.Name = "pComboBox14"
        Me.pComboBox14.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox14.TabIndex = 43
        '
        'pComboBox15
        '
        Me.pComboBox15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox15.FormattingEnabled = True
        Me.pComboBox15.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox15.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox15.Location = New System.Drawing.Point(29, 172)
        Me.pComboBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox15.MaxLength = 3
        Me.pComboBox15.Name = "pComboBox15"
        Me.pComboBox15.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox15.TabIndex = 46
        '
        'pComboBox16
        '
        Me.pComboBox16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pComboBox16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox16.FormattingEnabled = True
        Me.pComboBox16.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox16.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox16.Location = New System.Drawing.Point(29, 195)
        Me.pComboBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox16.MaxLength = 3
        Me.pComboBox16.Name = "pComboBox16"
        Me.pComboBox16.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox16.TabIndex = 49
        '
        'CheckBox0
        '
        Me.CheckBox0.AutoSize = True
        Me.CheckBox0.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox0.ForeColor = System.Drawing.Color.Red
        Me.CheckBox0.Location = New System.Drawing.Point(396, 85)
        Me.CheckBox0.Name = "CheckBox0"
        Me.CheckBox0.Size = New System.Drawing.Size(42, 19)
        Me.CheckBox0.TabIndex = 23
        Me.CheckBox0.TabStop = False
        Me.CheckBox0.Text = "左"
        Me.CheckBox0.UseVisualStyleBackColor = False
        Me.CheckBox0.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(398, 111)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(42, 19)
        Me.CheckBox1.TabIndex = 24
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "左"
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.HomeRunA, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.Hit3BA, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.Hit2BA, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Out0A, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Hit1BA, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Go0A, 1, 0)
        Me.TableLayoutPanel10.Enabled = False
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(244, 415)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 3
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(138, 120)
        Me.TableLayoutPanel10.TabIndex = 29
        Me.TableLayoutPanel10.Visible = False
        '
        'HomeRunA
        '
        Me.HomeRunA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.HomeRunA.CtmEnabled = True
        Me.HomeRunA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HomeRunA.Location = New System.Drawing.Point(70, 80)
        Me.HomeRunA.Margin = New System.Windows.Forms.Padding(1)
        Me.HomeRunA.Name = "HomeRunA"
        Me.HomeRunA.Size = New System.Drawing.Size(66, 38)
        Me.HomeRunA.TabIndex = 82
        Me.HomeRunA.TabStop = False
        Me.HomeRunA.Text = "本塁打"
        Me.HomeRunA.UseVisualStyleBackColor = True
        '
        'Hit3BA
        '
        Me.Hit3BA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Hit3BA.CtmEnabled = True
        Me.Hit3BA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hit3BA.Location = New System.Drawing.Point(2, 80)
        Me.Hit3BA.Margin = New System.Windows.Forms.Padding(1)
        Me.Hit3BA.Name = "Hit3BA"
        Me.Hit3BA.Size = New System.Drawing.Size(65, 38)
        Me.Hit3BA.TabIndex = 81
        Me.Hit3BA.TabStop = False
        Me.Hit3BA.Text = "三塁打"
        Me.Hit3BA.UseVisualStyleBackColor = True
        '
        'Hit2BA
        '
        Me.Hit2BA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Hit2BA.CtmEnabled = True
        Me.Hit2BA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hit2BA.Location = New System.Drawing.Point(70, 41)
        Me.Hit2BA.Margin = New System.Windows.Forms.Padding(1)
        Me.Hit2BA.Name = "Hit2BA"
        Me.Hit2BA.Size = New System.Drawing.Size(66, 36)
        Me.Hit2BA.TabIndex = 80
        Me.Hit2BA.TabStop = False
        Me.Hit2BA.Text = "二塁打"
        Me.Hit2BA.UseVisualStyleBackColor = True
        '
        'Out0A
        '
        Me.Out0A.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Out0A.CtmEnabled = True
        Me.Out0A.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Out0A.Location = New System.Drawing.Point(2, 2)
        Me.Out0A.Margin = New System.Windows.Forms.Padding(1)
        Me.Out0A.Name = "Out0A"
        Me.Out0A.Size = New System.Drawing.Size(65, 36)
        Me.Out0A.TabIndex = 77
        Me.Out0A.TabStop = False
        Me.Out0A.Text = "アウト"
        Me.Out0A.UseVisualStyleBackColor = True
        '
        'Hit1BA
        '
        Me.Hit1BA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Hit1BA.CtmEnabled = True
        Me.Hit1BA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hit1BA.Location = New System.Drawing.Point(2, 41)
        Me.Hit1BA.Margin = New System.Windows.Forms.Padding(1)
        Me.Hit1BA.Name = "Hit1BA"
        Me.Hit1BA.Size = New System.Drawing.Size(65, 36)
        Me.Hit1BA.TabIndex = 79
        Me.Hit1BA.TabStop = False
        Me.Hit1BA.Text = "安打"
        Me.Hit1BA.UseVisualStyleBackColor = True
        '
        'Go0A
        '
        Me.Go0A.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Go0A.CtmEnabled = True
        Me.Go0A.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Go0A.Location = New System.Drawing.Point(70, 2)
        Me.Go0A.Margin = New System.Windows.Forms.Padding(1)
        Me.Go0A.Name = "Go0A"
        Me.Go0A.Size = New System.Drawing.Size(66, 36)
        Me.Go0A.TabIndex = 78
        Me.Go0A.TabStop = False
        Me.Go0A.Text = "野選/失"
        Me.Go0A.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.InterFA, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.KillA, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.HbPitchA, 1, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.BoBallsA, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.SFlyA, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.BuntA, 0, 0)
        Me.TableLayoutPanel11.Enabled = False
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(391, 213)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 3
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(138, 120)
        Me.TableLayoutPanel11.TabIndex = 36
        Me.TableLayoutPanel11.Visible = False
        '
        'InterFA
        '
        Me.InterFA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.InterFA.CtmEnabled = True
        Me.InterFA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InterFA.Location = New System.Drawing.Point(70, 80)
        Me.InterFA.Margin = New System.Windows.Forms.Padding(1)
        Me.InterFA.Name = "InterFA"
        Me.InterFA.Size = New System.Drawing.Size(66, 38)
        Me.InterFA.TabIndex = 80
        Me.InterFA.TabStop = False
        Me.InterFA.Text = "妨害"
        Me.ToolTip1.SetToolTip(Me.InterFA, "左：打撃妨害" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "中：守備妨害／不正打球" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：走塁妨害")
        Me.InterFA.UseVisualStyleBackColor = True
        '
        'KillA
        '
        Me.KillA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.KillA.CtmEnabled = False
        Me.KillA.Enabled = False
        Me.KillA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KillA.Location = New System.Drawing.Point(2, 80)
        Me.KillA.Margin = New System.Windows.Forms.Padding(1)
        Me.KillA.Name = "KillA"
        Me.KillA.Size = New System.Drawing.Size(65, 38)
        Me.KillA.TabIndex = 79
        Me.KillA.TabStop = False
        Me.KillA.Text = "三振"
        Me.ToolTip1.SetToolTip(Me.KillA, "左：空振り" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "中：バント失敗" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右：見送り")
        Me.KillA.UseVisualStyleBackColor = True
        '
        'HbPitchA
        '
        Me.HbPitchA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.HbPitchA.CtmEnabled = True
        Me.HbPitchA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HbPitchA.Location = New System.Drawing.Point(70, 41)
        Me.HbPitchA.Margin = New System.Windows.Forms.Padding(1)
        Me.HbPitchA.Name = "HbPitchA"
        Me.HbPitchA.Size = New System.Drawing.Size(66, 36)
        Me.HbPitchA.TabIndex = 78
        Me.HbPitchA.TabStop = False
        Me.HbPitchA.Text = "死球"
        Me.HbPitchA.UseVisualStyleBackColor = True
        '
        'BoBallsA
        '
        Me.BoBallsA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BoBallsA.CtmEnabled = True
        Me.BoBallsA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BoBallsA.Location = New System.Drawing.Point(2, 41)
        Me.BoBallsA.Margin = New System.Windows.Forms.Padding(1)
        Me.BoBallsA.Name = "BoBallsA"
        Me.BoBallsA.Size = New System.Drawing.Size(65, 36)
        Me.BoBallsA.TabIndex = 77
        Me.BoBallsA.TabStop = False
        Me.BoBallsA.Text = "四球"
        Me.ToolTip1.SetToolTip(Me.BoBallsA, "右：故意四球")
        Me.BoBallsA.UseVisualStyleBackColor = True
        '
        'SFlyA
        '
        Me.SFlyA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SFlyA.CtmEnabled = True
        Me.SFlyA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SFlyA.Location = New System.Drawing.Point(70, 2)
        Me.SFlyA.Margin = New System.Windows.Forms.Padding(1)
        Me.SFlyA.Name = "SFlyA"
        Me.SFlyA.Size = New System.Drawing.Size(66, 36)
        Me.SFlyA.TabIndex = 77
        Me.SFlyA.TabStop = False
        Me.SFlyA.Text = "犠飛球"
        Me.SFlyA.UseVisualStyleBackColor = True
        '
        'BuntA
        '
        Me.BuntA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BuntA.CtmEnabled = True
        Me.BuntA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BuntA.Location = New System.Drawing.Point(2, 2)
        Me.BuntA.Margin = New System.Windows.Forms.Padding(1)
        Me.BuntA.Name = "BuntA"
        Me.BuntA.Size = New System.Drawing.Size(65, 36)
        Me.BuntA.TabIndex = 76
        Me.BuntA.TabStop = False
        Me.BuntA.Text = "犠バント"
        Me.BuntA.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.BNextA, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.INextA, 1, 0)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(12, 145)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(172, 38)
        Me.TableLayoutPanel12.TabIndex = 37
        '
        'BNextA
        '
        Me.BNextA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BNextA.CtmEnabled = False
        Me.BNextA.Enabled = False
        Me.BNextA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BNextA.Location = New System.Drawing.Point(1, 1)
        Me.BNextA.Margin = New System.Windows.Forms.Padding(1)
        Me.BNextA.Name = "BNextA"
        Me.BNextA.Size = New System.Drawing.Size(75, 36)
        Me.BNextA.TabIndex = 76
        Me.BNextA.TabStop = False
        Me.BNextA.Text = "次の打者"
        Me.BNextA.UseVisualStyleBackColor = True
        '
        'INextA
        '
        Me.INextA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.INextA.CtmEnabled = False
        Me.INextA.Enabled = False
        Me.INextA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INextA.Location = New System.Drawing.Point(78, 1)
        Me.INextA.Margin = New System.Windows.Forms.Padding(1)
        Me.INextA.Name = "INextA"
        Me.INextA.Size = New System.Drawing.Size(93, 36)
        Me.INextA.TabIndex = 75
        Me.INextA.TabStop = False
        Me.INextA.Text = "次のイニング"
        Me.INextA.UseVisualStyleBackColor = True
        '
        'MenuBar
        '
        Me.MenuBar.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuBar.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile, Me.MnuGameInfo, Me.MnuRecord, Me.MenuBatterRunner, Me.MenuReports, Me.ClickModeCombo, Me.MenuKeyBoard, Me.MenuHelp})
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(934, 27)
        Me.MenuBar.TabIndex = 38
        Me.MenuBar.Text = "MenuStrip1"
        '
        'MnuFile
        '
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuWindmillOpen, Me.ToolStripSeparator1, Me.MenuExit})
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Size = New System.Drawing.Size(79, 23)
        Me.MnuFile.Text = "ファイル(&F)"
        Me.MnuFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MnuWindmillOpen
        '
        Me.MnuWindmillOpen.Name = "MnuWindmillOpen"
        Me.MnuWindmillOpen.Size = New System.Drawing.Size(196, 22)
        Me.MnuWindmillOpen.Text = "Windmill読込み(&O)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(193, 6)
        '
        'MenuExit
        '
        Me.MenuExit.Name = "MenuExit"
        Me.MenuExit.Size = New System.Drawing.Size(196, 22)
        Me.MenuExit.Text = "終了(&X)"
        '
        'MnuGameInfo
        '
        Me.MnuGameInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuGameInPut, Me.ToolStripSeparator12, Me.MnuJDL})
        Me.MnuGameInfo.Name = "MnuGameInfo"
        Me.MnuGameInfo.Size = New System.Drawing.Size(100, 23)
        Me.MnuGameInfo.Text = "試合情報(&M)"
        '
        'MnuGameInPut
        '
        Me.MnuGameInPut.Name = "MnuGameInPut"
        Me.MnuGameInPut.Size = New System.Drawing.Size(187, 22)
        Me.MnuGameInPut.Text = "試合情報入力(&I)..."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(184, 6)
        '
        'MnuJDL
        '
        Me.MnuJDL.Name = "MnuJDL"
        Me.MnuJDL.Size = New System.Drawing.Size(187, 22)
        Me.MnuJDL.Text = "JD.LEAGUE(&J)"
        '
        'MnuRecord
        '
        Me.MnuRecord.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRecordDisp, Me.ToolStripSeparator5, Me.MnuSuspend})
        Me.MnuRecord.Name = "MnuRecord"
        Me.MnuRecord.Size = New System.Drawing.Size(68, 23)
        Me.MnuRecord.Text = "履歴(&R)"
        '
        'MnuRecordDisp
        '
        Me.MnuRecordDisp.Name = "MnuRecordDisp"
        Me.MnuRecordDisp.Size = New System.Drawing.Size(201, 22)
        Me.MnuRecordDisp.Text = "守備・操作表示(&D)..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(198, 6)
        '
        'MnuSuspend
        '
        Me.MnuSuspend.Name = "MnuSuspend"
        Me.MnuSuspend.Size = New System.Drawing.Size(201, 22)
        Me.MnuSuspend.Text = "サスペンド(&S)..."
        '
        'MenuBatterRunner
        '
        Me.MenuBatterRunner.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuBRSetting})
        Me.MenuBatterRunner.Name = "MenuBatterRunner"
        Me.MenuBatterRunner.Size = New System.Drawing.Size(106, 23)
        Me.MenuBatterRunner.Text = "打者・走者(&V)"
        '
        'MnuBRSetting
        '
        Me.MnuBRSetting.Name = "MnuBRSetting"
        Me.MnuBRSetting.Size = New System.Drawing.Size(132, 22)
        Me.MnuBRSetting.Text = "設定(&S)..."
        '
        'MenuReports
        '
        Me.MenuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuLive, Me.ToolStripSeparator7, Me.MnuPlayByPlay, Me.ToolStripSeparator10, Me.MenuSetUp, Me.ToolStripSeparator11, Me.MenuFTP})
        Me.MenuReports.Name = "MenuReports"
        Me.MenuReports.Size = New System.Drawing.Size(67, 23)
        Me.MenuReports.Text = "速報(&L)"
        '
        'MnuLive
        '
        Me.MnuLive.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuJapaneseL, Me.MenuEnglishL, Me.ToolStripSeparator9, Me.MnuPrintOut0, Me.MnuExcel0, Me.MnuPDF0, Me.ToolStripSeparator4, Me.MnuInningL, Me.MnuNeedL})
        Me.MnuLive.Name = "MnuLive"
        Me.MnuLive.Size = New System.Drawing.Size(153, 22)
        Me.MnuLive.Text = "記録速報"
        '
        'MenuJapaneseL
        '
        Me.MenuJapaneseL.CheckOnClick = True
        Me.MenuJapaneseL.Name = "MenuJapaneseL"
        Me.MenuJapaneseL.Size = New System.Drawing.Size(162, 22)
        Me.MenuJapaneseL.Text = "日本語(&J)"
        '
        'MenuEnglishL
        '
        Me.MenuEnglishL.CheckOnClick = True
        Me.MenuEnglishL.Name = "MenuEnglishL"
        Me.MenuEnglishL.Size = New System.Drawing.Size(162, 22)
        Me.MenuEnglishL.Text = "英語(&U)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(159, 6)
        '
        'MnuPrintOut0
        '
        Me.MnuPrintOut0.CheckOnClick = True
        Me.MnuPrintOut0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuBandW})
        Me.MnuPrintOut0.Name = "MnuPrintOut0"
        Me.MnuPrintOut0.Size = New System.Drawing.Size(162, 22)
        Me.MnuPrintOut0.Text = "印刷(&P)"
        '
        'MenuBandW
        '
        Me.MenuBandW.Name = "MenuBandW"
        Me.MenuBandW.Size = New System.Drawing.Size(155, 22)
        Me.MenuBandW.Text = "白黒印刷(&M)"
        Me.MenuBandW.Visible = False
        '
        'MnuExcel0
        '
        Me.MnuExcel0.Name = "MnuExcel0"
        Me.MnuExcel0.Size = New System.Drawing.Size(162, 22)
        Me.MnuExcel0.Text = "Excel(&E)..."
        '
        'MnuPDF0
        '
        Me.MnuPDF0.Name = "MnuPDF0"
        Me.MnuPDF0.Size = New System.Drawing.Size(162, 22)
        Me.MnuPDF0.Text = "PDF(&D)..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(159, 6)
        '
        'MnuInningL
        '
        Me.MnuInningL.Name = "MnuInningL"
        Me.MnuInningL.Size = New System.Drawing.Size(162, 22)
        Me.MnuInningL.Text = "１イニング毎(&1)"
        '
        'MnuNeedL
        '
        Me.MnuNeedL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCreateL})
        Me.MnuNeedL.Name = "MnuNeedL"
        Me.MnuNeedL.Size = New System.Drawing.Size(162, 22)
        Me.MnuNeedL.Text = "随時(&N)"
        '
        'MnuCreateL
        '
        Me.MnuCreateL.Enabled = False
        Me.MnuCreateL.Name = "MnuCreateL"
        Me.MnuCreateL.Size = New System.Drawing.Size(124, 22)
        Me.MnuCreateL.Text = "作成(&C)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(150, 6)
        '
        'MnuPlayByPlay
        '
        Me.MnuPlayByPlay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuJapaneseP, Me.MenuEnglishP, Me.ToolStripSeparator6, Me.MnuPaperA4V, Me.MnuPaperA4H, Me.ToolStripSeparator2, Me.MnuPrintOut1, Me.MnuExcel1, Me.MnuPDF1, Me.ToolStripSeparator8, Me.MnuInningP, Me.MnuNeedP})
        Me.MnuPlayByPlay.Name = "MnuPlayByPlay"
        Me.MnuPlayByPlay.Size = New System.Drawing.Size(153, 22)
        Me.MnuPlayByPlay.Text = "Play By Play"
        '
        'MenuJapaneseP
        '
        Me.MenuJapaneseP.CheckOnClick = True
        Me.MenuJapaneseP.Name = "MenuJapaneseP"
        Me.MenuJapaneseP.Size = New System.Drawing.Size(162, 22)
        Me.MenuJapaneseP.Text = "日本語(&J)"
        '
        'MenuEnglishP
        '
        Me.MenuEnglishP.CheckOnClick = True
        Me.MenuEnglishP.Name = "MenuEnglishP"
        Me.MenuEnglishP.Size = New System.Drawing.Size(162, 22)
        Me.MenuEnglishP.Text = "英語(U)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(159, 6)
        '
        'MnuPaperA4V
        '
        Me.MnuPaperA4V.Name = "MnuPaperA4V"
        Me.MnuPaperA4V.Size = New System.Drawing.Size(162, 22)
        Me.MnuPaperA4V.Text = "A4縦(&V)"
        '
        'MnuPaperA4H
        '
        Me.MnuPaperA4H.Name = "MnuPaperA4H"
        Me.MnuPaperA4H.Size = New System.Drawing.Size(162, 22)
        Me.MnuPaperA4H.Text = "A4横(&H)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'MnuPrintOut1
        '
        Me.MnuPrintOut1.CheckOnClick = True
        Me.MnuPrintOut1.Name = "MnuPrintOut1"
        Me.MnuPrintOut1.Size = New System.Drawing.Size(162, 22)
        Me.MnuPrintOut1.Text = "印刷(&P)"
        '
        'MnuExcel1
        '
        Me.MnuExcel1.Name = "MnuExcel1"
        Me.MnuExcel1.Size = New System.Drawing.Size(162, 22)
        Me.MnuExcel1.Text = "Excel(&E)..."
        '
        'MnuPDF1
        '
        Me.MnuPDF1.Name = "MnuPDF1"
        Me.MnuPDF1.Size = New System.Drawing.Size(162, 22)
        Me.MnuPDF1.Text = "PDF(&D)..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'MnuInningP
        '
        Me.MnuInningP.Name = "MnuInningP"
        Me.MnuInningP.Size = New System.Drawing.Size(162, 22)
        Me.MnuInningP.Text = "１イニング毎(&1)"
        '
        'MnuNeedP
        '
        Me.MnuNeedP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCreateP})
        Me.MnuNeedP.Name = "MnuNeedP"
        Me.MnuNeedP.Size = New System.Drawing.Size(162, 22)
        Me.MnuNeedP.Text = "随時(&N)"
        '
        'MnuCreateP
        '
        Me.MnuCreateP.Name = "MnuCreateP"
        Me.MnuCreateP.Size = New System.Drawing.Size(124, 22)
        Me.MnuCreateP.Text = "作成(&C)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(150, 6)
        '
        'MenuSetUp
        '
        Me.MenuSetUp.Name = "MenuSetUp"
        Me.MenuSetUp.Size = New System.Drawing.Size(153, 22)
        Me.MenuSetUp.Text = "出力設定..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(150, 6)
        '
        'MenuFTP
        '
        Me.MenuFTP.Name = "MenuFTP"
        Me.MenuFTP.Size = New System.Drawing.Size(153, 22)
        Me.MenuFTP.Text = "FTP設定..."
        '
        'ClickModeCombo
        '
        Me.ClickModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClickModeCombo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClickModeCombo.Items.AddRange(New Object() {"３ボタン", "左クリック１", "左クリック２"})
        Me.ClickModeCombo.Name = "ClickModeCombo"
        Me.ClickModeCombo.Size = New System.Drawing.Size(90, 23)
        '
        'MenuKeyBoard
        '
        Me.MenuKeyBoard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuOnScreen})
        Me.MenuKeyBoard.Name = "MenuKeyBoard"
        Me.MenuKeyBoard.Size = New System.Drawing.Size(97, 23)
        Me.MenuKeyBoard.Text = "キーボード(&K)"
        '
        'MenuOnScreen
        '
        Me.MenuOnScreen.Name = "MenuOnScreen"
        Me.MenuOnScreen.Size = New System.Drawing.Size(168, 22)
        Me.MenuOnScreen.Text = "オンスクリーン(&S)"
        '
        'MenuHelp
        '
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemHelp, Me.ToolStripSeparator3, Me.MnuVersion})
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Size = New System.Drawing.Size(74, 23)
        Me.MenuHelp.Text = "ヘルプ(&H)"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.Name = "MenuItemHelp"
        Me.MenuItemHelp.Size = New System.Drawing.Size(188, 22)
        Me.MenuItemHelp.Text = "ヘルプ(&H)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(185, 6)
        '
        'MnuVersion
        '
        Me.MnuVersion.Name = "MnuVersion"
        Me.MnuVersion.Size = New System.Drawing.Size(188, 22)
        Me.MnuVersion.Text = "バージョン情報(&A)..."
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label31, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.Label32, 1, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.BreakIn, 0, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.GameNoCombo, 2, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.timeLabel, 1, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.timeLabel0, 0, 3)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(678, 31)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 4
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(123, 100)
        Me.TableLayoutPanel13.TabIndex = 39
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.TableLayoutPanel13.SetColumnSpan(Me.Label13, 2)
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(1, 1)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 23)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "試合番号"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.TableLayoutPanel13.SetColumnSpan(Me.Label31, 3)
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(1, 25)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 23)
        Me.Label31.TabIndex = 36
        Me.Label31.Text = "タイブレーク"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.TableLayoutPanel13.SetColumnSpan(Me.Label32, 2)
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(43, 49)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(79, 23)
        Me.Label32.TabIndex = 37
        Me.Label32.Text = "回から"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BreakIn
        '
        Me.BreakIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BreakIn.BackColor = System.Drawing.SystemColors.Control
        Me.BreakIn.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BreakIn.Location = New System.Drawing.Point(4, 52)
        Me.BreakIn.Margin = New System.Windows.Forms.Padding(3)
        Me.BreakIn.Name = "BreakIn"
        Me.BreakIn.Size = New System.Drawing.Size(35, 17)
        Me.BreakIn.TabIndex = 39
        Me.BreakIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GameNoCombo
        '
        Me.GameNoCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GameNoCombo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GameNoCombo.FormattingEnabled = True
        Me.GameNoCombo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.GameNoCombo.Location = New System.Drawing.Point(67, 1)
        Me.GameNoCombo.Margin = New System.Windows.Forms.Padding(0)
        Me.GameNoCombo.MaxLength = 3
        Me.GameNoCombo.Name = "GameNoCombo"
        Me.GameNoCombo.Size = New System.Drawing.Size(55, 23)
        Me.GameNoCombo.TabIndex = 40
        Me.GameNoCombo.TabStop = False
        '
        'timeLabel
        '
        Me.timeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.timeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel13.SetColumnSpan(Me.timeLabel, 2)
        Me.timeLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.timeLabel.Location = New System.Drawing.Point(46, 73)
        Me.timeLabel.Name = "timeLabel"
        Me.timeLabel.Size = New System.Drawing.Size(73, 26)
        Me.timeLabel.TabIndex = 42
        Me.timeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timeLabel0
        '
        Me.timeLabel0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.timeLabel0.AutoSize = True
        Me.timeLabel0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.timeLabel0.Location = New System.Drawing.Point(4, 76)
        Me.timeLabel0.Margin = New System.Windows.Forms.Padding(3)
        Me.timeLabel0.Name = "timeLabel0"
        Me.timeLabel0.Size = New System.Drawing.Size(35, 20)
        Me.timeLabel0.TabIndex = 41
        Me.timeLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label117.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label117.Location = New System.Drawing.Point(544, 543)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(58, 12)
        Me.Label117.TabIndex = 40
        Me.Label117.Text = "Label117"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 68.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.PHButtonA, 0, 0)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(488, 438)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(81, 37)
        Me.TableLayoutPanel14.TabIndex = 41
        '
        'PHButtonA
        '
        Me.PHButtonA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PHButtonA.CtmEnabled = False
        Me.PHButtonA.Enabled = False
        Me.PHButtonA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PHButtonA.Location = New System.Drawing.Point(1, 1)
        Me.PHButtonA.Margin = New System.Windows.Forms.Padding(1)
        Me.PHButtonA.Name = "PHButtonA"
        Me.PHButtonA.Size = New System.Drawing.Size(79, 35)
        Me.PHButtonA.TabIndex = 77
        Me.PHButtonA.TabStop = False
        Me.PHButtonA.Text = "代打・代走"
        Me.PHButtonA.UseVisualStyleBackColor = True
        '
        'TRButtonA1
        '
        Me.TRButtonA1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TRButtonA1.CtmEnabled = False
        Me.TRButtonA1.Enabled = False
        Me.TRButtonA1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TRButtonA1.Location = New System.Drawing.Point(1, 1)
        Me.TRButtonA1.Margin = New System.Windows.Forms.Padding(1)
        Me.TRButtonA1.Name = "TRButtonA1"
        Me.TRButtonA1.Size = New System.Drawing.Size(44, 35)
        Me.TRButtonA1.TabIndex = 77
        Me.TRButtonA1.TabStop = False
        Me.TRButtonA1.Text = "TR1"
        Me.TRButtonA1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.P_ChangeA, 0, 0)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(410, 351)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(81, 37)
        Me.TableLayoutPanel15.TabIndex = 42
        '
        'P_ChangeA
        '
        Me.P_ChangeA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.P_ChangeA.CtmEnabled = False
        Me.P_ChangeA.Enabled = False
        Me.P_ChangeA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.P_ChangeA.Location = New System.Drawing.Point(1, 1)
        Me.P_ChangeA.Margin = New System.Windows.Forms.Padding(1)
        Me.P_ChangeA.Name = "P_ChangeA"
        Me.P_ChangeA.Size = New System.Drawing.Size(79, 35)
        Me.P_ChangeA.TabIndex = 76
        Me.P_ChangeA.TabStop = False
        Me.P_ChangeA.Text = "守備交代"
        Me.P_ChangeA.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(652, 465)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(27, 19)
        Me.TextBox1.TabIndex = 43
        Me.TextBox1.TabStop = False
        Me.TextBox1.Visible = False
        '
        'Runner01
        '
        Me.Runner01.BackColor = System.Drawing.Color.Transparent
        Me.Runner01.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner01.ForeColor = System.Drawing.Color.Red
        Me.Runner01.Location = New System.Drawing.Point(661, 215)
        Me.Runner01.Name = "Runner01"
        Me.Runner01.Size = New System.Drawing.Size(24, 24)
        Me.Runner01.TabIndex = 44
        Me.Runner01.Text = "1"
        Me.Runner01.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Runner02
        '
        Me.Runner02.BackColor = System.Drawing.Color.Transparent
    End Sub

End Class
