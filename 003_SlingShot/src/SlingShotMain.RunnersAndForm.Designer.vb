Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlingShotMain))
        '
        'Runner02
        '
        Me.Runner02.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner02.ForeColor = System.Drawing.Color.Red
        Me.Runner02.Location = New System.Drawing.Point(446, 86)
        Me.Runner02.Name = "Runner02"
        Me.Runner02.Size = New System.Drawing.Size(24, 24)
        Me.Runner02.TabIndex = 45
        Me.Runner02.Text = "2"
        Me.Runner02.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Runner03
        '
        Me.Runner03.BackColor = System.Drawing.Color.Transparent
        Me.Runner03.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner03.ForeColor = System.Drawing.Color.Red
        Me.Runner03.Location = New System.Drawing.Point(431, 146)
        Me.Runner03.Name = "Runner03"
        Me.Runner03.Size = New System.Drawing.Size(24, 24)
        Me.Runner03.TabIndex = 46
        Me.Runner03.Text = "3"
        Me.Runner03.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Batter0
        '
        Me.Batter0.BackColor = System.Drawing.Color.Transparent
        Me.Batter0.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Batter0.ForeColor = System.Drawing.Color.Red
        Me.Batter0.Location = New System.Drawing.Point(801, 215)
        Me.Batter0.Name = "Batter0"
        Me.Batter0.Size = New System.Drawing.Size(24, 24)
        Me.Batter0.TabIndex = 47
        Me.Batter0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Batter1
        '
        Me.Batter1.BackColor = System.Drawing.Color.Transparent
        Me.Batter1.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Batter1.ForeColor = System.Drawing.Color.Blue
        Me.Batter1.Location = New System.Drawing.Point(788, 213)
        Me.Batter1.Name = "Batter1"
        Me.Batter1.Size = New System.Drawing.Size(24, 24)
        Me.Batter1.TabIndex = 48
        Me.Batter1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'RLabel
        '
        Me.RLabel.BackColor = System.Drawing.Color.Yellow
        Me.RLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RLabel.Location = New System.Drawing.Point(665, 275)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(19, 18)
        Me.RLabel.TabIndex = 49
        Me.RLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RLabel.Visible = False
        '
        'BLabel
        '
        Me.BLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BLabel.Location = New System.Drawing.Point(665, 255)
        Me.BLabel.Name = "BLabel"
        Me.BLabel.Size = New System.Drawing.Size(19, 18)
        Me.BLabel.TabIndex = 50
        Me.BLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.BLabel.Visible = False
        '
        'Runner11
        '
        Me.Runner11.BackColor = System.Drawing.Color.Transparent
        Me.Runner11.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner11.ForeColor = System.Drawing.Color.Blue
        Me.Runner11.Location = New System.Drawing.Point(582, 143)
        Me.Runner11.Name = "Runner11"
        Me.Runner11.Size = New System.Drawing.Size(24, 24)
        Me.Runner11.TabIndex = 51
        Me.Runner11.Text = "1"
        Me.Runner11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Runner12
        '
        Me.Runner12.BackColor = System.Drawing.Color.Transparent
        Me.Runner12.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner12.ForeColor = System.Drawing.Color.Blue
        Me.Runner12.Location = New System.Drawing.Point(682, 131)
        Me.Runner12.Name = "Runner12"
        Me.Runner12.Size = New System.Drawing.Size(24, 24)
        Me.Runner12.TabIndex = 52
        Me.Runner12.Text = "2"
        Me.Runner12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Runner13
        '
        Me.Runner13.BackColor = System.Drawing.Color.Transparent
        Me.Runner13.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Runner13.ForeColor = System.Drawing.Color.Blue
        Me.Runner13.Location = New System.Drawing.Point(761, 165)
        Me.Runner13.Name = "Runner13"
        Me.Runner13.Size = New System.Drawing.Size(24, 24)
        Me.Runner13.TabIndex = 53
        Me.Runner13.Text = "3"
        Me.Runner13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PictureBox00
        '
        Me.PictureBox00.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox00.Location = New System.Drawing.Point(549, 256)
        Me.PictureBox00.Name = "PictureBox00"
        Me.PictureBox00.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox00.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox00.TabIndex = 54
        Me.PictureBox00.TabStop = False
        Me.PictureBox00.Visible = False
        '
        'PictureBox01
        '
        Me.PictureBox01.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox01.Location = New System.Drawing.Point(554, 292)
        Me.PictureBox01.Name = "PictureBox01"
        Me.PictureBox01.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox01.TabIndex = 55
        Me.PictureBox01.TabStop = False
        Me.PictureBox01.Visible = False
        '
        'PictureBox02
        '
        Me.PictureBox02.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox02.Location = New System.Drawing.Point(554, 330)
        Me.PictureBox02.Name = "PictureBox02"
        Me.PictureBox02.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox02.TabIndex = 56
        Me.PictureBox02.TabStop = False
        Me.PictureBox02.Visible = False
        '
        'PictureBox03
        '
        Me.PictureBox03.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox03.Location = New System.Drawing.Point(554, 361)
        Me.PictureBox03.Name = "PictureBox03"
        Me.PictureBox03.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox03.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox03.TabIndex = 57
        Me.PictureBox03.TabStop = False
        Me.PictureBox03.Visible = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox10.Location = New System.Drawing.Point(657, 300)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 58
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox11.Location = New System.Drawing.Point(657, 339)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 59
        Me.PictureBox11.TabStop = False
        Me.PictureBox11.Visible = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox12.Location = New System.Drawing.Point(657, 381)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 60
        Me.PictureBox12.TabStop = False
        Me.PictureBox12.Visible = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox13.Location = New System.Drawing.Point(657, 418)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 61
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Visible = False
        '
        'Label118
        '
        Me.Label118.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label118.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label118.Location = New System.Drawing.Point(402, 417)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(48, 21)
        Me.Label118.TabIndex = 62
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label118.Visible = False
        '
        'Label119
        '
        Me.Label119.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label119.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label119.Location = New System.Drawing.Point(411, 450)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(39, 10)
        Me.Label119.TabIndex = 63
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label119.Visible = False
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label78, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.RadioButton1, 0, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.RadioButton3, 1, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.RadioButton2, 2, 1)
        Me.TableLayoutPanel16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(797, 145)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 2
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(113, 60)
        Me.TableLayoutPanel16.TabIndex = 73
        '
        'Label78
        '
        Me.Label78.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label78.AutoSize = True
        Me.TableLayoutPanel16.SetColumnSpan(Me.Label78, 3)
        Me.Label78.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label78.Location = New System.Drawing.Point(1, 1)
        Me.Label78.Margin = New System.Windows.Forms.Padding(0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(111, 21)
        Me.Label78.TabIndex = 37
        Me.Label78.Text = "クリック"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton1.Location = New System.Drawing.Point(2, 24)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(36, 35)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "左"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton3.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadioButton3.Location = New System.Drawing.Point(41, 24)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(30, 35)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "中"
        Me.RadioButton3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton2.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.RadioButton2.Location = New System.Drawing.Point(74, 24)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(37, 35)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "右"
        Me.RadioButton2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'MaskLabel
        '
        Me.MaskLabel.BackColor = System.Drawing.SystemColors.Window
        Me.MaskLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaskLabel.Location = New System.Drawing.Point(831, 214)
        Me.MaskLabel.Name = "MaskLabel"
        Me.MaskLabel.Size = New System.Drawing.Size(55, 23)
        Me.MaskLabel.TabIndex = 74
        Me.MaskLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MaskLabel.Visible = False
        '
        'XlsCrt
        '
        Me.XlsCrt.TemporaryPath = ""
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 1
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.TRButtonA1, 0, 0)
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(514, 404)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(46, 37)
        Me.TableLayoutPanel17.TabIndex = 75
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 1
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.TRButtonA2, 0, 0)
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(265, 300)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(46, 37)
        Me.TableLayoutPanel18.TabIndex = 76
        '
        'TRButtonA2
        '
        Me.TRButtonA2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TRButtonA2.CtmEnabled = False
        Me.TRButtonA2.Enabled = False
        Me.TRButtonA2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TRButtonA2.Location = New System.Drawing.Point(1, 1)
        Me.TRButtonA2.Margin = New System.Windows.Forms.Padding(1)
        Me.TRButtonA2.Name = "TRButtonA2"
        Me.TRButtonA2.Size = New System.Drawing.Size(44, 35)
        Me.TRButtonA2.TabIndex = 77
        Me.TRButtonA2.TabStop = False
        Me.TRButtonA2.Text = "TR2"
        Me.TRButtonA2.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.OwnerDraw = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'SlingShotMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 552)
        Me.Controls.Add(Me.TableLayoutPanel18)
        Me.Controls.Add(Me.TableLayoutPanel17)
        Me.Controls.Add(Me.MaskLabel)
        Me.Controls.Add(Me.TableLayoutPanel16)
        Me.Controls.Add(Me.Label119)
        Me.Controls.Add(Me.Label118)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox03)
        Me.Controls.Add(Me.PictureBox02)
        Me.Controls.Add(Me.PictureBox01)
        Me.Controls.Add(Me.PictureBox00)
        Me.Controls.Add(Me.Runner13)
        Me.Controls.Add(Me.Runner12)
        Me.Controls.Add(Me.Runner11)
        Me.Controls.Add(Me.BLabel)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.Batter1)
        Me.Controls.Add(Me.Batter0)
        Me.Controls.Add(Me.Runner03)
        Me.Controls.Add(Me.Runner02)
        Me.Controls.Add(Me.Runner01)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TableLayoutPanel15)
        Me.Controls.Add(Me.TableLayoutPanel14)
        Me.Controls.Add(Me.Label117)
        Me.Controls.Add(Me.TableLayoutPanel13)
        Me.Controls.Add(Me.TableLayoutPanel12)
        Me.Controls.Add(Me.TableLayoutPanel11)
        Me.Controls.Add(Me.TableLayoutPanel10)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox0)
        Me.Controls.Add(Me.TableLayoutPanel9)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuBar)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuBar
        Me.Name = "SlingShotMain"
        Me.Text = "SlingShot ソフトボール記録収集システム"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        CType(Me.PictureBox00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
