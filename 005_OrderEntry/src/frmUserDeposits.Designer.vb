Partial Class frmUserDeposit
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblDepType As GUI.cmpLabel
    Friend WithEvents lblMultFactor As GUI.cmpLabel
    Friend WithEvents lblActAmount As GUI.cmpLabel
    Friend WithEvents lbxOrderType As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents cboDepositLevel As GUI.cmpCombobox
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents txtUDUSID As GUI.cmpTextbox
    Friend WithEvents lblDepositLevelSecurities As GUI.cmpLabel
    Friend WithEvents lblDepositLevelCommodities As GUI.cmpLabel
    Friend WithEvents lblUDUSID As GUI.cmpLabel
    Friend WithEvents optUserLevelDeposits As GUI.cmpRadioButton
    Friend WithEvents cboCommodityDepositLevel As GUI.cmpCombobox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents optOtherLevelDeposits As GUI.cmpRadioButton
    Friend WithEvents lblEffAmt As GUI.cmpLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.txtUDUSID = New GUI.cmpTextbox(components)
        Me.lblUDUSID = New GUI.cmpLabel(components)
        Me.ctlUSBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.optUserLevelDeposits = New GUI.cmpRadioButton(components)
        Me.optOtherLevelDeposits = New GUI.cmpRadioButton(components)
        Me.cboCommodityDepositLevel = New GUI.cmpCombobox(components)
        Me.lblDepositLevelCommodities = New GUI.cmpLabel(components)
        Me.lbxOrderType = New System.Windows.Forms.ListBox
        Me.lblDepositLevelSecurities = New GUI.cmpLabel(components)
        Me.cboDepositLevel = New GUI.cmpCombobox(components)
        Me.lblDepType = New GUI.cmpLabel(components)
        Me.lblActAmount = New GUI.cmpLabel(components)
        Me.lblMultFactor = New GUI.cmpLabel(components)
        Me.lblEffAmt = New GUI.cmpLabel(components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 482)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(472, 22)
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(232, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(152, 244)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(72, 21)
        Me.btnSave.TabIndex = 52
        Me.btnSave.Text = "&Save"
        '
        'txtUDUSID
        '
        Me.txtUDUSID.BackColor = System.Drawing.Color.White
        Me.txtUDUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUDUSID.Location = New System.Drawing.Point(16, 456)
        Me.txtUDUSID.Name = "txtUDUSID"
        Me.txtUDUSID.Size = New System.Drawing.Size(40, 20)
        Me.txtUDUSID.TabIndex = 62
        Me.txtUDUSID.Text = ""
        Me.txtUDUSID.Visible = False
        '
        'lblUDUSID
        '
        Me.lblUDUSID.AutoSize = True
        Me.lblUDUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUDUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUDUSID.Location = New System.Drawing.Point(8, 30)
        Me.lblUDUSID.Name = "lblUDUSID"
        Me.lblUDUSID.Size = New System.Drawing.Size(49, 16)
        Me.lblUDUSID.SkipBackColorOverride = False
        Me.lblUDUSID.SkipFontOverride = False
        Me.lblUDUSID.SkipForeColorOverride = False
        Me.lblUDUSID.TabIndex = 17
        Me.lblUDUSID.Text = "Login/ ID"
        Me.lblUDUSID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlUSBackOfficeId
        '
        Me.ctlUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUSBackOfficeId.Location = New System.Drawing.Point(80, 30)
        Me.ctlUSBackOfficeId.LoginDetails = Nothing
        Me.ctlUSBackOfficeId.Name = "ctlUSBackOfficeId"
        Me.ctlUSBackOfficeId.ShowAccountPrefix = False
        Me.ctlUSBackOfficeId.Size = New System.Drawing.Size(156, 21)
        Me.ctlUSBackOfficeId.SkipOverride = False
        Me.ctlUSBackOfficeId.TabIndex = 68
        Me.ctlUSBackOfficeId.UserId = CType(0, Long)
        '
        'optUserLevelDeposits
        '
        Me.optUserLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.optUserLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optUserLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUserLevelDeposits.Location = New System.Drawing.Point(8, 64)
        Me.optUserLevelDeposits.Name = "optUserLevelDeposits"
        Me.optUserLevelDeposits.Size = New System.Drawing.Size(148, 16)
        Me.optUserLevelDeposits.SkipBackColorOverride = False
        Me.optUserLevelDeposits.SkipFontOverride = False
        Me.optUserLevelDeposits.SkipForeColorOverride = False
        Me.optUserLevelDeposits.TabIndex = 3
        Me.optUserLevelDeposits.Text = "User Level Deposits"
        '
        'optOtherLevelDeposits
        '
        Me.optOtherLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.optOtherLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optOtherLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOtherLevelDeposits.Location = New System.Drawing.Point(184, 64)
        Me.optOtherLevelDeposits.Name = "optOtherLevelDeposits"
        Me.optOtherLevelDeposits.Size = New System.Drawing.Size(148, 16)
        Me.optOtherLevelDeposits.SkipBackColorOverride = False
        Me.optOtherLevelDeposits.SkipFontOverride = False
        Me.optOtherLevelDeposits.SkipForeColorOverride = False
        Me.optOtherLevelDeposits.TabIndex = 3
        Me.optOtherLevelDeposits.Text = "Other Level Deposits"
        '
        'cboCommodityDepositLevel
        '
        Me.cboCommodityDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboCommodityDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommodityDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCommodityDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCommodityDepositLevel.Location = New System.Drawing.Point(200, 112)
        Me.cboCommodityDepositLevel.Name = "cboCommodityDepositLevel"
        Me.cboCommodityDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboCommodityDepositLevel.TabIndex = 6
        '
        'lblDepositLevelCommodities
        '
        Me.lblDepositLevelCommodities.AutoSize = True
        Me.lblDepositLevelCommodities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelCommodities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelCommodities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelCommodities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelCommodities.Location = New System.Drawing.Point(8, 112)
        Me.lblDepositLevelCommodities.Name = "lblDepositLevelCommodities"
        Me.lblDepositLevelCommodities.Size = New System.Drawing.Size(104, 16)
        Me.lblDepositLevelCommodities.SkipBackColorOverride = False
        Me.lblDepositLevelCommodities.SkipFontOverride = False
        Me.lblDepositLevelCommodities.SkipForeColorOverride = False
        Me.lblDepositLevelCommodities.TabIndex = 11
        Me.lblDepositLevelCommodities.Text = "Commodities  Level"
        '
        'lbxOrderType
        '
        Me.lbxOrderType.Location = New System.Drawing.Point(32, 464)
        Me.lbxOrderType.Name = "lbxOrderType"
        Me.lbxOrderType.Size = New System.Drawing.Size(32, 17)
        Me.lbxOrderType.TabIndex = 63
        Me.lbxOrderType.Visible = False
        '
        'lblDepositLevelSecurities
        '
        Me.lblDepositLevelSecurities.AutoSize = True
        Me.lblDepositLevelSecurities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelSecurities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelSecurities.Location = New System.Drawing.Point(8, 88)
        Me.lblDepositLevelSecurities.Name = "lblDepositLevelSecurities"
        Me.lblDepositLevelSecurities.Size = New System.Drawing.Size(131, 16)
        Me.lblDepositLevelSecurities.SkipBackColorOverride = False
        Me.lblDepositLevelSecurities.SkipFontOverride = False
        Me.lblDepositLevelSecurities.SkipForeColorOverride = False
        Me.lblDepositLevelSecurities.TabIndex = 11
        Me.lblDepositLevelSecurities.Text = "Cash && Derivatives Level"
        '
        'cboDepositLevel
        '
        Me.cboDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDepositLevel.ItemHeight = 13
        Me.cboDepositLevel.Location = New System.Drawing.Point(200, 88)
        Me.cboDepositLevel.Name = "cboDepositLevel"
        Me.cboDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboDepositLevel.TabIndex = 5
        '
        'lblDepType
        '
        Me.lblDepType.AutoSize = True
        Me.lblDepType.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepType.Location = New System.Drawing.Point(10, 144)
        Me.lblDepType.Name = "lblDepType"
        Me.lblDepType.Size = New System.Drawing.Size(63, 16)
        Me.lblDepType.SkipBackColorOverride = False
        Me.lblDepType.SkipFontOverride = False
        Me.lblDepType.SkipForeColorOverride = False
        Me.lblDepType.TabIndex = 64
        Me.lblDepType.Text = "Deposit For"
        '
        'lblActAmount
        '
        Me.lblActAmount.AutoSize = True
        Me.lblActAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblActAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblActAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActAmount.Location = New System.Drawing.Point(200, 144)
        Me.lblActAmount.Name = "lblActAmount"
        Me.lblActAmount.Size = New System.Drawing.Size(59, 16)
        Me.lblActAmount.SkipBackColorOverride = False
        Me.lblActAmount.SkipFontOverride = False
        Me.lblActAmount.SkipForeColorOverride = False
        Me.lblActAmount.TabIndex = 65
        Me.lblActAmount.Text = "Actual Amt"
        '
        'lblMultFactor
        '
        Me.lblMultFactor.AutoSize = True
        Me.lblMultFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultFactor.Location = New System.Drawing.Point(300, 144)
        Me.lblMultFactor.Name = "lblMultFactor"
        Me.lblMultFactor.Size = New System.Drawing.Size(36, 16)
        Me.lblMultFactor.SkipBackColorOverride = False
        Me.lblMultFactor.SkipFontOverride = False
        Me.lblMultFactor.SkipForeColorOverride = False
        Me.lblMultFactor.TabIndex = 66
        Me.lblMultFactor.Text = "Factor"
        '
        'lblEffAmt
        '
        Me.lblEffAmt.AutoSize = True
        Me.lblEffAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEffAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEffAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEffAmt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEffAmt.Location = New System.Drawing.Point(360, 144)
        Me.lblEffAmt.Name = "lblEffAmt"
        Me.lblEffAmt.Size = New System.Drawing.Size(71, 16)
        Me.lblEffAmt.SkipBackColorOverride = False
        Me.lblEffAmt.SkipFontOverride = False
        Me.lblEffAmt.SkipForeColorOverride = False
        Me.lblEffAmt.TabIndex = 67
        Me.lblEffAmt.Text = "Effective Amt"
        '
        'frmUserDeposit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(472, 504)
        Me.Controls.Add(Me.lblEffAmt)
        Me.Controls.Add(Me.lblMultFactor)
        Me.Controls.Add(Me.lblActAmount)
        Me.Controls.Add(Me.lblDepType)
        Me.Controls.Add(Me.lbxOrderType)
        Me.Controls.Add(Me.optUserLevelDeposits)
        Me.Controls.Add(Me.ctlUSBackOfficeId)
        Me.Controls.Add(Me.txtUDUSID)
        Me.Controls.Add(Me.lblUDUSID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.optOtherLevelDeposits)
        Me.Controls.Add(Me.cboDepositLevel)
        Me.Controls.Add(Me.cboCommodityDepositLevel)
        Me.Controls.Add(Me.lblDepositLevelSecurities)
        Me.Controls.Add(Me.lblDepositLevelCommodities)
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "User Deposit"
        Me.Name = "frmUserDeposit"
        Me.Text = "User Deposit"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.lblDepositLevelCommodities, 0)
        Me.Controls.SetChildIndex(Me.lblDepositLevelSecurities, 0)
        Me.Controls.SetChildIndex(Me.cboCommodityDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.cboDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.optOtherLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.lblUDUSID, 0)
        Me.Controls.SetChildIndex(Me.txtUDUSID, 0)
        Me.Controls.SetChildIndex(Me.ctlUSBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.optUserLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.lbxOrderType, 0)
        Me.Controls.SetChildIndex(Me.lblDepType, 0)
        Me.Controls.SetChildIndex(Me.lblActAmount, 0)
        Me.Controls.SetChildIndex(Me.lblMultFactor, 0)
        Me.Controls.SetChildIndex(Me.lblEffAmt, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
