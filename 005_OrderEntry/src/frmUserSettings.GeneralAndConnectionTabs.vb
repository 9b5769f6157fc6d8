Option Strict On

Partial Class frmUserSettings
    Inherits GUI.cmpForm

#Region "InitializeComponent"

    <DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        Me.chkControlOnOrderEntry.Text = "Control On Order Entry"
        Me.lblOrdKey2.AutoSize = True
        Me.lblOrdKey2.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdKey2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblOrdKey2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdKey2.Location = New System.Drawing.Point(120, 72)
        Me.lblOrdKey2.Name = "lblOrdKey2"
        Me.lblOrdKey2.Size = New System.Drawing.Size(65, 16)
        Me.lblOrdKey2.SkipBackColorOverride = False
        Me.lblOrdKey2.SkipFontOverride = False
        Me.lblOrdKey2.SkipForeColorOverride = False
        Me.lblOrdKey2.TabIndex = 51
        Me.lblOrdKey2.Text = "Second Key"
        Me.lblOrdKey2.Visible = False
        Me.txtOrdKey2.AutoSize = False
        Me.txtOrdKey2.BackColor = System.Drawing.Color.White
        Me.txtOrdKey2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtOrdKey2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdKey2.Location = New System.Drawing.Point(192, 72)
        Me.txtOrdKey2.MaxLength = 8
        Me.txtOrdKey2.Name = "txtOrdKey2"
        Me.txtOrdKey2.ReadOnly = True
        Me.txtOrdKey2.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey2.TabIndex = 50
        Me.txtOrdKey2.Text = ""
        Me.txtOrdKey2.Visible = False
        Me.lblOrdKey1.AutoSize = True
        Me.lblOrdKey1.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdKey1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblOrdKey1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdKey1.Location = New System.Drawing.Point(8, 72)
        Me.lblOrdKey1.Name = "lblOrdKey1"
        Me.lblOrdKey1.Size = New System.Drawing.Size(49, 16)
        Me.lblOrdKey1.SkipBackColorOverride = False
        Me.lblOrdKey1.SkipFontOverride = False
        Me.lblOrdKey1.SkipForeColorOverride = False
        Me.lblOrdKey1.TabIndex = 49
        Me.lblOrdKey1.Text = "First Key"
        Me.lblOrdKey1.Visible = False
        Me.txtOrdKey1.AutoSize = False
        Me.txtOrdKey1.BackColor = System.Drawing.Color.White
        Me.txtOrdKey1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtOrdKey1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdKey1.Location = New System.Drawing.Point(64, 72)
        Me.txtOrdKey1.MaxLength = 8
        Me.txtOrdKey1.Name = "txtOrdKey1"
        Me.txtOrdKey1.ReadOnly = True
        Me.txtOrdKey1.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey1.TabIndex = 48
        Me.txtOrdKey1.Text = ""
        Me.txtOrdKey1.Visible = False
        Me.grpOrderBounds.BackColor = System.Drawing.SystemColors.Control
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderQty)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.lblMinOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.txtMinOrderQuantity)
        Me.grpOrderBounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderBounds.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.grpOrderBounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOrderBounds.Location = New System.Drawing.Point(8, 6)
        Me.grpOrderBounds.Name = "grpOrderBounds"
        Me.grpOrderBounds.Size = New System.Drawing.Size(256, 90)
        Me.grpOrderBounds.SkipBackColorOverride = False
        Me.grpOrderBounds.SkipFontOverride = False
        Me.grpOrderBounds.SkipForeColorOverride = False
        Me.grpOrderBounds.TabIndex = 0
        Me.grpOrderBounds.TabStop = False
        Me.grpOrderBounds.Text = "Order Bounds"
        Me.lblMinOrderQuantity.AutoSize = True
        Me.lblMinOrderQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinOrderQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblMinOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinOrderQuantity.Location = New System.Drawing.Point(8, 57)
        Me.lblMinOrderQuantity.Name = "lblMinOrderQuantity"
        Me.lblMinOrderQuantity.Size = New System.Drawing.Size(127, 16)
        Me.lblMinOrderQuantity.SkipBackColorOverride = False
        Me.lblMinOrderQuantity.SkipFontOverride = False
        Me.lblMinOrderQuantity.SkipForeColorOverride = False
        Me.lblMinOrderQuantity.TabIndex = 46
        Me.lblMinOrderQuantity.Text = "Minimum Order Quantity"
        Me.txtMinOrderQuantity.AutoSize = False
        Me.txtMinOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMinOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtMinOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMinOrderQuantity.Location = New System.Drawing.Point(144, 57)
        Me.txtMinOrderQuantity.MaxLength = 8
        Me.txtMinOrderQuantity.Name = "txtMinOrderQuantity"
        Me.txtMinOrderQuantity.TabIndex = 2
        Me.txtMinOrderQuantity.Text = ""
        Me.grpDefaultValues.BackColor = System.Drawing.SystemColors.Control
        Me.grpDefaultValues.Controls.Add(Me.txtDQPercentage)
        Me.grpDefaultValues.Controls.Add(Me.chkDQInpercentage)
        Me.grpDefaultValues.Controls.Add(Me.chkUserDefaultProtectionPercentage)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultProtectionPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultQuantity)
        Me.grpDefaultValues.Controls.Add(Me.chkDefaultSelectProClient)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultPrice)
        Me.grpDefaultValues.Controls.Add(Me.chkAlwaysUseDefaultEx)
        Me.grpDefaultValues.Controls.Add(Me.cboDefaultExchnage)
        Me.grpDefaultValues.Controls.Add(Me.lblDefaultExchange)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultQty)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultDQ)
        Me.grpDefaultValues.Controls.Add(Me.chkUseOrderDefaultDQ)
        Me.grpDefaultValues.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDefaultValues.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.grpDefaultValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDefaultValues.Location = New System.Drawing.Point(280, 6)
        Me.grpDefaultValues.Name = "grpDefaultValues"
        Me.grpDefaultValues.Size = New System.Drawing.Size(272, 210)
        Me.grpDefaultValues.SkipBackColorOverride = False
        Me.grpDefaultValues.SkipFontOverride = False
        Me.grpDefaultValues.SkipForeColorOverride = False
        Me.grpDefaultValues.TabIndex = 12
        Me.grpDefaultValues.TabStop = False
        Me.grpDefaultValues.Text = "Default Values"
        Me.txtDQPercentage.AutoSize = False
        Me.txtDQPercentage.BackColor = System.Drawing.Color.White
        Me.txtDQPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDQPercentage.Enabled = False
        Me.txtDQPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtDQPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDQPercentage.Location = New System.Drawing.Point(213, 79)
        Me.txtDQPercentage.MaxLength = 8
        Me.txtDQPercentage.Name = "txtDQPercentage"
        Me.txtDQPercentage.Size = New System.Drawing.Size(55, 20)
        Me.txtDQPercentage.TabIndex = 15
        Me.txtDQPercentage.Text = ""
        Me.chkDQInpercentage.BackColor = System.Drawing.SystemColors.Control
        Me.chkDQInpercentage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDQInpercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkDQInpercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDQInpercentage.Location = New System.Drawing.Point(8, 80)
        Me.chkDQInpercentage.Name = "chkDQInpercentage"
        Me.chkDQInpercentage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDQInpercentage.Size = New System.Drawing.Size(192, 16)
        Me.chkDQInpercentage.SkipBackColorOverride = False
        Me.chkDQInpercentage.SkipFontOverride = False
        Me.chkDQInpercentage.SkipForeColorOverride = False
        Me.chkDQInpercentage.TabIndex = 14
        Me.chkDQInpercentage.Text = "Use Order Default DQ in % age"
        Me.chkUserDefaultProtectionPercentage.BackColor = System.Drawing.SystemColors.Control
        Me.chkUserDefaultProtectionPercentage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUserDefaultProtectionPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkUserDefaultProtectionPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUserDefaultProtectionPercentage.Location = New System.Drawing.Point(8, 152)
        Me.chkUserDefaultProtectionPercentage.Name = "chkUserDefaultProtectionPercentage"
        Me.chkUserDefaultProtectionPercentage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUserDefaultProtectionPercentage.Size = New System.Drawing.Size(152, 17)
        Me.chkUserDefaultProtectionPercentage.SkipBackColorOverride = False
        Me.chkUserDefaultProtectionPercentage.SkipFontOverride = False
        Me.chkUserDefaultProtectionPercentage.SkipForeColorOverride = False
        Me.chkUserDefaultProtectionPercentage.TabIndex = 8
        Me.chkUserDefaultProtectionPercentage.Text = "Use Default Prot. % age"
        Me.txtDefaultProtectionPrice.AutoSize = False
        Me.txtDefaultProtectionPrice.BackColor = System.Drawing.Color.White
        Me.txtDefaultProtectionPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultProtectionPrice.Enabled = False
        Me.txtDefaultProtectionPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtDefaultProtectionPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultProtectionPrice.Location = New System.Drawing.Point(168, 152)
        Me.txtDefaultProtectionPrice.MaxLength = 8
        Me.txtDefaultProtectionPrice.Name = "txtDefaultProtectionPrice"
        Me.txtDefaultProtectionPrice.TabIndex = 9
        Me.txtDefaultProtectionPrice.Text = ""
        Me.chkUseOrderDefaultPrice.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkUseOrderDefaultPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultPrice.Location = New System.Drawing.Point(8, 127)
        Me.chkUseOrderDefaultPrice.Name = "chkUseOrderDefaultPrice"
        Me.chkUseOrderDefaultPrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultPrice.Size = New System.Drawing.Size(152, 16)
        Me.chkUseOrderDefaultPrice.SkipBackColorOverride = False
        Me.chkUseOrderDefaultPrice.SkipFontOverride = False
        Me.chkUseOrderDefaultPrice.SkipForeColorOverride = False
        Me.chkUseOrderDefaultPrice.TabIndex = 6
        Me.chkUseOrderDefaultPrice.Text = "Use Order Default Price"
        Me.chkUseOrderDefaultQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultQuantity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkUseOrderDefaultQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultQuantity.Location = New System.Drawing.Point(8, 103)
        Me.chkUseOrderDefaultQuantity.Name = "chkUseOrderDefaultQuantity"
        Me.chkUseOrderDefaultQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultQuantity.Size = New System.Drawing.Size(152, 15)
        Me.chkUseOrderDefaultQuantity.SkipBackColorOverride = False
        Me.chkUseOrderDefaultQuantity.SkipFontOverride = False
        Me.chkUseOrderDefaultQuantity.SkipForeColorOverride = False
        Me.chkUseOrderDefaultQuantity.TabIndex = 4
        Me.chkUseOrderDefaultQuantity.Text = "Use Order Default Qty"
        Me.chkDefaultSelectProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultSelectProClient.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDefaultSelectProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkDefaultSelectProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefaultSelectProClient.Location = New System.Drawing.Point(8, 184)
        Me.chkDefaultSelectProClient.Name = "chkDefaultSelectProClient"
        Me.chkDefaultSelectProClient.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDefaultSelectProClient.Size = New System.Drawing.Size(256, 18)
        Me.chkDefaultSelectProClient.SkipBackColorOverride = False
        Me.chkDefaultSelectProClient.SkipFontOverride = False
        Me.chkDefaultSelectProClient.SkipForeColorOverride = False
        Me.chkDefaultSelectProClient.TabIndex = 10
        Me.chkDefaultSelectProClient.Text = "Default Select ProClient If Applicable"
        Me.txtDefaultPrice.AutoSize = False
        Me.txtDefaultPrice.BackColor = System.Drawing.Color.White
        Me.txtDefaultPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultPrice.Enabled = False
        Me.txtDefaultPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtDefaultPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultPrice.Location = New System.Drawing.Point(168, 127)
        Me.txtDefaultPrice.MaxLength = 8
        Me.txtDefaultPrice.Name = "txtDefaultPrice"
        Me.txtDefaultPrice.TabIndex = 7
        Me.txtDefaultPrice.Text = ""
        Me.chkAlwaysUseDefaultEx.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysUseDefaultEx.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysUseDefaultEx.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkAlwaysUseDefaultEx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlwaysUseDefaultEx.Location = New System.Drawing.Point(8, 16)
        Me.chkAlwaysUseDefaultEx.Name = "chkAlwaysUseDefaultEx"
        Me.chkAlwaysUseDefaultEx.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAlwaysUseDefaultEx.Size = New System.Drawing.Size(248, 16)
        Me.chkAlwaysUseDefaultEx.SkipBackColorOverride = False
        Me.chkAlwaysUseDefaultEx.SkipFontOverride = False
        Me.chkAlwaysUseDefaultEx.SkipForeColorOverride = False
        Me.chkAlwaysUseDefaultEx.TabIndex = 0
        Me.chkAlwaysUseDefaultEx.Text = "Always Use Default Exchange"
        Me.txtDefaultQty.AutoSize = False
        Me.txtDefaultQty.BackColor = System.Drawing.Color.White
        Me.txtDefaultQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultQty.Enabled = False
        Me.txtDefaultQty.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtDefaultQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultQty.Location = New System.Drawing.Point(168, 103)
        Me.txtDefaultQty.MaxLength = 8
        Me.txtDefaultQty.Name = "txtDefaultQty"
        Me.txtDefaultQty.TabIndex = 5
        Me.txtDefaultQty.Text = ""
        Me.txtDefaultDQ.AutoSize = False
        Me.txtDefaultDQ.BackColor = System.Drawing.Color.White
        Me.txtDefaultDQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultDQ.Enabled = False
        Me.txtDefaultDQ.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultDQ.Location = New System.Drawing.Point(168, 56)
        Me.txtDefaultDQ.MaxLength = 8
        Me.txtDefaultDQ.Name = "txtDefaultDQ"
        Me.txtDefaultDQ.TabIndex = 3
        Me.txtDefaultDQ.Text = ""
        Me.chkUseOrderDefaultDQ.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseOrderDefaultDQ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOrderDefaultDQ.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkUseOrderDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOrderDefaultDQ.Location = New System.Drawing.Point(8, 55)
        Me.chkUseOrderDefaultDQ.Name = "chkUseOrderDefaultDQ"
        Me.chkUseOrderDefaultDQ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseOrderDefaultDQ.Size = New System.Drawing.Size(152, 15)
        Me.chkUseOrderDefaultDQ.SkipBackColorOverride = False
        Me.chkUseOrderDefaultDQ.SkipFontOverride = False
        Me.chkUseOrderDefaultDQ.SkipForeColorOverride = False
        Me.chkUseOrderDefaultDQ.TabIndex = 2
        Me.chkUseOrderDefaultDQ.Text = "Use Order Default DQ"
        Me.lblFocusSetOnControl.AutoSize = True
        Me.lblFocusSetOnControl.BackColor = System.Drawing.SystemColors.Control
        Me.lblFocusSetOnControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFocusSetOnControl.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblFocusSetOnControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFocusSetOnControl.Location = New System.Drawing.Point(16, 200)
        Me.lblFocusSetOnControl.Name = "lblFocusSetOnControl"
        Me.lblFocusSetOnControl.Size = New System.Drawing.Size(110, 16)
        Me.lblFocusSetOnControl.SkipBackColorOverride = False
        Me.lblFocusSetOnControl.SkipFontOverride = False
        Me.lblFocusSetOnControl.SkipForeColorOverride = False
        Me.lblFocusSetOnControl.TabIndex = 45
        Me.lblFocusSetOnControl.Text = "Focus Set on Control"
        Me.cboOrderEntryControls.BackColor = System.Drawing.Color.White
        Me.cboOrderEntryControls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderEntryControls.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.cboOrderEntryControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderEntryControls.Location = New System.Drawing.Point(144, 200)
        Me.cboOrderEntryControls.Name = "cboOrderEntryControls"
        Me.cboOrderEntryControls.Size = New System.Drawing.Size(104, 21)
        Me.cboOrderEntryControls.TabIndex = 2
        Me.txtTickerNoOfPanels.BackColor = System.Drawing.Color.White
        Me.txtTickerNoOfPanels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTickerNoOfPanels.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtTickerNoOfPanels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTickerNoOfPanels.Location = New System.Drawing.Point(192, 352)
        Me.txtTickerNoOfPanels.Name = "txtTickerNoOfPanels"
        Me.txtTickerNoOfPanels.Size = New System.Drawing.Size(56, 20)
        Me.txtTickerNoOfPanels.TabIndex = 11
        Me.txtTickerNoOfPanels.Text = ""
        Me.txtTickerNoOfPanels.Visible = False
        Me.lblTickerNoofPanelsLab.AutoSize = True
        Me.lblTickerNoofPanelsLab.BackColor = System.Drawing.SystemColors.Control
        Me.lblTickerNoofPanelsLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerNoofPanelsLab.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblTickerNoofPanelsLab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTickerNoofPanelsLab.Location = New System.Drawing.Point(16, 352)
        Me.lblTickerNoofPanelsLab.Name = "lblTickerNoofPanelsLab"
        Me.lblTickerNoofPanelsLab.Size = New System.Drawing.Size(138, 16)
        Me.lblTickerNoofPanelsLab.SkipBackColorOverride = False
        Me.lblTickerNoofPanelsLab.SkipFontOverride = False
        Me.lblTickerNoofPanelsLab.SkipForeColorOverride = False
        Me.lblTickerNoofPanelsLab.TabIndex = 41
        Me.lblTickerNoofPanelsLab.Text = "No. of Trade Ticker Panels"
        Me.lblTickerNoofPanelsLab.Visible = False
        Me.chkShowTradeTicker.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowTradeTicker.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowTradeTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkShowTradeTicker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowTradeTicker.Location = New System.Drawing.Point(16, 336)
        Me.chkShowTradeTicker.Name = "chkShowTradeTicker"
        Me.chkShowTradeTicker.Size = New System.Drawing.Size(232, 16)
        Me.chkShowTradeTicker.SkipBackColorOverride = False
        Me.chkShowTradeTicker.SkipFontOverride = False
        Me.chkShowTradeTicker.SkipForeColorOverride = False
        Me.chkShowTradeTicker.TabIndex = 10
        Me.chkShowTradeTicker.Text = "Show Trade Ticker"
        Me.chkShowTradeTicker.Visible = False
        Me.chkBeepOnTrade.BackColor = System.Drawing.SystemColors.Control
        Me.chkBeepOnTrade.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBeepOnTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkBeepOnTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBeepOnTrade.Location = New System.Drawing.Point(16, 304)
        Me.chkBeepOnTrade.Name = "chkBeepOnTrade"
        Me.chkBeepOnTrade.Size = New System.Drawing.Size(232, 16)
        Me.chkBeepOnTrade.SkipBackColorOverride = False
        Me.chkBeepOnTrade.SkipFontOverride = False
        Me.chkBeepOnTrade.SkipForeColorOverride = False
        Me.chkBeepOnTrade.TabIndex = 8
        Me.chkBeepOnTrade.Text = "Beep On Trade"
        Me.chkBlankBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlankBackOfficeId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBlankBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkBlankBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlankBackOfficeId.Location = New System.Drawing.Point(16, 288)
        Me.chkBlankBackOfficeId.Name = "chkBlankBackOfficeId"
        Me.chkBlankBackOfficeId.Size = New System.Drawing.Size(232, 16)
        Me.chkBlankBackOfficeId.SkipBackColorOverride = False
        Me.chkBlankBackOfficeId.SkipFontOverride = False
        Me.chkBlankBackOfficeId.SkipForeColorOverride = False
        Me.chkBlankBackOfficeId.TabIndex = 7
        Me.chkBlankBackOfficeId.Text = "Set BackOfficeId as Blank"
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainClient.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetainClient.Location = New System.Drawing.Point(16, 271)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(232, 16)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 6
        Me.chkRetainClient.Text = "Enable Retain Client"
        Me.lblOrdRetentionStatus.AutoSize = True
        Me.lblOrdRetentionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblOrdRetentionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrdRetentionStatus.Location = New System.Drawing.Point(16, 222)
        Me.lblOrdRetentionStatus.Name = "lblOrdRetentionStatus"
        Me.lblOrdRetentionStatus.Size = New System.Drawing.Size(110, 16)
        Me.lblOrdRetentionStatus.SkipBackColorOverride = False
        Me.lblOrdRetentionStatus.SkipFontOverride = False
        Me.lblOrdRetentionStatus.SkipForeColorOverride = False
        Me.lblOrdRetentionStatus.TabIndex = 18
        Me.lblOrdRetentionStatus.Text = "Ord Retention Status"
        Me.cboOrdRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrdRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.cboOrdRetentionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrdRetentionStatus.Location = New System.Drawing.Point(144, 222)
        Me.cboOrdRetentionStatus.Name = "cboOrdRetentionStatus"
        Me.cboOrdRetentionStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboOrdRetentionStatus.TabIndex = 3
        Me.chkShowSymbolColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSymbolColor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowSymbolColor.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkShowSymbolColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSymbolColor.Location = New System.Drawing.Point(16, 320)
        Me.chkShowSymbolColor.Name = "chkShowSymbolColor"
        Me.chkShowSymbolColor.Size = New System.Drawing.Size(232, 16)
        Me.chkShowSymbolColor.SkipBackColorOverride = False
        Me.chkShowSymbolColor.SkipFontOverride = False
        Me.chkShowSymbolColor.SkipForeColorOverride = False
        Me.chkShowSymbolColor.TabIndex = 9
        Me.chkShowSymbolColor.Text = "Show Symbol Colored if Net Change"
        Me.tapConnectionSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapConnectionSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapConnectionSettings.Controls.Add(Me.ctlConnectionSettings)
        Me.tapConnectionSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single), System.Drawing.FontStyle.Bold)
        Me.tapConnectionSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapConnectionSettings.Location = New System.Drawing.Point(4, 46)
        Me.tapConnectionSettings.MyText = "Connection Settings "
        Me.tapConnectionSettings.Name = "tapConnectionSettings"
        Me.tapConnectionSettings.ShowCloseButton = False
        Me.tapConnectionSettings.Size = New System.Drawing.Size(626, 382)
        Me.tapConnectionSettings.TabIndex = 5
        Me.tapConnectionSettings.Text = "Connection Settings "
        Me.ctlConnectionSettings.Location = New System.Drawing.Point(72, 0)
        Me.ctlConnectionSettings.Name = "ctlConnectionSettings"
        Me.ctlConnectionSettings.Size = New System.Drawing.Size(456, 376)
        Me.ctlConnectionSettings.TabIndex = 0
        Me.tapGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tapGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapGeneral.Controls.Add(Me.chkShowSquareOffButtons)
        Me.tapGeneral.Controls.Add(Me.chkLockBooks)
        Me.tapGeneral.Controls.Add(Me.chkImprovePerformace)
        Me.tapGeneral.Controls.Add(Me.lblCurrDecimal)
        Me.tapGeneral.Controls.Add(Me.txtHighlightedDecimal)
        Me.tapGeneral.Controls.Add(Me.chkOnlineMTM)
        Me.tapGeneral.Controls.Add(Me.GroupBox2)
        Me.tapGeneral.Controls.Add(Me.GroupBox1)
        Me.tapGeneral.Controls.Add(Me.chkSinglelinebroadcast)
        Me.tapGeneral.Controls.Add(Me.chkFloatingIndices)
        Me.tapGeneral.Controls.Add(Me.chkRefreshMTM)
        Me.tapGeneral.Controls.Add(Me.chkConfirmationPopups)
        Me.tapGeneral.Controls.Add(Me.chkShowFormBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowTabBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowButtonBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowMWHeader)
        Me.tapGeneral.Controls.Add(Me.txtAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkDownloadClientMaster)
        Me.tapGeneral.Controls.Add(Me.chkShowDownloadScriptsWarningOnLogin)
        Me.tapGeneral.Controls.Add(Me.chkSaveWindowsLocationAndState)
        Me.tapGeneral.Controls.Add(Me.chkShowAdminPopUp)
        Me.tapGeneral.Controls.Add(Me.chkDoNotCloseMWonLock)
        Me.tapGeneral.Controls.Add(Me.chkRefreshBooksOnBroadcast)
        Me.tapGeneral.Controls.Add(Me.chkDisplaySelectedContractInAdd)
        Me.tapGeneral.Controls.Add(Me.chkDefaultColorForTime)
        Me.tapGeneral.Controls.Add(Me.chkShowMWTitleBar)
        Me.tapGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single), System.Drawing.FontStyle.Bold)
        Me.tapGeneral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapGeneral.Location = New System.Drawing.Point(4, 46)
        Me.tapGeneral.MyText = "General  "
        Me.tapGeneral.Name = "tapGeneral"
        Me.tapGeneral.ShowCloseButton = False
        Me.tapGeneral.Size = New System.Drawing.Size(626, 382)
        Me.tapGeneral.TabIndex = 1
        Me.tapGeneral.Text = "General  "
        Me.chkLockBooks.BackColor = System.Drawing.SystemColors.Control
        Me.chkLockBooks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLockBooks.Checked = True
        Me.chkLockBooks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkLockBooks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLockBooks.Location = New System.Drawing.Point(16, 208)
        Me.chkLockBooks.Name = "chkLockBooks"
        Me.chkLockBooks.Size = New System.Drawing.Size(264, 23)
        Me.chkLockBooks.SkipBackColorOverride = False
        Me.chkLockBooks.SkipFontOverride = False
        Me.chkLockBooks.SkipForeColorOverride = False
        Me.chkLockBooks.TabIndex = 13
        Me.chkLockBooks.Text = "Lock Order / Trade / NetPosition Books"
        Me.chkImprovePerformace.BackColor = System.Drawing.SystemColors.Control
        Me.chkImprovePerformace.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkImprovePerformace.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkImprovePerformace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkImprovePerformace.Location = New System.Drawing.Point(360, 94)
        Me.chkImprovePerformace.Name = "chkImprovePerformace"
        Me.chkImprovePerformace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImprovePerformace.Size = New System.Drawing.Size(208, 21)
        Me.chkImprovePerformace.SkipBackColorOverride = False
        Me.chkImprovePerformace.SkipFontOverride = False
        Me.chkImprovePerformace.SkipForeColorOverride = False
        Me.chkImprovePerformace.TabIndex = 18
        Me.chkImprovePerformace.Text = "Apply User Custom Colors && Fonts"
        Me.lblCurrDecimal.AutoSize = True
        Me.lblCurrDecimal.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrDecimal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrDecimal.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblCurrDecimal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrDecimal.Location = New System.Drawing.Point(16, 72)
        Me.lblCurrDecimal.Name = "lblCurrDecimal"
        Me.lblCurrDecimal.Size = New System.Drawing.Size(231, 16)
        Me.lblCurrDecimal.SkipBackColorOverride = False
        Me.lblCurrDecimal.SkipFontOverride = False
        Me.lblCurrDecimal.SkipForeColorOverride = False
        Me.lblCurrDecimal.TabIndex = 48
        Me.lblCurrDecimal.Text = "Highlighted decimal from right (For Currency)"
        Me.lblCurrDecimal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtHighlightedDecimal.BackColor = System.Drawing.Color.White
        Me.txtHighlightedDecimal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHighlightedDecimal.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.txtHighlightedDecimal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHighlightedDecimal.Location = New System.Drawing.Point(268, 72)
        Me.txtHighlightedDecimal.MaxLength = 1
        Me.txtHighlightedDecimal.Name = "txtHighlightedDecimal"
        Me.txtHighlightedDecimal.Size = New System.Drawing.Size(78, 20)
        Me.txtHighlightedDecimal.TabIndex = 4
        Me.txtHighlightedDecimal.Text = ""
        Me.chkOnlineMTM.BackColor = System.Drawing.SystemColors.Control
        Me.chkOnlineMTM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOnlineMTM.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.chkOnlineMTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnlineMTM.Location = New System.Drawing.Point(16, 144)
        Me.chkOnlineMTM.Name = "chkOnlineMTM"
        Me.chkOnlineMTM.Size = New System.Drawing.Size(264, 25)
        Me.chkOnlineMTM.SkipBackColorOverride = False
        Me.chkOnlineMTM.SkipFontOverride = False
        Me.chkOnlineMTM.SkipForeColorOverride = False
        Me.chkOnlineMTM.TabIndex = 12
        Me.chkOnlineMTM.Text = "Show Online MTM  in ToolBar"
        Me.GroupBox2.Controls.Add(Me.lblTimeForeColorLabel)
        Me.GroupBox2.Controls.Add(Me.lblTimeBackColorLabel)
        Me.GroupBox2.Controls.Add(Me.lblTimeBackColor)
        Me.GroupBox2.Controls.Add(Me.lblTimeForeColor)
        Me.GroupBox2.Location = New System.Drawing.Point(360, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 51)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.lblTimeForeColorLabel.AutoSize = True
        Me.lblTimeForeColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeForeColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeForeColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblTimeForeColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeForeColorLabel.Location = New System.Drawing.Point(8, 6)
        Me.lblTimeForeColorLabel.Name = "lblTimeForeColorLabel"
        Me.lblTimeForeColorLabel.Size = New System.Drawing.Size(86, 16)
        Me.lblTimeForeColorLabel.SkipBackColorOverride = False
        Me.lblTimeForeColorLabel.SkipFontOverride = False
        Me.lblTimeForeColorLabel.SkipForeColorOverride = False
        Me.lblTimeForeColorLabel.TabIndex = 24
        Me.lblTimeForeColorLabel.Text = "Time Fore Color"
        Me.lblTimeForeColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTimeBackColorLabel.AutoSize = True
        Me.lblTimeBackColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeBackColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeBackColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblTimeBackColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeBackColorLabel.Location = New System.Drawing.Point(96, 6)
        Me.lblTimeBackColorLabel.Name = "lblTimeBackColorLabel"
        Me.lblTimeBackColorLabel.Size = New System.Drawing.Size(88, 16)
        Me.lblTimeBackColorLabel.SkipBackColorOverride = False
        Me.lblTimeBackColorLabel.SkipFontOverride = False
        Me.lblTimeBackColorLabel.SkipForeColorOverride = False
        Me.lblTimeBackColorLabel.TabIndex = 27
        Me.lblTimeBackColorLabel.Text = "Time Back Color"
        Me.lblTimeBackColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTimeBackColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblTimeBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeBackColor.Location = New System.Drawing.Point(120, 24)
        Me.lblTimeBackColor.Name = "lblTimeBackColor"
        Me.lblTimeBackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblTimeBackColor.TabIndex = 1
        Me.lblTimeBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimeForeColor.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblTimeForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeForeColor.Location = New System.Drawing.Point(24, 24)
        Me.lblTimeForeColor.Name = "lblTimeForeColor"
        Me.lblTimeForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblTimeForeColor.TabIndex = 0
        Me.lblTimeForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GroupBox1.Controls.Add(Me.lblSlow)
        Me.GroupBox1.Controls.Add(Me.lblFast)
        Me.GroupBox1.Controls.Add(Me.trkScripSearchSpeed)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(360, 272)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 63)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Adjust Scrip Search Speed "
        Me.lblSlow.AutoSize = True
        Me.lblSlow.BackColor = System.Drawing.SystemColors.Control
        Me.lblSlow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSlow.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblSlow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSlow.Location = New System.Drawing.Point(8, 14)
        Me.lblSlow.Name = "lblSlow"
        Me.lblSlow.Size = New System.Drawing.Size(29, 16)
        Me.lblSlow.SkipBackColorOverride = False
        Me.lblSlow.SkipFontOverride = False
        Me.lblSlow.SkipForeColorOverride = False
        Me.lblSlow.TabIndex = 34
        Me.lblSlow.Text = "Slow"
        Me.lblFast.AutoSize = True
        Me.lblFast.BackColor = System.Drawing.SystemColors.Control
        Me.lblFast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFast.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25, Single))
        Me.lblFast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFast.Location = New System.Drawing.Point(153, 14)
        Me.lblFast.Name = "lblFast"
        Me.lblFast.Size = New System.Drawing.Size(26, 16)
        Me.lblFast.SkipBackColorOverride = False
        Me.lblFast.SkipFontOverride = False
        Me.lblFast.SkipForeColorOverride = False
        Me.lblFast.TabIndex = 35
    End Sub

#End Region
End Class
