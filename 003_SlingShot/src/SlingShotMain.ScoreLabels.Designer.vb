Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Label116.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label116.Location = New System.Drawing.Point(300, 84)
        Label116.Margin = New System.Windows.Forms.Padding(0)
        Label116.Name = "Label116"
        Label116.Size = New System.Drawing.Size(63, 21)
        Label116.TabIndex = 69
        Label116.Text = "三塁側"
        Label116.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label115
        '
        Label115.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label115.AutoSize = True
        Label115.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel6.SetColumnSpan(Label115, 2)
        Label115.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label115.Location = New System.Drawing.Point(300, 1)
        Label115.Margin = New System.Windows.Forms.Padding(0)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(63, 21)
        Label115.TabIndex = 68
        Label115.Text = "一塁側"
        Label115.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Label62.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label62.AutoSize = True
        Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label62.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label62.Location = New System.Drawing.Point(323, 62)
        Label62.Margin = New System.Windows.Forms.Padding(0)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(40, 21)
        Label62.TabIndex = 67
        Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label61
        '
        Label61.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label61.AutoSize = True
        Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label61.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label61.Location = New System.Drawing.Point(300, 62)
        Label61.Margin = New System.Windows.Forms.Padding(0)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(22, 21)
        Label61.TabIndex = 66
        Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Label60.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label60.AutoSize = True
        Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label60.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label60.Location = New System.Drawing.Point(277, 62)
        Label60.Margin = New System.Windows.Forms.Padding(0)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(22, 21)
        Label60.TabIndex = 65
        Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label59
        '
        Label59.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label59.AutoSize = True
        Label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label59.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label59.Location = New System.Drawing.Point(254, 62)
        Label59.Margin = New System.Windows.Forms.Padding(0)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(22, 21)
        Label59.TabIndex = 64
        Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Label58.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label58.AutoSize = True
        Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label58.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label58.Location = New System.Drawing.Point(231, 62)
        Label58.Margin = New System.Windows.Forms.Padding(0)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(22, 21)
        Label58.TabIndex = 63
        Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Label57.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label57.AutoSize = True
        Label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label57.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label57.Location = New System.Drawing.Point(208, 62)
        Label57.Margin = New System.Windows.Forms.Padding(0)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(22, 21)
        Label57.TabIndex = 62
        Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Label56.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label56.AutoSize = True
        Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label56.Location = New System.Drawing.Point(185, 62)
        Label56.Margin = New System.Windows.Forms.Padding(0)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(22, 21)
        Label56.TabIndex = 61
        Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Label55.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label55.AutoSize = True
        Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label55.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label55.Location = New System.Drawing.Point(162, 62)
        Label55.Margin = New System.Windows.Forms.Padding(0)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(22, 21)
        Label55.TabIndex = 60
        Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Label54.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label54.AutoSize = True
        Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label54.Location = New System.Drawing.Point(139, 62)
        Label54.Margin = New System.Windows.Forms.Padding(0)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(22, 21)
        Label54.TabIndex = 59
        Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Label53.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label53.AutoSize = True
        Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label53.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label53.Location = New System.Drawing.Point(116, 62)
        Label53.Margin = New System.Windows.Forms.Padding(0)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(22, 21)
        Label53.TabIndex = 58
        Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Label52.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label52.AutoSize = True
        Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label52.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label52.Location = New System.Drawing.Point(93, 62)
        Label52.Margin = New System.Windows.Forms.Padding(0)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(22, 21)
        Label52.TabIndex = 57
        Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Label51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label51.AutoSize = True
        Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label51.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label51.Location = New System.Drawing.Point(70, 62)
        Label51.Margin = New System.Windows.Forms.Padding(0)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(22, 21)
        Label51.TabIndex = 56
        Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Label50.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label50.AutoSize = True
        Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label50.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label50.Location = New System.Drawing.Point(47, 62)
        Label50.Margin = New System.Windows.Forms.Padding(0)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(22, 21)
        Label50.TabIndex = 55
        Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Label49.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label49.AutoSize = True
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label49.Location = New System.Drawing.Point(24, 62)
        Label49.Margin = New System.Windows.Forms.Padding(0)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(22, 21)
        Label49.TabIndex = 54
        Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Label48.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label48.AutoSize = True
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label48.Location = New System.Drawing.Point(1, 62)
        Label48.Margin = New System.Windows.Forms.Padding(0)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(22, 21)
        Label48.TabIndex = 53
        Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Label47.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label47.AutoSize = True
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label47.Location = New System.Drawing.Point(323, 23)
        Label47.Margin = New System.Windows.Forms.Padding(0)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(40, 21)
        Label47.TabIndex = 52
        Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Label46.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label46.AutoSize = True
        Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label46.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label46.Location = New System.Drawing.Point(300, 23)
        Label46.Margin = New System.Windows.Forms.Padding(0)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(22, 21)
        Label46.TabIndex = 51
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Label45.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label45.AutoSize = True
        Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label45.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label45.Location = New System.Drawing.Point(277, 23)
        Label45.Margin = New System.Windows.Forms.Padding(0)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(22, 21)
        Label45.TabIndex = 50
        Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Label44.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label44.AutoSize = True
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label44.Location = New System.Drawing.Point(254, 23)
        Label44.Margin = New System.Windows.Forms.Padding(0)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(22, 21)
        Label44.TabIndex = 49
        Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Label43.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label43.AutoSize = True
        Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label43.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label43.Location = New System.Drawing.Point(231, 23)
        Label43.Margin = New System.Windows.Forms.Padding(0)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(22, 21)
        Label43.TabIndex = 48
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Label41.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label41.AutoSize = True
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label41.Location = New System.Drawing.Point(185, 23)
        Label41.Margin = New System.Windows.Forms.Padding(0)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(22, 21)
        Label41.TabIndex = 46
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Label40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label40.AutoSize = True
        Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label40.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label40.Location = New System.Drawing.Point(162, 23)
        Label40.Margin = New System.Windows.Forms.Padding(0)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(22, 21)
        Label40.TabIndex = 45
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Label39.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label39.AutoSize = True
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label39.Location = New System.Drawing.Point(139, 23)
        Label39.Margin = New System.Windows.Forms.Padding(0)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(22, 21)
        Label39.TabIndex = 44
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Label38.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label38.AutoSize = True
        Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label38.Location = New System.Drawing.Point(116, 23)
        Label38.Margin = New System.Windows.Forms.Padding(0)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(22, 21)
        Label38.TabIndex = 43
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Label37.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label37.AutoSize = True
        Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label37.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label37.Location = New System.Drawing.Point(93, 23)
        Label37.Margin = New System.Windows.Forms.Padding(0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(22, 21)
        Label37.TabIndex = 42
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Label36.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label36.AutoSize = True
        Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label36.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label36.Location = New System.Drawing.Point(70, 23)
        Label36.Margin = New System.Windows.Forms.Padding(0)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(22, 21)
        Label36.TabIndex = 41
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Label35.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label35.AutoSize = True
        Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label35.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label35.Location = New System.Drawing.Point(47, 23)
        Label35.Margin = New System.Windows.Forms.Padding(0)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(22, 21)
        Label35.TabIndex = 40
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Label34.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label34.AutoSize = True
        Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label34.Location = New System.Drawing.Point(24, 23)
        Label34.Margin = New System.Windows.Forms.Padding(0)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(22, 21)
        Label34.TabIndex = 39
        Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Label33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label33.AutoSize = True
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label33.Location = New System.Drawing.Point(1, 23)
        Label33.Margin = New System.Windows.Forms.Padding(0)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(22, 21)
        Label33.TabIndex = 38
        Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Label29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label29.AutoSize = True
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel6.SetColumnSpan(Label29, 3)
        Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label29.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Label29.Location = New System.Drawing.Point(1, 1)
        Label29.Margin = New System.Windows.Forms.Padding(0)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(68, 21)
        Label29.TabIndex = 34
        Label29.Text = "先攻"
        Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label14.AutoSize = True
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label14.Location = New System.Drawing.Point(1, 45)
        Label14.Margin = New System.Windows.Forms.Padding(0)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(22, 16)
        Label14.TabIndex = 19
        Label14.Text = "1"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label15.AutoSize = True
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label15.Location = New System.Drawing.Point(24, 45)
        Label15.Margin = New System.Windows.Forms.Padding(0)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(22, 16)
        Label15.TabIndex = 20
        Label15.Text = "2"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label16.AutoSize = True
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label16.Location = New System.Drawing.Point(47, 45)
        Label16.Margin = New System.Windows.Forms.Padding(0)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(22, 16)
        Label16.TabIndex = 21
        Label16.Text = "3"
        Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label17.AutoSize = True
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label17.Location = New System.Drawing.Point(70, 45)
        Label17.Margin = New System.Windows.Forms.Padding(0)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(22, 16)
        Label17.TabIndex = 22
        Label17.Text = "4"
        Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Label18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label18.AutoSize = True
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label18.Location = New System.Drawing.Point(93, 45)
        Label18.Margin = New System.Windows.Forms.Padding(0)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(22, 16)
        Label18.TabIndex = 23
        Label18.Text = "5"
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label19.AutoSize = True
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label19.Location = New System.Drawing.Point(116, 45)
        Label19.Margin = New System.Windows.Forms.Padding(0)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(22, 16)
        Label19.TabIndex = 24
        Label19.Text = "6"
        Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label20.AutoSize = True
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label20.Location = New System.Drawing.Point(139, 45)
        Label20.Margin = New System.Windows.Forms.Padding(0)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(22, 16)
        Label20.TabIndex = 25
        Label20.Text = "7"
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Label21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label21.AutoSize = True
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label21.Location = New System.Drawing.Point(162, 45)
        Label21.Margin = New System.Windows.Forms.Padding(0)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(22, 16)
        Label21.TabIndex = 26
        Label21.Text = "8"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label22.AutoSize = True
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label22.Location = New System.Drawing.Point(185, 45)
        Label22.Margin = New System.Windows.Forms.Padding(0)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(22, 16)
        Label22.TabIndex = 27
        Label22.Text = "9"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Label23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label23.AutoSize = True
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label23.Location = New System.Drawing.Point(208, 45)
        Label23.Margin = New System.Windows.Forms.Padding(0)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(22, 16)
        Label23.TabIndex = 28
        Label23.Text = "10"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Label24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label24.AutoSize = True
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label24.Location = New System.Drawing.Point(231, 45)
        Label24.Margin = New System.Windows.Forms.Padding(0)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(22, 16)
        Label24.TabIndex = 29
        Label24.Text = "11"
        Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label25.AutoSize = True
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label25.Location = New System.Drawing.Point(254, 45)
        Label25.Margin = New System.Windows.Forms.Padding(0)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(22, 16)
        Label25.TabIndex = 30
        Label25.Text = "12"
        Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label26.AutoSize = True
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label26.Location = New System.Drawing.Point(277, 45)
        Label26.Margin = New System.Windows.Forms.Padding(0)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(22, 16)
        Label26.TabIndex = 31
        Label26.Text = "13"
        Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Label27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label27.AutoSize = True
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label27.Location = New System.Drawing.Point(300, 45)
        Label27.Margin = New System.Windows.Forms.Padding(0)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(22, 16)
        Label27.TabIndex = 32
        Label27.Text = "14"
        Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label28.AutoSize = True
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label28.Location = New System.Drawing.Point(323, 45)
        Label28.Margin = New System.Windows.Forms.Padding(0)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(40, 16)
        Label28.TabIndex = 33
        Label28.Text = "合計"
        Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Label30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label30.AutoSize = True
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel6.SetColumnSpan(Label30, 3)
        Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label30.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Label30.Location = New System.Drawing.Point(1, 84)
        Label30.Margin = New System.Windows.Forms.Padding(0)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(68, 21)
        Label30.TabIndex = 35
        Label30.Text = "後攻"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TeamCombo1
        '
        TeamCombo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.SetColumnSpan(TeamCombo1, 10)
        TeamCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        TeamCombo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        TeamCombo1.FormattingEnabled = True
        TeamCombo1.Location = New System.Drawing.Point(70, 84)
        TeamCombo1.Margin = New System.Windows.Forms.Padding(0)
        TeamCombo1.Name = "TeamCombo1"
        TeamCombo1.Size = New System.Drawing.Size(229, 21)
        TeamCombo1.TabIndex = 23
        TeamCombo1.TabStop = False
        '
        'Label42
        '
        Label42.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Label42.AutoSize = True
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label42.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label42.Location = New System.Drawing.Point(208, 23)
        Label42.Margin = New System.Windows.Forms.Padding(0)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(22, 21)
        Label42.TabIndex = 47
        Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel7
        '
        TableLayoutPanel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel7.ColumnCount = 1
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel7.Controls.Add(GameStart, 0, 0)
        TableLayoutPanel7.Controls.Add(GameStop, 0, 1)
        TableLayoutPanel7.Controls.Add(GameEnd, 0, 2)
        TableLayoutPanel7.Enabled = False
        TableLayoutPanel7.Location = New System.Drawing.Point(810, 32)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 3
        TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel7.Size = New System.Drawing.Size(103, 105)
        TableLayoutPanel7.TabIndex = 19
        '
        'GameStart
        '
        GameStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GameStart.Enabled = False
        GameStart.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GameStart.Location = New System.Drawing.Point(3, 0)
        GameStart.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        GameStart.Name = "GameStart"
        GameStart.Size = New System.Drawing.Size(97, 29)
        GameStart.TabIndex = 0
        GameStart.TabStop = False
        GameStart.Text = "試合開始(&G)"
        GameStart.UseVisualStyleBackColor = True
        '
        'GameStop
        '
        GameStop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GameStop.Enabled = False
        GameStop.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GameStop.Location = New System.Drawing.Point(3, 35)
        GameStop.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        GameStop.Name = "GameStop"
        GameStop.Size = New System.Drawing.Size(97, 29)
        GameStop.TabIndex = 1
        GameStop.TabStop = False
        GameStop.Text = "中断(&X)"
        GameStop.UseVisualStyleBackColor = True
        '
        'GameEnd
        '
        GameEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GameEnd.Enabled = False
        GameEnd.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GameEnd.Location = New System.Drawing.Point(3, 70)
        GameEnd.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        GameEnd.Name = "GameEnd"
        GameEnd.Size = New System.Drawing.Size(97, 29)
        GameEnd.TabIndex = 2
        GameEnd.TabStop = False
        GameEnd.Text = "試合終了(&E)"
        GameEnd.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel8.ColumnCount = 4
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel8.Controls.Add(ExitButton0, 0, 0)
        TableLayoutPanel8.Controls.Add(Combo09, 2, 11)
        TableLayoutPanel8.Controls.Add(Combo08, 2, 10)
        TableLayoutPanel8.Controls.Add(Combo07, 2, 9)
        TableLayoutPanel8.Controls.Add(Combo06, 2, 8)
        TableLayoutPanel8.Controls.Add(Combo05, 2, 7)
        TableLayoutPanel8.Controls.Add(Combo04, 2, 6)
        TableLayoutPanel8.Controls.Add(Combo03, 2, 5)
        TableLayoutPanel8.Controls.Add(Combo02, 2, 4)
        TableLayoutPanel8.Controls.Add(Combo01, 2, 3)
        TableLayoutPanel8.Controls.Add(Combo00, 2, 2)
        TableLayoutPanel8.Controls.Add(ComboBox01, 3, 3)
        TableLayoutPanel8.Controls.Add(Label96, 3, 1)
        TableLayoutPanel8.Controls.Add(Label95, 2, 1)
        TableLayoutPanel8.Controls.Add(Label94, 1, 1)
        TableLayoutPanel8.Controls.Add(Label93, 0, 1)
        TableLayoutPanel8.Controls.Add(ComboBox04, 3, 6)
        TableLayoutPanel8.Controls.Add(ComboBox05, 3, 7)
        TableLayoutPanel8.Controls.Add(ComboBox06, 3, 8)
        TableLayoutPanel8.Controls.Add(ComboBox07, 3, 9)
        TableLayoutPanel8.Controls.Add(ComboBox08, 3, 10)
        TableLayoutPanel8.Controls.Add(ComboBox09, 3, 11)
        TableLayoutPanel8.Controls.Add(ComboBox03, 3, 5)
        TableLayoutPanel8.Controls.Add(ComboBox02, 3, 4)
        TableLayoutPanel8.Controls.Add(ComboBox00, 3, 2)
        TableLayoutPanel8.Controls.Add(Label63, 0, 2)
        TableLayoutPanel8.Controls.Add(Label64, 0, 3)
        TableLayoutPanel8.Controls.Add(Label65, 0, 4)
        TableLayoutPanel8.Controls.Add(Label66, 0, 5)
        TableLayoutPanel8.Controls.Add(Label67, 0, 6)
        TableLayoutPanel8.Controls.Add(Label68, 0, 7)
        TableLayoutPanel8.Controls.Add(Label69, 0, 8)
        TableLayoutPanel8.Controls.Add(Label70, 0, 9)
        TableLayoutPanel8.Controls.Add(Label71, 0, 10)
        TableLayoutPanel8.Controls.Add(Label72, 0, 11)
        TableLayoutPanel8.Controls.Add(Label98, 2, 0)
        TableLayoutPanel8.Controls.Add(pComboBox00, 1, 2)
        TableLayoutPanel8.Controls.Add(pComboBox01, 1, 3)
        TableLayoutPanel8.Controls.Add(pComboBox02, 1, 4)
        TableLayoutPanel8.Controls.Add(pComboBox03, 1, 5)
        TableLayoutPanel8.Controls.Add(pComboBox04, 1, 6)
        TableLayoutPanel8.Controls.Add(pComboBox05, 1, 7)
        TableLayoutPanel8.Controls.Add(pComboBox06, 1, 8)
        TableLayoutPanel8.Controls.Add(pComboBox07, 1, 9)
        TableLayoutPanel8.Controls.Add(pComboBox08, 1, 10)
        TableLayoutPanel8.Controls.Add(pComboBox09, 1, 11)
        TableLayoutPanel8.Location = New System.Drawing.Point(12, 255)
        TableLayoutPanel8.Name = "TableLayoutPanel8"
        TableLayoutPanel8.RowCount = 12
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        TableLayoutPanel8.Size = New System.Drawing.Size(230, 288)
        TableLayoutPanel8.TabIndex = 20
        TableLayoutPanel8.Visible = False
        '
        'ExitButton0
        '
        ExitButton0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        TableLayoutPanel8.SetColumnSpan(ExitButton0, 2)
        ExitButton0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        ExitButton0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ExitButton0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        ExitButton0.Location = New System.Drawing.Point(1, 1)
        ExitButton0.Margin = New System.Windows.Forms.Padding(0)
        ExitButton0.Name = "ExitButton0"
        ExitButton0.Size = New System.Drawing.Size(73, 27)
        ExitButton0.TabIndex = 75
        ExitButton0.TabStop = False
        ExitButton0.Text = "先攻"
        ExitButton0.UseVisualStyleBackColor = True
        '
        'Combo09
        '
        Combo09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo09.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo09.FormattingEnabled = True
        Combo09.Location = New System.Drawing.Point(75, 264)
        Combo09.Margin = New System.Windows.Forms.Padding(0)
        Combo09.Name = "Combo09"
        Combo09.Size = New System.Drawing.Size(108, 21)
        Combo09.TabIndex = 30
        Combo09.TabStop = False
        '
        'Combo08
        '
        Combo08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo08.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo08.FormattingEnabled = True
        Combo08.Location = New System.Drawing.Point(75, 241)
        Combo08.Margin = New System.Windows.Forms.Padding(0)
        Combo08.Name = "Combo08"
        Combo08.Size = New System.Drawing.Size(108, 21)
        Combo08.TabIndex = 27
        Combo08.TabStop = False
        '
        'Combo07
        '
        Combo07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo07.FormattingEnabled = True
        Combo07.Location = New System.Drawing.Point(75, 218)
        Combo07.Margin = New System.Windows.Forms.Padding(0)
        Combo07.Name = "Combo07"
        Combo07.Size = New System.Drawing.Size(108, 21)
        Combo07.TabIndex = 24
        Combo07.TabStop = False
        '
        'Combo06
        '
        Combo06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo06.FormattingEnabled = True
        Combo06.Location = New System.Drawing.Point(75, 195)
        Combo06.Margin = New System.Windows.Forms.Padding(0)
        Combo06.Name = "Combo06"
        Combo06.Size = New System.Drawing.Size(108, 21)
        Combo06.TabIndex = 21
        Combo06.TabStop = False
        '
        'Combo05
        '
        Combo05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo05.FormattingEnabled = True
        Combo05.Location = New System.Drawing.Point(75, 172)
        Combo05.Margin = New System.Windows.Forms.Padding(0)
        Combo05.Name = "Combo05"
        Combo05.Size = New System.Drawing.Size(108, 21)
        Combo05.TabIndex = 18
        Combo05.TabStop = False
        '
        'Combo04
        '
        Combo04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo04.FormattingEnabled = True
        Combo04.Location = New System.Drawing.Point(75, 149)
        Combo04.Margin = New System.Windows.Forms.Padding(0)
        Combo04.Name = "Combo04"
        Combo04.Size = New System.Drawing.Size(108, 21)
        Combo04.TabIndex = 15
        Combo04.TabStop = False
        '
        'Combo03
        '
        Combo03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo03.FormattingEnabled = True
        Combo03.Location = New System.Drawing.Point(75, 126)
        Combo03.Margin = New System.Windows.Forms.Padding(0)
        Combo03.Name = "Combo03"
        Combo03.Size = New System.Drawing.Size(108, 21)
        Combo03.TabIndex = 12
        Combo03.TabStop = False
        '
        'Combo02
        '
        Combo02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo02.FormattingEnabled = True
        Combo02.Location = New System.Drawing.Point(75, 103)
        Combo02.Margin = New System.Windows.Forms.Padding(0)
        Combo02.Name = "Combo02"
        Combo02.Size = New System.Drawing.Size(108, 21)
        Combo02.TabIndex = 9
        Combo02.TabStop = False
        '
        'Combo01
        '
        Combo01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Combo01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Combo01.FormattingEnabled = True
        Combo01.Location = New System.Drawing.Point(75, 80)
        Combo01.Margin = New System.Windows.Forms.Padding(0)
        Combo01.Name = "Combo01"
        Combo01.Size = New System.Drawing.Size(108, 21)
        Combo01.TabIndex = 6
        Combo01.TabStop = False
        '
        'Combo00
        '
        Combo00.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Combo00.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Combo00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub

End Class
