Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Combo00.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo00.FormattingEnabled = True
        Me.Combo00.Location = New System.Drawing.Point(75, 57)
        Me.Combo00.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo00.Name = "Combo00"
        Me.Combo00.Size = New System.Drawing.Size(108, 21)
        Me.Combo00.TabIndex = 3
        Me.Combo00.TabStop = False
        '
        'ComboBox01
        '
        Me.ComboBox01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox01.FormattingEnabled = True
        Me.ComboBox01.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox01.Location = New System.Drawing.Point(184, 80)
        Me.ComboBox01.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox01.MaxLength = 3
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox01.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox01.TabIndex = 5
        '
        'Label96
        '
        Me.Label96.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label96.Location = New System.Drawing.Point(184, 29)
        Me.Label96.Margin = New System.Windows.Forms.Padding(0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(45, 27)
        Me.Label96.TabIndex = 34
        Me.Label96.Text = "UN"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label95
        '
        Me.Label95.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label95.Location = New System.Drawing.Point(75, 29)
        Me.Label95.Margin = New System.Windows.Forms.Padding(0)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(108, 27)
        Me.Label95.TabIndex = 34
        Me.Label95.Text = "選手名"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label94
        '
        Me.Label94.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label94.Location = New System.Drawing.Point(29, 29)
        Me.Label94.Margin = New System.Windows.Forms.Padding(0)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(45, 27)
        Me.Label94.TabIndex = 34
        Me.Label94.Text = "位置"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label93
        '
        Me.Label93.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label93.Location = New System.Drawing.Point(1, 29)
        Me.Label93.Margin = New System.Windows.Forms.Padding(0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(27, 27)
        Me.Label93.TabIndex = 34
        Me.Label93.Text = "打順"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox04
        '
        Me.ComboBox04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox04.FormattingEnabled = True
        Me.ComboBox04.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox04.Location = New System.Drawing.Point(184, 149)
        Me.ComboBox04.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox04.MaxLength = 3
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox04.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox04.TabIndex = 14
        '
        'ComboBox05
        '
        Me.ComboBox05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox05.FormattingEnabled = True
        Me.ComboBox05.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox05.Location = New System.Drawing.Point(184, 172)
        Me.ComboBox05.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox05.MaxLength = 3
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox05.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox05.TabIndex = 17
        '
        'ComboBox06
        '
        Me.ComboBox06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox06.FormattingEnabled = True
        Me.ComboBox06.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox06.Location = New System.Drawing.Point(184, 195)
        Me.ComboBox06.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox06.MaxLength = 3
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox06.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox06.TabIndex = 20
        '
        'ComboBox07
        '
        Me.ComboBox07.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox07.FormattingEnabled = True
        Me.ComboBox07.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox07.Location = New System.Drawing.Point(184, 218)
        Me.ComboBox07.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox07.MaxLength = 3
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox07.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox07.TabIndex = 23
        '
        'ComboBox08
        '
        Me.ComboBox08.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox08.FormattingEnabled = True
        Me.ComboBox08.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox08.Location = New System.Drawing.Point(184, 241)
        Me.ComboBox08.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox08.MaxLength = 3
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox08.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox08.TabIndex = 26
        '
        'ComboBox09
        '
        Me.ComboBox09.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox09.FormattingEnabled = True
        Me.ComboBox09.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox09.Location = New System.Drawing.Point(184, 264)
        Me.ComboBox09.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox09.MaxLength = 3
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox09.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox09.TabIndex = 29
        '
        'ComboBox03
        '
        Me.ComboBox03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox03.FormattingEnabled = True
        Me.ComboBox03.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox03.Location = New System.Drawing.Point(184, 126)
        Me.ComboBox03.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox03.MaxLength = 3
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox03.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox03.TabIndex = 11
        '
        'ComboBox02
        '
        Me.ComboBox02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox02.FormattingEnabled = True
        Me.ComboBox02.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox02.Location = New System.Drawing.Point(184, 103)
        Me.ComboBox02.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox02.MaxLength = 3
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox02.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox02.TabIndex = 8
        '
        'ComboBox00
        '
        Me.ComboBox00.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox00.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox00.FormattingEnabled = True
        Me.ComboBox00.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox00.Location = New System.Drawing.Point(184, 57)
        Me.ComboBox00.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox00.MaxLength = 3
        Me.ComboBox00.Name = "ComboBox00"
        Me.ComboBox00.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox00.TabIndex = 2
        '
        'Label63
        '
        Me.Label63.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label63.Location = New System.Drawing.Point(1, 57)
        Me.Label63.Margin = New System.Windows.Forms.Padding(0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(27, 22)
        Me.Label63.TabIndex = 21
        Me.Label63.Text = "1"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label64
        '
        Me.Label64.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label64.Location = New System.Drawing.Point(1, 80)
        Me.Label64.Margin = New System.Windows.Forms.Padding(0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(27, 22)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "2"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label65.Location = New System.Drawing.Point(1, 103)
        Me.Label65.Margin = New System.Windows.Forms.Padding(0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(27, 22)
        Me.Label65.TabIndex = 23
        Me.Label65.Text = "3"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label66.Location = New System.Drawing.Point(1, 126)
        Me.Label66.Margin = New System.Windows.Forms.Padding(0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(27, 22)
        Me.Label66.TabIndex = 24
        Me.Label66.Text = "4"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label67
        '
        Me.Label67.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label67.Location = New System.Drawing.Point(1, 149)
        Me.Label67.Margin = New System.Windows.Forms.Padding(0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(27, 22)
        Me.Label67.TabIndex = 25
        Me.Label67.Text = "5"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label68.Location = New System.Drawing.Point(1, 172)
        Me.Label68.Margin = New System.Windows.Forms.Padding(0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(27, 22)
        Me.Label68.TabIndex = 26
        Me.Label68.Text = "6"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label69
        '
        Me.Label69.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label69.Location = New System.Drawing.Point(1, 195)
        Me.Label69.Margin = New System.Windows.Forms.Padding(0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(27, 22)
        Me.Label69.TabIndex = 27
        Me.Label69.Text = "7"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label70.Location = New System.Drawing.Point(1, 218)
        Me.Label70.Margin = New System.Windows.Forms.Padding(0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(27, 22)
        Me.Label70.TabIndex = 28
        Me.Label70.Text = "8"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label71.Location = New System.Drawing.Point(1, 241)
        Me.Label71.Margin = New System.Windows.Forms.Padding(0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(27, 22)
        Me.Label71.TabIndex = 29
        Me.Label71.Text = "9"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label72.Location = New System.Drawing.Point(1, 264)
        Me.Label72.Margin = New System.Windows.Forms.Padding(0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(27, 23)
        Me.Label72.TabIndex = 30
        Me.Label72.Text = "FP"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label98
        '
        Me.Label98.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label98.AutoSize = True
        Me.TableLayoutPanel8.SetColumnSpan(Me.Label98, 2)
        Me.Label98.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label98.Location = New System.Drawing.Point(75, 1)
        Me.Label98.Margin = New System.Windows.Forms.Padding(0)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(154, 27)
        Me.Label98.TabIndex = 22
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pComboBox00
        '
        Me.pComboBox00.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox00.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox00.FormattingEnabled = True
        Me.pComboBox00.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox00.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox00.Location = New System.Drawing.Point(29, 57)
        Me.pComboBox00.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox00.MaxLength = 3
        Me.pComboBox00.Name = "pComboBox00"
        Me.pComboBox00.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox00.TabIndex = 1
        '
        'pComboBox01
        '
        Me.pComboBox01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox01.FormattingEnabled = True
        Me.pComboBox01.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox01.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox01.Location = New System.Drawing.Point(29, 80)
        Me.pComboBox01.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox01.MaxLength = 3
        Me.pComboBox01.Name = "pComboBox01"
        Me.pComboBox01.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox01.TabIndex = 4
        '
        'pComboBox02
        '
        Me.pComboBox02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox02.FormattingEnabled = True
        Me.pComboBox02.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox02.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox02.Location = New System.Drawing.Point(29, 103)
        Me.pComboBox02.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox02.MaxLength = 3
        Me.pComboBox02.Name = "pComboBox02"
        Me.pComboBox02.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox02.TabIndex = 7
        '
        'pComboBox03
        '
        Me.pComboBox03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox03.FormattingEnabled = True
        Me.pComboBox03.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox03.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox03.Location = New System.Drawing.Point(29, 126)
        Me.pComboBox03.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox03.MaxLength = 3
        Me.pComboBox03.Name = "pComboBox03"
        Me.pComboBox03.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox03.TabIndex = 10
        '
        'pComboBox04
        '
        Me.pComboBox04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox04.FormattingEnabled = True
        Me.pComboBox04.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox04.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox04.Location = New System.Drawing.Point(29, 149)
        Me.pComboBox04.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox04.MaxLength = 3
        Me.pComboBox04.Name = "pComboBox04"
        Me.pComboBox04.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox04.TabIndex = 13
        '
        'pComboBox05
        '
        Me.pComboBox05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox05.FormattingEnabled = True
        Me.pComboBox05.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox05.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox05.Location = New System.Drawing.Point(29, 172)
        Me.pComboBox05.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox05.MaxLength = 3
        Me.pComboBox05.Name = "pComboBox05"
        Me.pComboBox05.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox05.TabIndex = 16
        '
        'pComboBox06
        '
        Me.pComboBox06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox06.FormattingEnabled = True
        Me.pComboBox06.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox06.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox06.Location = New System.Drawing.Point(29, 195)
        Me.pComboBox06.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox06.MaxLength = 3
        Me.pComboBox06.Name = "pComboBox06"
        Me.pComboBox06.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox06.TabIndex = 19
        '
        'pComboBox07
        '
        Me.pComboBox07.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox07.FormattingEnabled = True
        Me.pComboBox07.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox07.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox07.Location = New System.Drawing.Point(29, 218)
        Me.pComboBox07.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox07.MaxLength = 3
        Me.pComboBox07.Name = "pComboBox07"
        Me.pComboBox07.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox07.TabIndex = 22
        '
        'pComboBox08
        '
        Me.pComboBox08.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox08.FormattingEnabled = True
        Me.pComboBox08.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox08.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox08.Location = New System.Drawing.Point(29, 241)
        Me.pComboBox08.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox08.MaxLength = 3
        Me.pComboBox08.Name = "pComboBox08"
        Me.pComboBox08.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox08.TabIndex = 25
        '
        'pComboBox09
        '
        Me.pComboBox09.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox09.FormattingEnabled = True
        Me.pComboBox09.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox09.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", ""})
        Me.pComboBox09.Location = New System.Drawing.Point(29, 264)
        Me.pComboBox09.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox09.MaxLength = 3
        Me.pComboBox09.Name = "pComboBox09"
        Me.pComboBox09.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox09.TabIndex = 28
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ExitButton1, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox19, 1, 11)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox18, 1, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox17, 1, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo19, 2, 11)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo18, 2, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo17, 2, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo16, 2, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo15, 2, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo14, 2, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo13, 2, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo12, 2, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo11, 2, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Combo10, 2, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox11, 3, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Label74, 3, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label75, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label76, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label77, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox13, 3, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox14, 3, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox15, 3, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox16, 3, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox17, 3, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox18, 3, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox19, 3, 11)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox12, 3, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox10, 3, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Label104, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Label105, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Label106, 0, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.Label107, 0, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.Label108, 0, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.Label109, 0, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.Label110, 0, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.Label111, 0, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.Label112, 0, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.Label113, 0, 11)
        Me.TableLayoutPanel9.Controls.Add(Me.Label114, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox10, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox11, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox12, 1, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox13, 1, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox14, 1, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox15, 1, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.pComboBox16, 1, 8)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(687, 243)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 12
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(230, 288)
        Me.TableLayoutPanel9.TabIndex = 21
        Me.TableLayoutPanel9.Visible = False
        '
        'ExitButton1
        '
        Me.ExitButton1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.SetColumnSpan(Me.ExitButton1, 2)
        Me.ExitButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitButton1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExitButton1.Location = New System.Drawing.Point(1, 1)
        Me.ExitButton1.Margin = New System.Windows.Forms.Padding(0)
        Me.ExitButton1.Name = "ExitButton1"
        Me.ExitButton1.Size = New System.Drawing.Size(73, 27)
        Me.ExitButton1.TabIndex = 76
        Me.ExitButton1.TabStop = False
        Me.ExitButton1.Text = "後攻"
        Me.ExitButton1.UseVisualStyleBackColor = True
        '
        'pComboBox19
        '
        Me.pComboBox19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox19.FormattingEnabled = True
        Me.pComboBox19.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox19.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", ""})
        Me.pComboBox19.Location = New System.Drawing.Point(29, 264)
        Me.pComboBox19.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox19.MaxLength = 3
        Me.pComboBox19.Name = "pComboBox19"
        Me.pComboBox19.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox19.TabIndex = 58
        '
        'pComboBox18
        '
        Me.pComboBox18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox18.FormattingEnabled = True
        Me.pComboBox18.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox18.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox18.Location = New System.Drawing.Point(29, 241)
        Me.pComboBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox18.MaxLength = 3
        Me.pComboBox18.Name = "pComboBox18"
        Me.pComboBox18.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox18.TabIndex = 55
        '
        'pComboBox17
        '
        Me.pComboBox17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pComboBox17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pComboBox17.FormattingEnabled = True
        Me.pComboBox17.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pComboBox17.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "DP"})
        Me.pComboBox17.Location = New System.Drawing.Point(29, 218)
        Me.pComboBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.pComboBox17.MaxLength = 3
        Me.pComboBox17.Name = "pComboBox17"
        Me.pComboBox17.Size = New System.Drawing.Size(45, 21)
        Me.pComboBox17.TabIndex = 52
        '
        'Combo19
        '
        Me.Combo19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo19.FormattingEnabled = True
        Me.Combo19.Location = New System.Drawing.Point(75, 264)
        Me.Combo19.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo19.Name = "Combo19"
        Me.Combo19.Size = New System.Drawing.Size(108, 21)
        Me.Combo19.TabIndex = 60
        Me.Combo19.TabStop = False
        '
        'Combo18
        '
        Me.Combo18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo18.FormattingEnabled = True
        Me.Combo18.Location = New System.Drawing.Point(75, 241)
        Me.Combo18.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo18.Name = "Combo18"
        Me.Combo18.Size = New System.Drawing.Size(108, 21)
        Me.Combo18.TabIndex = 57
        Me.Combo18.TabStop = False
        '
        'Combo17
        '
        Me.Combo17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo17.FormattingEnabled = True
        Me.Combo17.Location = New System.Drawing.Point(75, 218)
        Me.Combo17.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo17.Name = "Combo17"
        Me.Combo17.Size = New System.Drawing.Size(108, 21)
        Me.Combo17.TabIndex = 54
        Me.Combo17.TabStop = False
        '
        'Combo16
        '
        Me.Combo16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo16.FormattingEnabled = True
        Me.Combo16.Location = New System.Drawing.Point(75, 195)
        Me.Combo16.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo16.Name = "Combo16"
        Me.Combo16.Size = New System.Drawing.Size(108, 21)
        Me.Combo16.TabIndex = 51
        Me.Combo16.TabStop = False
        '
        'Combo15
        '
        Me.Combo15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo15.FormattingEnabled = True
        Me.Combo15.Location = New System.Drawing.Point(75, 172)
        Me.Combo15.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo15.Name = "Combo15"
        Me.Combo15.Size = New System.Drawing.Size(108, 21)
        Me.Combo15.TabIndex = 48
        Me.Combo15.TabStop = False
        '
        'Combo14
        '
        Me.Combo14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo14.FormattingEnabled = True
        Me.Combo14.Location = New System.Drawing.Point(75, 149)
        Me.Combo14.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo14.Name = "Combo14"
        Me.Combo14.Size = New System.Drawing.Size(108, 21)
        Me.Combo14.TabIndex = 45
        Me.Combo14.TabStop = False
        '
        'Combo13
        '
        Me.Combo13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo13.FormattingEnabled = True
        Me.Combo13.Location = New System.Drawing.Point(75, 126)
        Me.Combo13.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo13.Name = "Combo13"
        Me.Combo13.Size = New System.Drawing.Size(108, 21)
        Me.Combo13.TabIndex = 42
        Me.Combo13.TabStop = False
        '
        'Combo12
        '
        Me.Combo12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo12.FormattingEnabled = True
        Me.Combo12.Location = New System.Drawing.Point(75, 103)
        Me.Combo12.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo12.Name = "Combo12"
        Me.Combo12.Size = New System.Drawing.Size(108, 21)
        Me.Combo12.TabIndex = 39
        Me.Combo12.TabStop = False
        '
        'Combo11
        '
        Me.Combo11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo11.FormattingEnabled = True
        Me.Combo11.Location = New System.Drawing.Point(75, 80)
        Me.Combo11.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo11.Name = "Combo11"
        Me.Combo11.Size = New System.Drawing.Size(108, 21)
        Me.Combo11.TabIndex = 36
        Me.Combo11.TabStop = False
        '
        'Combo10
        '
        Me.Combo10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo10.FormattingEnabled = True
        Me.Combo10.Location = New System.Drawing.Point(75, 57)
        Me.Combo10.Margin = New System.Windows.Forms.Padding(0)
        Me.Combo10.Name = "Combo10"
        Me.Combo10.Size = New System.Drawing.Size(108, 21)
        Me.Combo10.TabIndex = 33
        Me.Combo10.TabStop = False
        '
        'ComboBox11
        '
        Me.ComboBox11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox11.Location = New System.Drawing.Point(184, 80)
        Me.ComboBox11.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox11.MaxLength = 3
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox11.TabIndex = 35
        '
        'Label74
        '
        Me.Label74.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label74.Location = New System.Drawing.Point(184, 29)
        Me.Label74.Margin = New System.Windows.Forms.Padding(0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(45, 27)
        Me.Label74.TabIndex = 34
        Me.Label74.Text = "UN"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label75
        '
        Me.Label75.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label75.Location = New System.Drawing.Point(75, 29)
        Me.Label75.Margin = New System.Windows.Forms.Padding(0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(108, 27)
        Me.Label75.TabIndex = 34
        Me.Label75.Text = "選手名"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label76
        '
        Me.Label76.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label76.Location = New System.Drawing.Point(29, 29)
        Me.Label76.Margin = New System.Windows.Forms.Padding(0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(45, 27)
        Me.Label76.TabIndex = 34
        Me.Label76.Text = "位置"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label77
        '
        Me.Label77.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label77.Location = New System.Drawing.Point(1, 29)
        Me.Label77.Margin = New System.Windows.Forms.Padding(0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(27, 27)
        Me.Label77.TabIndex = 34
        Me.Label77.Text = "打順"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox13
        '
        Me.ComboBox13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox13.Location = New System.Drawing.Point(184, 126)
        Me.ComboBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox13.MaxLength = 3
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox13.TabIndex = 41
        '
        'ComboBox14
        '
        Me.ComboBox14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox14.Location = New System.Drawing.Point(184, 149)
        Me.ComboBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox14.MaxLength = 3
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox14.TabIndex = 44
        '
        'ComboBox15
        '
        Me.ComboBox15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox15.Location = New System.Drawing.Point(184, 172)
        Me.ComboBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox15.MaxLength = 3
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox15.TabIndex = 47
        '
        'ComboBox16
        '
        Me.ComboBox16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox16.Location = New System.Drawing.Point(184, 195)
        Me.ComboBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox16.MaxLength = 3
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox16.TabIndex = 50
        '
        'ComboBox17
        '
        Me.ComboBox17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox17.Location = New System.Drawing.Point(184, 218)
        Me.ComboBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox17.MaxLength = 3
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox17.TabIndex = 53
        '
        'ComboBox18
        '
        Me.ComboBox18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox18.Location = New System.Drawing.Point(184, 241)
        Me.ComboBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox18.MaxLength = 3
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox18.TabIndex = 56
        '
        'ComboBox19
        '
        Me.ComboBox19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox19.Location = New System.Drawing.Point(184, 264)
        Me.ComboBox19.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox19.MaxLength = 3
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox19.TabIndex = 59
        '
        'ComboBox12
        '
        Me.ComboBox12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox12.Location = New System.Drawing.Point(184, 103)
        Me.ComboBox12.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox12.MaxLength = 3
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox12.TabIndex = 38
        '
        'ComboBox10
        '
        Me.ComboBox10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ComboBox10.Location = New System.Drawing.Point(184, 57)
        Me.ComboBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox10.MaxLength = 3
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(45, 21)
        Me.ComboBox10.TabIndex = 32
        '
        'Label104
        '
        Me.Label104.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label104.Location = New System.Drawing.Point(1, 57)
        Me.Label104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(27, 22)
        Me.Label104.TabIndex = 21
        Me.Label104.Text = "1"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label105
        '
        Me.Label105.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label105.Location = New System.Drawing.Point(1, 80)
        Me.Label105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label105.Name = "Label105"
    End Sub

End Class
