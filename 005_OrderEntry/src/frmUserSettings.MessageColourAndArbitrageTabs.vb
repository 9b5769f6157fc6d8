Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Me.lblNoChange_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblNoChange_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoChange_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChange_Fill_ForeColor.Location = New System.Drawing.Point(64, 56)
        Me.lblNoChange_Fill_ForeColor.Name = "lblNoChange_Fill_ForeColor"
        Me.lblNoChange_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblNoChange_Fill_ForeColor.TabIndex = 1
        Me.lblNoChange_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChange_Fill_BackColor
        '
        Me.lblNoChange_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblNoChange_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoChange_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChange_Fill_BackColor.Location = New System.Drawing.Point(64, 32)
        Me.lblNoChange_Fill_BackColor.Name = "lblNoChange_Fill_BackColor"
        Me.lblNoChange_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblNoChange_Fill_BackColor.TabIndex = 0
        Me.lblNoChange_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(4, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "ForeColor"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(4, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "BackColor"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChangeOnlyFont
        '
        Me.lblNoChangeOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblNoChangeOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChangeOnlyFont.Location = New System.Drawing.Point(320, 32)
        Me.lblNoChangeOnlyFont.Name = "lblNoChangeOnlyFont"
        Me.lblNoChangeOnlyFont.Size = New System.Drawing.Size(88, 20)
        Me.lblNoChangeOnlyFont.TabIndex = 9
        Me.lblNoChangeOnlyFont.Text = "Preview"
        Me.lblNoChangeOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpUpColors
        '
        Me.grpUpColors.BackColor = System.Drawing.SystemColors.Control
        Me.grpUpColors.Controls.Add(Me.lblUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Font_FontColor)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_ForeColor)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_BackColor)
        Me.grpUpColors.Controls.Add(Me.Label3)
        Me.grpUpColors.Controls.Add(Me.Label4)
        Me.grpUpColors.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUpColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUpColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpUpColors.Location = New System.Drawing.Point(0, 80)
        Me.grpUpColors.Name = "grpUpColors"
        Me.grpUpColors.Size = New System.Drawing.Size(416, 80)
        Me.grpUpColors.SkipBackColorOverride = False
        Me.grpUpColors.SkipFontOverride = False
        Me.grpUpColors.SkipForeColorOverride = False
        Me.grpUpColors.TabIndex = 2
        Me.grpUpColors.TabStop = False
        Me.grpUpColors.Text = "Up Colors"
        '
        'lblUpOnlyFont
        '
        Me.lblUpOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblUpOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpOnlyFont.Location = New System.Drawing.Point(320, 30)
        Me.lblUpOnlyFont.Name = "lblUpOnlyFont"
        Me.lblUpOnlyFont.Size = New System.Drawing.Size(88, 20)
        Me.lblUpOnlyFont.TabIndex = 9
        Me.lblUpOnlyFont.Text = "Preview"
        Me.lblUpOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpFill
        '
        Me.lblUpFill.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblUpFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpFill.Location = New System.Drawing.Point(112, 30)
        Me.lblUpFill.Name = "lblUpFill"
        Me.lblUpFill.Size = New System.Drawing.Size(96, 20)
        Me.lblUpFill.TabIndex = 7
        Me.lblUpFill.Text = "Preview"
        Me.lblUpFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Font_FontColor
        '
        Me.lblUp_Font_FontColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblUp_Font_FontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Font_FontColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Font_FontColor.Location = New System.Drawing.Point(272, 30)
        Me.lblUp_Font_FontColor.Name = "lblUp_Font_FontColor"
        Me.lblUp_Font_FontColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Font_FontColor.TabIndex = 5
        Me.lblUp_Font_FontColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleUpOnlyFont
        '
        Me.lblTitleUpOnlyFont.AutoSize = True
        Me.lblTitleUpOnlyFont.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleUpOnlyFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleUpOnlyFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleUpOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleUpOnlyFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleUpOnlyFont.Location = New System.Drawing.Point(216, 8)
        Me.lblTitleUpOnlyFont.Name = "lblTitleUpOnlyFont"
        Me.lblTitleUpOnlyFont.Size = New System.Drawing.Size(55, 19)
        Me.lblTitleUpOnlyFont.SkipBackColorOverride = False
        Me.lblTitleUpOnlyFont.SkipFontOverride = False
        Me.lblTitleUpOnlyFont.SkipForeColorOverride = False
        Me.lblTitleUpOnlyFont.TabIndex = 6
        Me.lblTitleUpOnlyFont.Text = "Only Font"
        Me.lblTitleUpOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleUpFill
        '
        Me.lblTitleUpFill.AutoSize = True
        Me.lblTitleUpFill.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleUpFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleUpFill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleUpFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleUpFill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleUpFill.Location = New System.Drawing.Point(64, 8)
        Me.lblTitleUpFill.Name = "lblTitleUpFill"
        Me.lblTitleUpFill.Size = New System.Drawing.Size(49, 19)
        Me.lblTitleUpFill.SkipBackColorOverride = False
        Me.lblTitleUpFill.SkipFontOverride = False
        Me.lblTitleUpFill.SkipForeColorOverride = False
        Me.lblTitleUpFill.TabIndex = 4
        Me.lblTitleUpFill.Text = "Fill Style"
        Me.lblTitleUpFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Fill_ForeColor
        '
        Me.lblUp_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblUp_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Fill_ForeColor.Location = New System.Drawing.Point(64, 56)
        Me.lblUp_Fill_ForeColor.Name = "lblUp_Fill_ForeColor"
        Me.lblUp_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Fill_ForeColor.TabIndex = 1
        Me.lblUp_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Fill_BackColor
        '
        Me.lblUp_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblUp_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Fill_BackColor.Location = New System.Drawing.Point(64, 30)
        Me.lblUp_Fill_BackColor.Name = "lblUp_Fill_BackColor"
        Me.lblUp_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Fill_BackColor.TabIndex = 0
        Me.lblUp_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "BackColor"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ForeColor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpGridBackground
        '
        Me.grpGridBackground.BackColor = System.Drawing.SystemColors.Control
        Me.grpGridBackground.Controls.Add(Me.lblCellSelect)
        Me.grpGridBackground.Controls.Add(Me.lblRowSelect)
        Me.grpGridBackground.Controls.Add(Me.lblGridLines)
        Me.grpGridBackground.Controls.Add(Me.Label11)
        Me.grpGridBackground.Controls.Add(Me.lblFont)
        Me.grpGridBackground.Controls.Add(Me.Label10)
        Me.grpGridBackground.Controls.Add(Me.Label9)
        Me.grpGridBackground.Controls.Add(Me.Label2)
        Me.grpGridBackground.Controls.Add(Me.Label1)
        Me.grpGridBackground.Controls.Add(Me.lblGridFill)
        Me.grpGridBackground.Controls.Add(Me.lblGridBG_Fill_ForeColor)
        Me.grpGridBackground.Controls.Add(Me.lblGridBG_Fill_BackColor)
        Me.grpGridBackground.Controls.Add(Me.CmpLabel1)
        Me.grpGridBackground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpGridBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpGridBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpGridBackground.Location = New System.Drawing.Point(2, 8)
        Me.grpGridBackground.Name = "grpGridBackground"
        Me.grpGridBackground.Size = New System.Drawing.Size(414, 72)
        Me.grpGridBackground.SkipBackColorOverride = False
        Me.grpGridBackground.SkipFontOverride = False
        Me.grpGridBackground.SkipForeColorOverride = False
        Me.grpGridBackground.TabIndex = 1
        Me.grpGridBackground.TabStop = False
        Me.grpGridBackground.Text = "Grid BackGround Colors"
        '
        'lblCellSelect
        '
        Me.lblCellSelect.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblCellSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCellSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCellSelect.Location = New System.Drawing.Point(272, 16)
        Me.lblCellSelect.Name = "lblCellSelect"
        Me.lblCellSelect.Size = New System.Drawing.Size(40, 20)
        Me.lblCellSelect.TabIndex = 13
        Me.lblCellSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRowSelect
        '
        Me.lblRowSelect.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblRowSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRowSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowSelect.Location = New System.Drawing.Point(176, 16)
        Me.lblRowSelect.Name = "lblRowSelect"
        Me.lblRowSelect.Size = New System.Drawing.Size(40, 20)
        Me.lblRowSelect.TabIndex = 0
        Me.lblRowSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridLines
        '
        Me.lblGridLines.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblGridLines.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridLines.Location = New System.Drawing.Point(176, 40)
        Me.lblGridLines.Name = "lblGridLines"
        Me.lblGridLines.Size = New System.Drawing.Size(40, 20)
        Me.lblGridLines.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(119, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Grid Lines"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.Location = New System.Drawing.Point(272, 40)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(136, 20)
        Me.lblFont.TabIndex = 10
        Me.lblFont.Text = "Display Test"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(216, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 16)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = False
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "FONT"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(115, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 16)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Row Select"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "ForeColor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "BackColor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridFill
        '
        Me.lblGridFill.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblGridFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridFill.Location = New System.Drawing.Point(320, 16)
        Me.lblGridFill.Name = "lblGridFill"
        Me.lblGridFill.Size = New System.Drawing.Size(88, 20)
        Me.lblGridFill.TabIndex = 5
        Me.lblGridFill.Text = "Preview"
        Me.lblGridFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridBG_Fill_ForeColor
        '
        Me.lblGridBG_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblGridBG_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridBG_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridBG_Fill_ForeColor.Location = New System.Drawing.Point(64, 40)
        Me.lblGridBG_Fill_ForeColor.Name = "lblGridBG_Fill_ForeColor"
        Me.lblGridBG_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblGridBG_Fill_ForeColor.TabIndex = 1
        Me.lblGridBG_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridBG_Fill_BackColor
        '
        Me.lblGridBG_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblGridBG_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridBG_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridBG_Fill_BackColor.Location = New System.Drawing.Point(64, 16)
        Me.lblGridBG_Fill_BackColor.Name = "lblGridBG_Fill_BackColor"
        Me.lblGridBG_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblGridBG_Fill_BackColor.TabIndex = 0
        Me.lblGridBG_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(216, 16)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(55, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 14
        Me.CmpLabel1.Text = "CellSelect"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tapListColourSettings
        '
        Me.tapListColourSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapListColourSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapListColourSettings.Controls.Add(Me.ctlSplitter)
        Me.tapListColourSettings.Controls.Add(Me.tabColorCustomization)
        Me.tapListColourSettings.Controls.Add(Me.lstFormName)
        Me.tapListColourSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapListColourSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapListColourSettings.Location = New System.Drawing.Point(4, 46)
        Me.tapListColourSettings.MyText = "List View Colour Settings  "
        Me.tapListColourSettings.Name = "tapListColourSettings"
        Me.tapListColourSettings.ShowCloseButton = False
        Me.tapListColourSettings.Size = New System.Drawing.Size(626, 382)
        Me.tapListColourSettings.TabIndex = 7
        Me.tapListColourSettings.Text = "List View Colour Settings  "
        '
        'ctlSplitter
        '
        Me.ctlSplitter.Location = New System.Drawing.Point(160, 0)
        Me.ctlSplitter.Name = "ctlSplitter"
        Me.ctlSplitter.Size = New System.Drawing.Size(3, 382)
        Me.ctlSplitter.TabIndex = 9
        Me.ctlSplitter.TabStop = False
        '
        'tabColorCustomization
        '
        Me.tabColorCustomization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabColorCustomization.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabColorCustomization.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabColorCustomization.Location = New System.Drawing.Point(160, 0)
        Me.tabColorCustomization.Name = "tabColorCustomization"
        Me.tabColorCustomization.SelectedIndex = 0
        Me.tabColorCustomization.Size = New System.Drawing.Size(466, 382)
        Me.tabColorCustomization.TabIndex = 8
        '
        'lstFormName
        '
        Me.lstFormName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstFormName.Location = New System.Drawing.Point(0, 0)
        Me.lstFormName.Name = "lstFormName"
        Me.lstFormName.Size = New System.Drawing.Size(160, 382)
        Me.lstFormName.TabIndex = 5
        '
        'tapMessageColor
        '
        Me.tapMessageColor.BackColor = System.Drawing.SystemColors.Control
        Me.tapMessageColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMessageColor.Controls.Add(Me.grpConfirmationMessage)
        Me.tapMessageColor.Controls.Add(Me.lblSETInteractiveFont)
        Me.tapMessageColor.Controls.Add(Me.lblInteractiveFont)
        Me.tapMessageColor.Controls.Add(Me.grpTradeMessage)
        Me.tapMessageColor.Controls.Add(Me.grpTradeTicker)
        Me.tapMessageColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMessageColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMessageColor.Location = New System.Drawing.Point(4, 46)
        Me.tapMessageColor.MyText = " Broadcast Message Colour  "
        Me.tapMessageColor.Name = "tapMessageColor"
        Me.tapMessageColor.ShowCloseButton = False
        Me.tapMessageColor.Size = New System.Drawing.Size(626, 382)
        Me.tapMessageColor.TabIndex = 3
        Me.tapMessageColor.Text = " Broadcast Message Colour  "
        '
        'grpConfirmationMessage
        '
        Me.grpConfirmationMessage.BackColor = System.Drawing.SystemColors.Control
        Me.grpConfirmationMessage.Controls.Add(Me.lblSellConfirmMsgColor)
        Me.grpConfirmationMessage.Controls.Add(Me.lblSellConfirmMsgColorLabel)
        Me.grpConfirmationMessage.Controls.Add(Me.lblBuyConfirmMsgColor)
        Me.grpConfirmationMessage.Controls.Add(Me.lblBuyConfirmMsgColorLabel)
        Me.grpConfirmationMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpConfirmationMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpConfirmationMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpConfirmationMessage.Location = New System.Drawing.Point(8, 16)
        Me.grpConfirmationMessage.Name = "grpConfirmationMessage"
        Me.grpConfirmationMessage.Size = New System.Drawing.Size(568, 78)
        Me.grpConfirmationMessage.SkipBackColorOverride = False
        Me.grpConfirmationMessage.SkipFontOverride = False
        Me.grpConfirmationMessage.SkipForeColorOverride = False
        Me.grpConfirmationMessage.TabIndex = 28
        Me.grpConfirmationMessage.TabStop = False
        Me.grpConfirmationMessage.Text = "Confirmation Message Colours"
        '
        'grpTradeMessage
        '
        Me.grpTradeMessage.BackColor = System.Drawing.SystemColors.Control
        Me.grpTradeMessage.Controls.Add(Me.lblBuyTradeMsgColor)
        Me.grpTradeMessage.Controls.Add(Me.lblBUYTradeMsgColorLabel)
        Me.grpTradeMessage.Controls.Add(Me.lblSellTradeMsgColor)
        Me.grpTradeMessage.Controls.Add(Me.lblSELLTradeMsgColorLabel)
        Me.grpTradeMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTradeMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTradeMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpTradeMessage.Location = New System.Drawing.Point(8, 104)
        Me.grpTradeMessage.Name = "grpTradeMessage"
        Me.grpTradeMessage.Size = New System.Drawing.Size(568, 80)
        Me.grpTradeMessage.SkipBackColorOverride = False
        Me.grpTradeMessage.SkipFontOverride = False
        Me.grpTradeMessage.SkipForeColorOverride = False
        Me.grpTradeMessage.TabIndex = 29
        Me.grpTradeMessage.TabStop = False
        Me.grpTradeMessage.Text = "Trade Message Colours"
        '
        'grpTradeTicker
        '
        Me.grpTradeTicker.BackColor = System.Drawing.SystemColors.Control
        Me.grpTradeTicker.Controls.Add(Me.lblTickerBuyColor)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerSellColorLab)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerSellColor)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerBuyColorLab)
        Me.grpTradeTicker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTradeTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTradeTicker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpTradeTicker.Location = New System.Drawing.Point(8, 200)
        Me.grpTradeTicker.Name = "grpTradeTicker"
        Me.grpTradeTicker.Size = New System.Drawing.Size(568, 80)
        Me.grpTradeTicker.SkipBackColorOverride = False
        Me.grpTradeTicker.SkipFontOverride = False
        Me.grpTradeTicker.SkipForeColorOverride = False
        Me.grpTradeTicker.TabIndex = 30
        Me.grpTradeTicker.TabStop = False
        Me.grpTradeTicker.Text = "Trade Ticker Message Colours"
        '
        'lblTickerBuyColor
        '
        Me.lblTickerBuyColor.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblTickerBuyColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblTickerBuyColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTickerBuyColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTickerBuyColor.Location = New System.Drawing.Point(344, 16)
        Me.lblTickerBuyColor.Name = "lblTickerBuyColor"
        Me.lblTickerBuyColor.Size = New System.Drawing.Size(40, 24)
        Me.lblTickerBuyColor.TabIndex = 27
        Me.lblTickerBuyColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTickerSellColorLab
        '
        Me.lblTickerSellColorLab.AutoSize = True
        Me.lblTickerSellColorLab.BackColor = System.Drawing.SystemColors.Control
        Me.lblTickerSellColorLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerSellColorLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerSellColorLab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTickerSellColorLab.Location = New System.Drawing.Point(40, 48)
        Me.lblTickerSellColorLab.Name = "lblTickerSellColorLab"
        Me.lblTickerSellColorLab.Size = New System.Drawing.Size(126, 16)
        Me.lblTickerSellColorLab.SkipBackColorOverride = False
        Me.lblTickerSellColorLab.SkipFontOverride = False
        Me.lblTickerSellColorLab.SkipForeColorOverride = False
        Me.lblTickerSellColorLab.TabIndex = 25
        Me.lblTickerSellColorLab.Text = "Trade Ticker Sell Colour"
        Me.lblTickerSellColorLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTickerSellColor
        '
        Me.lblTickerSellColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblTickerSellColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTickerSellColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTickerSellColor.Location = New System.Drawing.Point(344, 48)
        Me.lblTickerSellColor.Name = "lblTickerSellColor"
        Me.lblTickerSellColor.Size = New System.Drawing.Size(40, 24)
        Me.lblTickerSellColor.TabIndex = 26
        Me.lblTickerSellColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTickerBuyColorLab
        '
        Me.lblTickerBuyColorLab.AutoSize = True
        Me.lblTickerBuyColorLab.BackColor = System.Drawing.SystemColors.Control
        Me.lblTickerBuyColorLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerBuyColorLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerBuyColorLab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTickerBuyColorLab.Location = New System.Drawing.Point(40, 16)
        Me.lblTickerBuyColorLab.Name = "lblTickerBuyColorLab"
        Me.lblTickerBuyColorLab.Size = New System.Drawing.Size(127, 16)
        Me.lblTickerBuyColorLab.SkipBackColorOverride = False
        Me.lblTickerBuyColorLab.SkipFontOverride = False
        Me.lblTickerBuyColorLab.SkipForeColorOverride = False
        Me.lblTickerBuyColorLab.TabIndex = 24
        Me.lblTickerBuyColorLab.Text = "Trade Ticker Buy Colour"
        Me.lblTickerBuyColorLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tapArbitrage
        '
        Me.tapArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.tapArbitrage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderPrice)
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderValue)
        Me.tapArbitrage.Controls.Add(Me.txtArbitrageOrderFixedVolumeValue)
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderFixedOrder)
        Me.tapArbitrage.Controls.Add(Me.cboArbitrageOrderPrice)
        Me.tapArbitrage.Controls.Add(Me.cboArbitrageOrderVolume)
        Me.tapArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapArbitrage.Location = New System.Drawing.Point(4, 46)
        Me.tapArbitrage.MyText = "Arbitrage  "
        Me.tapArbitrage.Name = "tapArbitrage"
        Me.tapArbitrage.ShowCloseButton = False
        Me.tapArbitrage.Size = New System.Drawing.Size(626, 382)
        Me.tapArbitrage.TabIndex = 2
        Me.tapArbitrage.Text = "Arbitrage  "
        '
        'chkShowSquareOffButtons
        '
        Me.chkShowSquareOffButtons.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSquareOffButtons.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowSquareOffButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowSquareOffButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSquareOffButtons.Location = New System.Drawing.Point(16, 230)
        Me.chkShowSquareOffButtons.Name = "chkShowSquareOffButtons"
        Me.chkShowSquareOffButtons.Size = New System.Drawing.Size(264, 23)
        Me.chkShowSquareOffButtons.SkipBackColorOverride = False
        Me.chkShowSquareOffButtons.SkipFontOverride = False
        Me.chkShowSquareOffButtons.SkipForeColorOverride = False
        Me.chkShowSquareOffButtons.TabIndex = 49
        Me.chkShowSquareOffButtons.Text = "Show Square Off Buttons in NetPosition Book"
        '
        'frmUserSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 463)
        Me.Controls.Add(Me.tabUserSettings)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(424, 340)
        MyText = "User Settings"
        Me.Name = "frmUserSettings"
        Text = "User Settings"

        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.tabUserSettings, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUserSettings.ResumeLayout(False)
        Me.tapOrderSettings.ResumeLayout(False)
        Me.grpOrderConfirmation.ResumeLayout(False)
        Me.grpOrderBounds.ResumeLayout(False)
        Me.grpDefaultValues.ResumeLayout(False)
        Me.tapConnectionSettings.ResumeLayout(False)
        Me.tapGeneral.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.trkScripSearchSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapMBPColor.ResumeLayout(False)
        Me.grpMBPForeColor.ResumeLayout(False)
        Me.grpMBPBakColor.ResumeLayout(False)
        Me.tapMWColorSettings.ResumeLayout(False)
        Me.grpMarketWatchTicks.ResumeLayout(False)
        Me.grpDownColor.ResumeLayout(False)
        Me.grpNoChange.ResumeLayout(False)
        Me.grpUpColors.ResumeLayout(False)
        Me.grpGridBackground.ResumeLayout(False)
        Me.tapListColourSettings.ResumeLayout(False)
        Me.tapMessageColor.ResumeLayout(False)
        Me.grpConfirmationMessage.ResumeLayout(False)
        Me.grpTradeMessage.ResumeLayout(False)
        Me.grpTradeTicker.ResumeLayout(False)
        Me.tapArbitrage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
