Partial Class frmUserAlerts
    Inherits GUI.cmpForm
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblUAExchange = New GUI.cmpLabel(Me.components)
        Me.cboUAEXID = New GUI.cmpCombobox(Me.components)
        Me.cboUASegmentId = New GUI.cmpCombobox(Me.components)
        Me.lblUAMarket = New GUI.cmpLabel(Me.components)
        Me.rbnUASecurity = New GUI.cmpRadioButton(Me.components)
        Me.rbnUAIndex = New GUI.cmpRadioButton(Me.components)
        Me.btnClearContract = New GUI.cmpButton(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtUASymbol = New GUI.AutoCompleteTextBox
        Me.txtUASeries = New GUI.cmpTextbox(Me.components)
        Me.lblUASeries = New GUI.cmpLabel(Me.components)
        Me.lblUASymbol = New GUI.cmpLabel(Me.components)
        Me.btnSelectSecurity = New GUI.cmpButton(Me.components)
        Me.btnSelectContract = New GUI.cmpButton(Me.components)
        Me.pnlSecurityAlert = New GUI.cmpPanel(Me.components)
        Me.chkTradeValue = New GUI.cmpCheckbox(Me.components)
        Me.txtTradeValue = New GUI.cmpTextbox(Me.components)
        Me.cboTradeValue = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.chkUpperCircuit = New GUI.cmpCheckbox(Me.components)
        Me.chkLowerCircuit = New GUI.cmpCheckbox(Me.components)
        Me.chkTradeVolume = New GUI.cmpCheckbox(Me.components)
        Me.chkArbitrage = New GUI.cmpCheckbox(Me.components)
        Me.chkMBPSell = New GUI.cmpCheckbox(Me.components)
        Me.chkMBPBuy = New GUI.cmpCheckbox(Me.components)
        Me.chkUALTPChange = New GUI.cmpCheckbox(Me.components)
        Me.chkLTP = New GUI.cmpCheckbox(Me.components)
        Me.pnlArbitrage = New GUI.cmpPanel(Me.components)
        Me.rbnArbitragePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnArbitrageAmount = New GUI.cmpRadioButton(Me.components)
        Me.pnlUALTPChange = New GUI.cmpPanel(Me.components)
        Me.rbnUALTPChangePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnUALTPChangeAmount = New GUI.cmpRadioButton(Me.components)
        Me.txtUpperCircuit = New GUI.cmpTextbox(Me.components)
        Me.txtLowerCircuit = New GUI.cmpTextbox(Me.components)
        Me.txtTradeVolume = New GUI.cmpTextbox(Me.components)
        Me.txtArbitrage = New GUI.cmpTextbox(Me.components)
        Me.txtMBPSell = New GUI.cmpTextbox(Me.components)
        Me.txtMBPBuy = New GUI.cmpTextbox(Me.components)
        Me.txtUALTPChange = New GUI.cmpTextbox(Me.components)
        Me.txtLTP = New GUI.cmpTextbox(Me.components)
        Me.cboLTP = New GUI.cmpCombobox(Me.components)
        Me.cboTradeVolume = New GUI.cmpCombobox(Me.components)
        Me.cboArbitrage = New GUI.cmpCombobox(Me.components)
        Me.cboMBPSell = New GUI.cmpCombobox(Me.components)
        Me.cboMBPBuy = New GUI.cmpCombobox(Me.components)
        Me.cboUALTPChange = New GUI.cmpCombobox(Me.components)
        Me.pnlIndexAlert = New GUI.cmpPanel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.chkUAIndexChange = New GUI.cmpCheckbox(Me.components)
        Me.chkIndex = New GUI.cmpCheckbox(Me.components)
        Me.txtUAIndexChange = New GUI.cmpTextbox(Me.components)
        Me.cboUAIndexChange = New GUI.cmpCombobox(Me.components)
        Me.pnlUAIndexChange = New GUI.cmpPanel(Me.components)
        Me.rbnUAIndexChangePercent = New GUI.cmpRadioButton(Me.components)
        Me.rbnUAIndexChangeAmount = New GUI.cmpRadioButton(Me.components)
        Me.txtIndex = New GUI.cmpTextbox(Me.components)
        Me.cboIndex = New GUI.cmpCombobox(Me.components)
        Me.txtUAValue = New GUI.cmpTextbox(Me.components)
        Me.lblValue = New GUI.cmpLabel(Me.components)
        Me.lblValidUpTo = New GUI.cmpLabel(Me.components)
        Me.dtpUAValidUpto = New System.Windows.Forms.DateTimePicker
        Me.txtUAInterval = New GUI.cmpTextbox(Me.components)
        Me.txtUACount = New GUI.cmpTextbox(Me.components)
        Me.lblCount = New GUI.cmpLabel(Me.components)
        Me.lblInterval = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblIndices = New GUI.cmpLabel(Me.components)
        Me.cboUAIndexName = New GUI.cmpCombobox(Me.components)
        Me.gbxLevels = New System.Windows.Forms.GroupBox
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.txtUAToken = New GUI.cmpTextbox(Me.components)
        Me.txtUANSEToken = New GUI.cmpTextbox(Me.components)
        Me.txtUAFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtUAFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtUACreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtUACreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtUABSEToken = New GUI.cmpTextbox(Me.components)
        Me.txtUAFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtUALastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtUAActive = New GUI.cmpTextbox(Me.components)
        Me.txtUALastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtUAFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.lblUAToken = New GUI.cmpLabel(Me.components)
        Me.lblUAActive = New GUI.cmpLabel(Me.components)
        Me.lblUABSEToken = New GUI.cmpLabel(Me.components)
        Me.lblUANSEToken = New GUI.cmpLabel(Me.components)
        Me.lblUAFIELD4 = New GUI.cmpLabel(Me.components)
        Me.lblUAFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblUAFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblUAFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblUALastUpdatedAt = New GUI.cmpLabel(Me.components)
        Me.lblUALastUpdatedBy = New GUI.cmpLabel(Me.components)
        Me.lblUACreatedAt = New GUI.cmpLabel(Me.components)
        Me.lblUACreatedBy = New GUI.cmpLabel(Me.components)
        Me.txtUAROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.lblUAROWSTATE = New GUI.cmpLabel(Me.components)
        Me.txtUAID = New GUI.cmpTextbox(Me.components)
        Me.txtUAUSID = New GUI.cmpTextbox(Me.components)
        Me.lblUAID = New GUI.cmpLabel(Me.components)
        Me.lblUserId = New GUI.cmpLabel(Me.components)
        Me.lblIndexId = New GUI.cmpLabel(Me.components)
        Me.txtCINID = New GUI.cmpTextbox(Me.components)
        Me.txtUAREMARKS = New System.Windows.Forms.RichTextBox
        Me.lblRemarks = New GUI.cmpLabel(Me.components)
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.txtUserID = New GUI.cmpTextbox(Me.components)
        Me.lblUSer = New GUI.cmpLabel(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlSecurityAlert.SuspendLayout()
        Me.pnlArbitrage.SuspendLayout()
        Me.pnlUALTPChange.SuspendLayout()
        Me.pnlIndexAlert.SuspendLayout()
        Me.pnlUAIndexChange.SuspendLayout()
        Me.gbxLevels.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 509)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(686, 22)
        '
        'lblUAExchange
        '
        Me.lblUAExchange.AutoSize = True
        Me.lblUAExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAExchange.Location = New System.Drawing.Point(24, 31)
        Me.lblUAExchange.Name = "lblUAExchange"
        Me.lblUAExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblUAExchange.SkipBackColorOverride = False
        Me.lblUAExchange.SkipFontOverride = False
        Me.lblUAExchange.SkipForeColorOverride = False
        Me.lblUAExchange.TabIndex = 3
        Me.lblUAExchange.Text = "Exchange"
        '
        'cboUAEXID
        '
        Me.cboUAEXID.BackColor = System.Drawing.Color.White
        Me.cboUAEXID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAEXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAEXID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAEXID.Location = New System.Drawing.Point(88, 30)
        Me.cboUAEXID.Name = "cboUAEXID"
        Me.cboUAEXID.Size = New System.Drawing.Size(104, 21)
        Me.cboUAEXID.TabIndex = 4
        '
        'cboUASegmentId
        '
        Me.cboUASegmentId.BackColor = System.Drawing.Color.White
        Me.cboUASegmentId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUASegmentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUASegmentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUASegmentId.Location = New System.Drawing.Point(264, 30)
        Me.cboUASegmentId.Name = "cboUASegmentId"
        Me.cboUASegmentId.Size = New System.Drawing.Size(112, 21)
        Me.cboUASegmentId.TabIndex = 5
        '
        'lblUAMarket
        '
        Me.lblUAMarket.AutoSize = True
        Me.lblUAMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAMarket.Location = New System.Drawing.Point(216, 31)
        Me.lblUAMarket.Name = "lblUAMarket"
        Me.lblUAMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblUAMarket.SkipBackColorOverride = False
        Me.lblUAMarket.SkipFontOverride = False
        Me.lblUAMarket.SkipForeColorOverride = False
        Me.lblUAMarket.TabIndex = 6
        Me.lblUAMarket.Text = "Market"
        '
        'rbnUASecurity
        '
        Me.rbnUASecurity.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUASecurity.Checked = True
        Me.rbnUASecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUASecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUASecurity.Location = New System.Drawing.Point(8, 18)
        Me.rbnUASecurity.Name = "rbnUASecurity"
        Me.rbnUASecurity.Size = New System.Drawing.Size(80, 16)
        Me.rbnUASecurity.SkipBackColorOverride = False
        Me.rbnUASecurity.SkipFontOverride = False
        Me.rbnUASecurity.SkipForeColorOverride = False
        Me.rbnUASecurity.TabIndex = 7
        Me.rbnUASecurity.TabStop = True
        Me.rbnUASecurity.Text = "Securities"
        '
        'rbnUAIndex
        '
        Me.rbnUAIndex.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndex.Location = New System.Drawing.Point(88, 18)
        Me.rbnUAIndex.Name = "rbnUAIndex"
        Me.rbnUAIndex.Size = New System.Drawing.Size(64, 16)
        Me.rbnUAIndex.SkipBackColorOverride = False
        Me.rbnUAIndex.SkipFontOverride = False
        Me.rbnUAIndex.SkipForeColorOverride = False
        Me.rbnUAIndex.TabIndex = 8
        Me.rbnUAIndex.Text = "Indices"
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(568, 152)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(88, 23)
        Me.btnClearContract.TabIndex = 68
        Me.btnClearContract.Text = "Clear Contract"
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbolSeries.Controls.Add(Me.txtUASymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.txtUASeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblUASeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblUASymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(24, 144)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(245, 37)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 67
        '
        'txtUASymbol
        '
        Me.txtUASymbol.BackColor = System.Drawing.Color.White
        Me.txtUASymbol.Choices = New String(-1) {}
        CType(Me.txtUASymbol, GUI.cmpCombobox).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUASymbol.Location = New System.Drawing.Point(50, 10)
        Me.txtUASymbol.Name = "txtUASymbol"
        Me.txtUASymbol.Size = New System.Drawing.Size(94, 21)
        Me.txtUASymbol.TabIndex = 0
        '
        'txtUASeries
        '
        Me.txtUASeries.BackColor = System.Drawing.Color.White
        Me.txtUASeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUASeries.Location = New System.Drawing.Point(192, 10)
        Me.txtUASeries.Name = "txtUASeries"
        Me.txtUASeries.Size = New System.Drawing.Size(48, 20)
        Me.txtUASeries.TabIndex = 1
        Me.txtUASeries.Text = ""
        '
        'lblUASeries
        '
        Me.lblUASeries.AutoSize = True
        Me.lblUASeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblUASeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUASeries.Location = New System.Drawing.Point(152, 12)
        Me.lblUASeries.Name = "lblUASeries"
        Me.lblUASeries.Size = New System.Drawing.Size(36, 16)
        Me.lblUASeries.SkipBackColorOverride = False
        Me.lblUASeries.SkipFontOverride = False
        Me.lblUASeries.SkipForeColorOverride = False
        Me.lblUASeries.TabIndex = 57
        Me.lblUASeries.Text = "Series"
        '
        'lblUASymbol
        '
        Me.lblUASymbol.AutoSize = True
        Me.lblUASymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblUASymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUASymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUASymbol.Location = New System.Drawing.Point(5, 12)
        Me.lblUASymbol.Name = "lblUASymbol"
        Me.lblUASymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblUASymbol.SkipBackColorOverride = False
        Me.lblUASymbol.SkipFontOverride = False
        Me.lblUASymbol.SkipForeColorOverride = False
        Me.lblUASymbol.TabIndex = 60
        Me.lblUASymbol.Text = "Symbol"
        '
        'btnSelectSecurity
        '
        Me.btnSelectSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectSecurity.Location = New System.Drawing.Point(352, 152)
        Me.btnSelectSecurity.Name = "btnSelectSecurity"
        Me.btnSelectSecurity.OverrideForeColor = False
        Me.btnSelectSecurity.Size = New System.Drawing.Size(100, 23)
        Me.btnSelectSecurity.TabIndex = 65
        Me.btnSelectSecurity.Text = "Select Security"
        '
        'btnSelectContract
        '
        Me.btnSelectContract.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectContract.Location = New System.Drawing.Point(460, 152)
        Me.btnSelectContract.Name = "btnSelectContract"
        Me.btnSelectContract.OverrideForeColor = False
        Me.btnSelectContract.Size = New System.Drawing.Size(100, 23)
        Me.btnSelectContract.TabIndex = 66
        Me.btnSelectContract.Text = "Select Contract"
        '
        'pnlSecurityAlert
        '
        Me.pnlSecurityAlert.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecurityAlert.Controls.Add(Me.chkTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.txtTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.cboTradeValue)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel4)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel3)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel2)
        Me.pnlSecurityAlert.Controls.Add(Me.CmpLabel1)
        Me.pnlSecurityAlert.Controls.Add(Me.chkUpperCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.chkLowerCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.chkTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.chkArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.chkMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.chkMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.chkUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.chkLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.pnlArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.pnlUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.txtUpperCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.txtLowerCircuit)
        Me.pnlSecurityAlert.Controls.Add(Me.txtTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.txtArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.txtMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.txtMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.txtUALTPChange)
        Me.pnlSecurityAlert.Controls.Add(Me.txtLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.cboLTP)
        Me.pnlSecurityAlert.Controls.Add(Me.cboTradeVolume)
        Me.pnlSecurityAlert.Controls.Add(Me.cboArbitrage)
        Me.pnlSecurityAlert.Controls.Add(Me.cboMBPSell)
        Me.pnlSecurityAlert.Controls.Add(Me.cboMBPBuy)
        Me.pnlSecurityAlert.Controls.Add(Me.cboUALTPChange)
        Me.pnlSecurityAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurityAlert.Location = New System.Drawing.Point(24, 182)
        Me.pnlSecurityAlert.Name = "pnlSecurityAlert"
        Me.pnlSecurityAlert.Size = New System.Drawing.Size(640, 290)
        Me.pnlSecurityAlert.SkipBackColorOverride = False
        Me.pnlSecurityAlert.TabIndex = 70
        '
        'chkTradeValue
        '
        Me.chkTradeValue.BackColor = System.Drawing.SystemColors.Control
        Me.chkTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTradeValue.Location = New System.Drawing.Point(24, 192)
        Me.chkTradeValue.Name = "chkTradeValue"
        Me.chkTradeValue.Size = New System.Drawing.Size(96, 16)
        Me.chkTradeValue.SkipBackColorOverride = False
        Me.chkTradeValue.SkipFontOverride = False
        Me.chkTradeValue.SkipForeColorOverride = False
        Me.chkTradeValue.TabIndex = 108
        Me.chkTradeValue.Text = "Trade Value"
        '
        'txtTradeValue
        '
        Me.txtTradeValue.BackColor = System.Drawing.Color.White
        Me.txtTradeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTradeValue.Location = New System.Drawing.Point(304, 192)
        Me.txtTradeValue.Name = "txtTradeValue"
        Me.txtTradeValue.Size = New System.Drawing.Size(112, 20)
        Me.txtTradeValue.TabIndex = 107
        Me.txtTradeValue.Text = ""
        '
        'cboTradeValue
        '
        Me.cboTradeValue.BackColor = System.Drawing.Color.White
        Me.cboTradeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTradeValue.Location = New System.Drawing.Point(136, 192)
        Me.cboTradeValue.Name = "cboTradeValue"
        Me.cboTradeValue.Size = New System.Drawing.Size(104, 21)
        Me.cboTradeValue.TabIndex = 106
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(304, 8)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(36, 16)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 105
        Me.CmpLabel4.Text = "Value "
        Me.CmpLabel4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(480, 8)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(61, 16)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 104
        Me.CmpLabel3.Text = "Value Type"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(144, 8)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(32, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 103
        Me.CmpLabel2.Text = " Type"
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(24, 8)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(58, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 102
        Me.CmpLabel1.Text = "Price Type"
        '
        'chkUpperCircuit
        '
        Me.chkUpperCircuit.BackColor = System.Drawing.SystemColors.Control
        Me.chkUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUpperCircuit.Location = New System.Drawing.Point(24, 256)
        Me.chkUpperCircuit.Name = "chkUpperCircuit"
        Me.chkUpperCircuit.Size = New System.Drawing.Size(96, 16)
        Me.chkUpperCircuit.SkipBackColorOverride = False
        Me.chkUpperCircuit.SkipFontOverride = False
        Me.chkUpperCircuit.SkipForeColorOverride = False
        Me.chkUpperCircuit.TabIndex = 101
        Me.chkUpperCircuit.Text = "Upper Circuit"
        '
        'chkLowerCircuit
        '
        Me.chkLowerCircuit.BackColor = System.Drawing.SystemColors.Control
        Me.chkLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLowerCircuit.Location = New System.Drawing.Point(24, 224)
        Me.chkLowerCircuit.Name = "chkLowerCircuit"
        Me.chkLowerCircuit.Size = New System.Drawing.Size(96, 16)
        Me.chkLowerCircuit.SkipBackColorOverride = False
        Me.chkLowerCircuit.SkipFontOverride = False
        Me.chkLowerCircuit.SkipForeColorOverride = False
        Me.chkLowerCircuit.TabIndex = 100
        Me.chkLowerCircuit.Text = "Lower Circuit"
        '
        'chkTradeVolume
        '
        Me.chkTradeVolume.BackColor = System.Drawing.SystemColors.Control
        Me.chkTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTradeVolume.Location = New System.Drawing.Point(24, 160)
        Me.chkTradeVolume.Name = "chkTradeVolume"
        Me.chkTradeVolume.Size = New System.Drawing.Size(96, 16)
        Me.chkTradeVolume.SkipBackColorOverride = False
        Me.chkTradeVolume.SkipFontOverride = False
        Me.chkTradeVolume.SkipForeColorOverride = False
        Me.chkTradeVolume.TabIndex = 99
        Me.chkTradeVolume.Text = "Trade Volume"
        '
        'chkArbitrage
        '
        Me.chkArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.chkArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArbitrage.Location = New System.Drawing.Point(24, 288)
        Me.chkArbitrage.Name = "chkArbitrage"
        Me.chkArbitrage.Size = New System.Drawing.Size(72, 16)
        Me.chkArbitrage.SkipBackColorOverride = False
        Me.chkArbitrage.SkipFontOverride = False
        Me.chkArbitrage.SkipForeColorOverride = False
        Me.chkArbitrage.TabIndex = 98
        Me.chkArbitrage.Text = "Arbitrage"
        Me.chkArbitrage.Visible = False
        '
        'chkMBPSell
        '
        Me.chkMBPSell.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPSell.Location = New System.Drawing.Point(24, 128)
        Me.chkMBPSell.Name = "chkMBPSell"
        Me.chkMBPSell.Size = New System.Drawing.Size(88, 16)
        Me.chkMBPSell.SkipBackColorOverride = False
        Me.chkMBPSell.SkipFontOverride = False
        Me.chkMBPSell.SkipForeColorOverride = False
        Me.chkMBPSell.TabIndex = 97
        Me.chkMBPSell.Text = "MBP Sell"
        '
        'chkMBPBuy
        '
        Me.chkMBPBuy.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPBuy.Location = New System.Drawing.Point(24, 96)
        Me.chkMBPBuy.Name = "chkMBPBuy"
        Me.chkMBPBuy.Size = New System.Drawing.Size(88, 16)
        Me.chkMBPBuy.SkipBackColorOverride = False
        Me.chkMBPBuy.SkipFontOverride = False
        Me.chkMBPBuy.SkipForeColorOverride = False
        Me.chkMBPBuy.TabIndex = 96
        Me.chkMBPBuy.Text = "MBP Buy"
        '
        'chkUALTPChange
        '
        Me.chkUALTPChange.BackColor = System.Drawing.SystemColors.Control
        Me.chkUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUALTPChange.Location = New System.Drawing.Point(24, 64)
        Me.chkUALTPChange.Name = "chkUALTPChange"
        Me.chkUALTPChange.Size = New System.Drawing.Size(96, 16)
        Me.chkUALTPChange.SkipBackColorOverride = False
        Me.chkUALTPChange.SkipFontOverride = False
        Me.chkUALTPChange.SkipForeColorOverride = False
        Me.chkUALTPChange.TabIndex = 95
        Me.chkUALTPChange.Text = "LTP Change"
        '
        'chkLTP
        '
        Me.chkLTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLTP.Location = New System.Drawing.Point(24, 32)
        Me.chkLTP.Name = "chkLTP"
        Me.chkLTP.Size = New System.Drawing.Size(64, 16)
        Me.chkLTP.SkipBackColorOverride = False
        Me.chkLTP.SkipFontOverride = False
        Me.chkLTP.SkipForeColorOverride = False
        Me.chkLTP.TabIndex = 94
        Me.chkLTP.Text = "LTP"
        '
        'pnlArbitrage
        '
        Me.pnlArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.pnlArbitrage.Controls.Add(Me.rbnArbitragePercent)
        Me.pnlArbitrage.Controls.Add(Me.rbnArbitrageAmount)
        Me.pnlArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlArbitrage.Location = New System.Drawing.Point(448, 285)
        Me.pnlArbitrage.Name = "pnlArbitrage"
        Me.pnlArbitrage.Size = New System.Drawing.Size(168, 25)
        Me.pnlArbitrage.SkipBackColorOverride = False
        Me.pnlArbitrage.TabIndex = 87
        Me.pnlArbitrage.Visible = False
        '
        'rbnArbitragePercent
        '
        Me.rbnArbitragePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnArbitragePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnArbitragePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnArbitragePercent.Location = New System.Drawing.Point(72, 8)
        Me.rbnArbitragePercent.Name = "rbnArbitragePercent"
        Me.rbnArbitragePercent.Size = New System.Drawing.Size(80, 14)
        Me.rbnArbitragePercent.SkipBackColorOverride = False
        Me.rbnArbitragePercent.SkipFontOverride = False
        Me.rbnArbitragePercent.SkipForeColorOverride = False
        Me.rbnArbitragePercent.TabIndex = 83
        Me.rbnArbitragePercent.Text = "Percentage"
        '
        'rbnArbitrageAmount
        '
        Me.rbnArbitrageAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnArbitrageAmount.Checked = True
        Me.rbnArbitrageAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnArbitrageAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnArbitrageAmount.Location = New System.Drawing.Point(8, 8)
        Me.rbnArbitrageAmount.Name = "rbnArbitrageAmount"
        Me.rbnArbitrageAmount.Size = New System.Drawing.Size(64, 14)
        Me.rbnArbitrageAmount.SkipBackColorOverride = False
        Me.rbnArbitrageAmount.SkipFontOverride = False
        Me.rbnArbitrageAmount.SkipForeColorOverride = False
        Me.rbnArbitrageAmount.TabIndex = 82
        Me.rbnArbitrageAmount.TabStop = True
        Me.rbnArbitrageAmount.Text = "Amount"
        '
        'pnlUALTPChange
        '
        Me.pnlUALTPChange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUALTPChange.Controls.Add(Me.rbnUALTPChangePercent)
        Me.pnlUALTPChange.Controls.Add(Me.rbnUALTPChangeAmount)
        Me.pnlUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUALTPChange.Location = New System.Drawing.Point(448, 59)
        Me.pnlUALTPChange.Name = "pnlUALTPChange"
        Me.pnlUALTPChange.Size = New System.Drawing.Size(168, 27)
        Me.pnlUALTPChange.SkipBackColorOverride = False
        Me.pnlUALTPChange.TabIndex = 86
        '
        'rbnUALTPChangePercent
        '
        Me.rbnUALTPChangePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUALTPChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUALTPChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUALTPChangePercent.Location = New System.Drawing.Point(72, 8)
        Me.rbnUALTPChangePercent.Name = "rbnUALTPChangePercent"
        Me.rbnUALTPChangePercent.Size = New System.Drawing.Size(80, 14)
        Me.rbnUALTPChangePercent.SkipBackColorOverride = False
        Me.rbnUALTPChangePercent.SkipFontOverride = False
        Me.rbnUALTPChangePercent.SkipForeColorOverride = False
        Me.rbnUALTPChangePercent.TabIndex = 83
        Me.rbnUALTPChangePercent.Text = "Percentage"
        '
        'rbnUALTPChangeAmount
        '
        Me.rbnUALTPChangeAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUALTPChangeAmount.Checked = True
        Me.rbnUALTPChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUALTPChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUALTPChangeAmount.Location = New System.Drawing.Point(8, 8)
        Me.rbnUALTPChangeAmount.Name = "rbnUALTPChangeAmount"
        Me.rbnUALTPChangeAmount.Size = New System.Drawing.Size(64, 14)
        Me.rbnUALTPChangeAmount.SkipBackColorOverride = False
        Me.rbnUALTPChangeAmount.SkipFontOverride = False
        Me.rbnUALTPChangeAmount.SkipForeColorOverride = False
        Me.rbnUALTPChangeAmount.TabIndex = 82
        Me.rbnUALTPChangeAmount.TabStop = True
        Me.rbnUALTPChangeAmount.Text = "Amount"
        '
        'txtUpperCircuit
        '
        Me.txtUpperCircuit.BackColor = System.Drawing.Color.White
        Me.txtUpperCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUpperCircuit.Location = New System.Drawing.Point(304, 256)
        Me.txtUpperCircuit.Name = "txtUpperCircuit"
        Me.txtUpperCircuit.Size = New System.Drawing.Size(112, 20)
        Me.txtUpperCircuit.TabIndex = 81
        Me.txtUpperCircuit.Text = ""
        Me.txtUpperCircuit.Visible = False
        '
        'txtLowerCircuit
        '
        Me.txtLowerCircuit.BackColor = System.Drawing.Color.White
        Me.txtLowerCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLowerCircuit.Location = New System.Drawing.Point(304, 224)
        Me.txtLowerCircuit.Name = "txtLowerCircuit"
        Me.txtLowerCircuit.Size = New System.Drawing.Size(112, 20)
        Me.txtLowerCircuit.TabIndex = 80
        Me.txtLowerCircuit.Text = ""
        Me.txtLowerCircuit.Visible = False
        '
        'txtTradeVolume
        '
        Me.txtTradeVolume.BackColor = System.Drawing.Color.White
        Me.txtTradeVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTradeVolume.Location = New System.Drawing.Point(304, 160)
        Me.txtTradeVolume.Name = "txtTradeVolume"
        Me.txtTradeVolume.Size = New System.Drawing.Size(112, 20)
        Me.txtTradeVolume.TabIndex = 79
        Me.txtTradeVolume.Text = ""
        '
        'txtArbitrage
        '
        Me.txtArbitrage.BackColor = System.Drawing.Color.White
        Me.txtArbitrage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtArbitrage.Location = New System.Drawing.Point(304, 288)
        Me.txtArbitrage.Name = "txtArbitrage"
        Me.txtArbitrage.Size = New System.Drawing.Size(112, 20)
        Me.txtArbitrage.TabIndex = 78
        Me.txtArbitrage.Text = ""
        Me.txtArbitrage.Visible = False
        '
        'txtMBPSell
        '
        Me.txtMBPSell.BackColor = System.Drawing.Color.White
        Me.txtMBPSell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMBPSell.Location = New System.Drawing.Point(304, 128)
        Me.txtMBPSell.Name = "txtMBPSell"
        Me.txtMBPSell.Size = New System.Drawing.Size(112, 20)
        Me.txtMBPSell.TabIndex = 77
        Me.txtMBPSell.Text = ""
        '
        'txtMBPBuy
        '
        Me.txtMBPBuy.BackColor = System.Drawing.Color.White
        Me.txtMBPBuy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMBPBuy.Location = New System.Drawing.Point(304, 96)
        Me.txtMBPBuy.Name = "txtMBPBuy"
        Me.txtMBPBuy.Size = New System.Drawing.Size(112, 20)
        Me.txtMBPBuy.TabIndex = 76
        Me.txtMBPBuy.Text = ""
        '
        'txtUALTPChange
        '
        Me.txtUALTPChange.BackColor = System.Drawing.Color.White
        Me.txtUALTPChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUALTPChange.Location = New System.Drawing.Point(304, 64)
        Me.txtUALTPChange.Name = "txtUALTPChange"
        Me.txtUALTPChange.Size = New System.Drawing.Size(111, 20)
        Me.txtUALTPChange.TabIndex = 75
        Me.txtUALTPChange.Text = ""
        '
        'txtLTP
        '
        Me.txtLTP.BackColor = System.Drawing.Color.White
        Me.txtLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLTP.Location = New System.Drawing.Point(304, 32)
        Me.txtLTP.Name = "txtLTP"
        Me.txtLTP.Size = New System.Drawing.Size(112, 20)
        Me.txtLTP.TabIndex = 74
        Me.txtLTP.Text = ""
        '
        'cboLTP
        '
        Me.cboLTP.BackColor = System.Drawing.Color.White
        Me.cboLTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLTP.Location = New System.Drawing.Point(136, 32)
        Me.cboLTP.Name = "cboLTP"
        Me.cboLTP.Size = New System.Drawing.Size(104, 21)
        Me.cboLTP.TabIndex = 73
        '
        'cboTradeVolume
        '
        Me.cboTradeVolume.BackColor = System.Drawing.Color.White
        Me.cboTradeVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTradeVolume.Location = New System.Drawing.Point(136, 160)
        Me.cboTradeVolume.Name = "cboTradeVolume"
        Me.cboTradeVolume.Size = New System.Drawing.Size(104, 21)
        Me.cboTradeVolume.TabIndex = 70
        '
        'cboArbitrage
        '
        Me.cboArbitrage.BackColor = System.Drawing.Color.White
        Me.cboArbitrage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboArbitrage.Location = New System.Drawing.Point(136, 288)
        Me.cboArbitrage.Name = "cboArbitrage"
        Me.cboArbitrage.Size = New System.Drawing.Size(104, 21)
        Me.cboArbitrage.TabIndex = 69
        Me.cboArbitrage.Visible = False
        '
        'cboMBPSell
        '
        Me.cboMBPSell.BackColor = System.Drawing.Color.White
        Me.cboMBPSell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMBPSell.Location = New System.Drawing.Point(136, 128)
        Me.cboMBPSell.Name = "cboMBPSell"
        Me.cboMBPSell.Size = New System.Drawing.Size(104, 21)
        Me.cboMBPSell.TabIndex = 68
        '
        'cboMBPBuy
        '
        Me.cboMBPBuy.BackColor = System.Drawing.Color.White
        Me.cboMBPBuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMBPBuy.Location = New System.Drawing.Point(136, 96)
        Me.cboMBPBuy.Name = "cboMBPBuy"
        Me.cboMBPBuy.Size = New System.Drawing.Size(104, 21)
        Me.cboMBPBuy.TabIndex = 67
        '
        'cboUALTPChange
        '
        Me.cboUALTPChange.BackColor = System.Drawing.Color.White
        Me.cboUALTPChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUALTPChange.Location = New System.Drawing.Point(136, 64)
        Me.cboUALTPChange.Name = "cboUALTPChange"
        Me.cboUALTPChange.Size = New System.Drawing.Size(104, 21)
        Me.cboUALTPChange.TabIndex = 66
        '
        'pnlIndexAlert
        '
        Me.pnlIndexAlert.BackColor = System.Drawing.SystemColors.Control
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel5)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel6)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel7)
        Me.pnlIndexAlert.Controls.Add(Me.CmpLabel8)
        Me.pnlIndexAlert.Controls.Add(Me.chkUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.chkIndex)
        Me.pnlIndexAlert.Controls.Add(Me.txtUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.cboUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.pnlUAIndexChange)
        Me.pnlIndexAlert.Controls.Add(Me.txtIndex)
        Me.pnlIndexAlert.Controls.Add(Me.cboIndex)
        Me.pnlIndexAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlIndexAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlIndexAlert.Location = New System.Drawing.Point(24, 182)
        Me.pnlIndexAlert.Name = "pnlIndexAlert"
        Me.pnlIndexAlert.Size = New System.Drawing.Size(640, 128)
        Me.pnlIndexAlert.SkipBackColorOverride = False
        Me.pnlIndexAlert.TabIndex = 72
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(296, 16)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(36, 16)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 109
        Me.CmpLabel5.Text = "Value "
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(472, 16)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(61, 16)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 108
        Me.CmpLabel6.Text = "Value Type"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(136, 16)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(32, 16)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 107
        Me.CmpLabel7.Text = " Type"
        Me.CmpLabel7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(24, 16)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(58, 16)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 106
        Me.CmpLabel8.Text = "Price Type"
        '
        'chkUAIndexChange
        '
        Me.chkUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        Me.chkUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUAIndexChange.Location = New System.Drawing.Point(24, 88)
        Me.chkUAIndexChange.Name = "chkUAIndexChange"
        Me.chkUAIndexChange.Size = New System.Drawing.Size(104, 16)
        Me.chkUAIndexChange.SkipBackColorOverride = False
        Me.chkUAIndexChange.SkipFontOverride = False
        Me.chkUAIndexChange.SkipForeColorOverride = False
        Me.chkUAIndexChange.TabIndex = 95
        Me.chkUAIndexChange.Text = "Index Change"
        '
        'chkIndex
        '
        Me.chkIndex.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndex.Location = New System.Drawing.Point(24, 48)
        Me.chkIndex.Name = "chkIndex"
        Me.chkIndex.Size = New System.Drawing.Size(96, 16)
        Me.chkIndex.SkipBackColorOverride = False
        Me.chkIndex.SkipFontOverride = False
        Me.chkIndex.SkipForeColorOverride = False
        Me.chkIndex.TabIndex = 94
        Me.chkIndex.Text = "Index"
        '
        'txtUAIndexChange
        '
        Me.txtUAIndexChange.BackColor = System.Drawing.Color.White
        Me.txtUAIndexChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAIndexChange.Location = New System.Drawing.Point(304, 88)
        Me.txtUAIndexChange.Name = "txtUAIndexChange"
        Me.txtUAIndexChange.Size = New System.Drawing.Size(111, 20)
        Me.txtUAIndexChange.TabIndex = 93
        Me.txtUAIndexChange.Text = ""
        '
        'cboUAIndexChange
        '
        Me.cboUAIndexChange.BackColor = System.Drawing.Color.White
        Me.cboUAIndexChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAIndexChange.Location = New System.Drawing.Point(136, 88)
        Me.cboUAIndexChange.Name = "cboUAIndexChange"
        Me.cboUAIndexChange.Size = New System.Drawing.Size(104, 21)
        Me.cboUAIndexChange.TabIndex = 92
        '
        'pnlUAIndexChange
        '
        Me.pnlUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUAIndexChange.Controls.Add(Me.rbnUAIndexChangePercent)
        Me.pnlUAIndexChange.Controls.Add(Me.rbnUAIndexChangeAmount)
        Me.pnlUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUAIndexChange.Location = New System.Drawing.Point(448, 80)
        Me.pnlUAIndexChange.Name = "pnlUAIndexChange"
        Me.pnlUAIndexChange.Size = New System.Drawing.Size(168, 27)
        Me.pnlUAIndexChange.SkipBackColorOverride = False
        Me.pnlUAIndexChange.TabIndex = 90
        '
        'rbnUAIndexChangePercent
        '
        Me.rbnUAIndexChangePercent.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndexChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndexChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndexChangePercent.Location = New System.Drawing.Point(72, 8)
        Me.rbnUAIndexChangePercent.Name = "rbnUAIndexChangePercent"
        Me.rbnUAIndexChangePercent.Size = New System.Drawing.Size(80, 16)
        Me.rbnUAIndexChangePercent.SkipBackColorOverride = False
        Me.rbnUAIndexChangePercent.SkipFontOverride = False
        Me.rbnUAIndexChangePercent.SkipForeColorOverride = False
        Me.rbnUAIndexChangePercent.TabIndex = 83
        Me.rbnUAIndexChangePercent.Text = "Percentage"
        '
        'rbnUAIndexChangeAmount
        '
        Me.rbnUAIndexChangeAmount.BackColor = System.Drawing.SystemColors.Control
        Me.rbnUAIndexChangeAmount.Checked = True
        Me.rbnUAIndexChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbnUAIndexChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnUAIndexChangeAmount.Location = New System.Drawing.Point(8, 8)
        Me.rbnUAIndexChangeAmount.Name = "rbnUAIndexChangeAmount"
        Me.rbnUAIndexChangeAmount.Size = New System.Drawing.Size(64, 16)
        Me.rbnUAIndexChangeAmount.SkipBackColorOverride = False
        Me.rbnUAIndexChangeAmount.SkipFontOverride = False
        Me.rbnUAIndexChangeAmount.SkipForeColorOverride = False
        Me.rbnUAIndexChangeAmount.TabIndex = 82
        Me.rbnUAIndexChangeAmount.TabStop = True
        Me.rbnUAIndexChangeAmount.Text = "Amount"
        '
        'txtIndex
        '
        Me.txtIndex.BackColor = System.Drawing.Color.White
        Me.txtIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIndex.Location = New System.Drawing.Point(304, 48)
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.Size = New System.Drawing.Size(111, 20)
        Me.txtIndex.TabIndex = 89
        Me.txtIndex.Text = ""
        '
        'cboIndex
        '
        Me.cboIndex.BackColor = System.Drawing.Color.White
        Me.cboIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboIndex.Location = New System.Drawing.Point(136, 48)
        Me.cboIndex.Name = "cboIndex"
        Me.cboIndex.Size = New System.Drawing.Size(104, 21)
        Me.cboIndex.TabIndex = 88
        '
        'txtUAValue
        '
        Me.txtUAValue.BackColor = System.Drawing.Color.White
        Me.txtUAValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAValue.Location = New System.Drawing.Point(88, 608)
        Me.txtUAValue.Name = "txtUAValue"
        Me.txtUAValue.Size = New System.Drawing.Size(104, 20)
        Me.txtUAValue.TabIndex = 73
        Me.txtUAValue.Text = ""
        Me.txtUAValue.Visible = False
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValue.Location = New System.Drawing.Point(24, 608)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(33, 16)
        Me.lblValue.SkipBackColorOverride = False
        Me.lblValue.SkipFontOverride = False
        Me.lblValue.SkipForeColorOverride = False
        Me.lblValue.TabIndex = 74
        Me.lblValue.Text = "Value"
        Me.lblValue.Visible = False
        '
        'lblValidUpTo
        '
        Me.lblValidUpTo.AutoSize = True
        Me.lblValidUpTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidUpTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidUpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblValidUpTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValidUpTo.Location = New System.Drawing.Point(424, 632)
        Me.lblValidUpTo.Name = "lblValidUpTo"
        Me.lblValidUpTo.Size = New System.Drawing.Size(63, 16)
        Me.lblValidUpTo.SkipBackColorOverride = False
        Me.lblValidUpTo.SkipFontOverride = False
        Me.lblValidUpTo.SkipForeColorOverride = False
        Me.lblValidUpTo.TabIndex = 75
        Me.lblValidUpTo.Text = "Valid Up To"
        Me.lblValidUpTo.Visible = False
        '
        'dtpUAValidUpto
        '
        Me.dtpUAValidUpto.Location = New System.Drawing.Point(504, 632)
        Me.dtpUAValidUpto.Name = "dtpUAValidUpto"
        Me.dtpUAValidUpto.Size = New System.Drawing.Size(192, 20)
        Me.dtpUAValidUpto.TabIndex = 76
        Me.dtpUAValidUpto.Visible = False
        '
        'txtUAInterval
        '
        Me.txtUAInterval.BackColor = System.Drawing.Color.White
        Me.txtUAInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAInterval.Location = New System.Drawing.Point(88, 632)
        Me.txtUAInterval.Name = "txtUAInterval"
        Me.txtUAInterval.Size = New System.Drawing.Size(104, 20)
        Me.txtUAInterval.TabIndex = 77
        Me.txtUAInterval.Text = ""
        Me.txtUAInterval.Visible = False
        '
        'txtUACount
        '
        Me.txtUACount.BackColor = System.Drawing.Color.White
        Me.txtUACount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUACount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUACount.Location = New System.Drawing.Point(296, 632)
        Me.txtUACount.Name = "txtUACount"
        Me.txtUACount.Size = New System.Drawing.Size(104, 20)
        Me.txtUACount.TabIndex = 78
        Me.txtUACount.Text = ""
        Me.txtUACount.Visible = False
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCount.Location = New System.Drawing.Point(232, 632)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(34, 16)
        Me.lblCount.SkipBackColorOverride = False
        Me.lblCount.SkipFontOverride = False
        Me.lblCount.SkipForeColorOverride = False
        Me.lblCount.TabIndex = 79
        Me.lblCount.Text = "Count"
        Me.lblCount.Visible = False
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.BackColor = System.Drawing.SystemColors.Control
        Me.lblInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInterval.Location = New System.Drawing.Point(24, 632)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(41, 16)
        Me.lblInterval.SkipBackColorOverride = False
        Me.lblInterval.SkipFontOverride = False
        Me.lblInterval.SkipForeColorOverride = False
        Me.lblInterval.TabIndex = 80
        Me.lblInterval.Text = "Interval"
        Me.lblInterval.Visible = False
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(480, 496)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 81
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(568, 496)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 82
        Me.btnCancel.Text = "&Cancel"
        '
        'lblIndices
        '
        Me.lblIndices.AutoSize = True
        Me.lblIndices.BackColor = System.Drawing.SystemColors.Control
        Me.lblIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndices.Location = New System.Drawing.Point(216, 72)
        Me.lblIndices.Name = "lblIndices"
        Me.lblIndices.Size = New System.Drawing.Size(40, 16)
        Me.lblIndices.SkipBackColorOverride = False
        Me.lblIndices.SkipFontOverride = False
        Me.lblIndices.SkipForeColorOverride = False
        Me.lblIndices.TabIndex = 83
        Me.lblIndices.Text = "Indices"
        Me.lblIndices.Visible = False
        '
        'cboUAIndexName
        '
        Me.cboUAIndexName.BackColor = System.Drawing.Color.White
        Me.cboUAIndexName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUAIndexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUAIndexName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUAIndexName.Location = New System.Drawing.Point(264, 72)
        Me.cboUAIndexName.Name = "cboUAIndexName"
        Me.cboUAIndexName.Size = New System.Drawing.Size(120, 21)
        Me.cboUAIndexName.TabIndex = 84
        Me.cboUAIndexName.Visible = False
        '
        'gbxLevels
        '
        Me.gbxLevels.Controls.Add(Me.rbnUASecurity)
        Me.gbxLevels.Controls.Add(Me.rbnUAIndex)
        Me.gbxLevels.Location = New System.Drawing.Point(24, 55)
        Me.gbxLevels.Name = "gbxLevels"
        Me.gbxLevels.Size = New System.Drawing.Size(160, 40)
        Me.gbxLevels.TabIndex = 85
        Me.gbxLevels.TabStop = False
        Me.gbxLevels.Text = "Levels"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(24, 102)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 86
        '
        'txtUAToken
        '
        Me.txtUAToken.BackColor = System.Drawing.Color.White
        Me.txtUAToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAToken.Location = New System.Drawing.Point(88, 728)
        Me.txtUAToken.Name = "txtUAToken"
        Me.txtUAToken.Size = New System.Drawing.Size(104, 20)
        Me.txtUAToken.TabIndex = 87
        Me.txtUAToken.Text = ""
        Me.txtUAToken.Visible = False
        '
        'txtUANSEToken
        '
        Me.txtUANSEToken.BackColor = System.Drawing.Color.White
        Me.txtUANSEToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUANSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUANSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUANSEToken.Location = New System.Drawing.Point(88, 760)
        Me.txtUANSEToken.Name = "txtUANSEToken"
        Me.txtUANSEToken.Size = New System.Drawing.Size(104, 20)
        Me.txtUANSEToken.TabIndex = 88
        Me.txtUANSEToken.Text = ""
        Me.txtUANSEToken.Visible = False
        '
        'txtUAFIELD1
        '
        Me.txtUAFIELD1.BackColor = System.Drawing.Color.White
        Me.txtUAFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAFIELD1.Location = New System.Drawing.Point(296, 696)
        Me.txtUAFIELD1.Name = "txtUAFIELD1"
        Me.txtUAFIELD1.Size = New System.Drawing.Size(104, 20)
        Me.txtUAFIELD1.TabIndex = 89
        Me.txtUAFIELD1.Text = ""
        Me.txtUAFIELD1.Visible = False
        '
        'txtUAFIELD2
        '
        Me.txtUAFIELD2.BackColor = System.Drawing.Color.White
        Me.txtUAFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAFIELD2.Location = New System.Drawing.Point(296, 728)
        Me.txtUAFIELD2.Name = "txtUAFIELD2"
        Me.txtUAFIELD2.Size = New System.Drawing.Size(104, 20)
        Me.txtUAFIELD2.TabIndex = 90
        Me.txtUAFIELD2.Text = ""
        Me.txtUAFIELD2.Visible = False
        '
        'txtUACreatedBy
        '
        Me.txtUACreatedBy.BackColor = System.Drawing.Color.White
        Me.txtUACreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUACreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUACreatedBy.Location = New System.Drawing.Point(536, 696)
        Me.txtUACreatedBy.Name = "txtUACreatedBy"
        Me.txtUACreatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtUACreatedBy.TabIndex = 91
        Me.txtUACreatedBy.Text = ""
        Me.txtUACreatedBy.Visible = False
        '
        'txtUACreatedAt
        '
        Me.txtUACreatedAt.BackColor = System.Drawing.Color.White
        Me.txtUACreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUACreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUACreatedAt.Location = New System.Drawing.Point(536, 728)
        Me.txtUACreatedAt.Name = "txtUACreatedAt"
        Me.txtUACreatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtUACreatedAt.TabIndex = 92
        Me.txtUACreatedAt.Text = ""
        Me.txtUACreatedAt.Visible = False
        '
        'txtUABSEToken
        '
        Me.txtUABSEToken.BackColor = System.Drawing.Color.White
        Me.txtUABSEToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUABSEToken.Location = New System.Drawing.Point(88, 792)
        Me.txtUABSEToken.Name = "txtUABSEToken"
        Me.txtUABSEToken.Size = New System.Drawing.Size(104, 20)
        Me.txtUABSEToken.TabIndex = 93
        Me.txtUABSEToken.Text = ""
        Me.txtUABSEToken.Visible = False
        '
        'txtUAFIELD3
        '
        Me.txtUAFIELD3.BackColor = System.Drawing.Color.White
        Me.txtUAFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAFIELD3.Location = New System.Drawing.Point(296, 760)
        Me.txtUAFIELD3.Name = "txtUAFIELD3"
        Me.txtUAFIELD3.Size = New System.Drawing.Size(104, 20)
        Me.txtUAFIELD3.TabIndex = 94
        Me.txtUAFIELD3.Text = ""
        Me.txtUAFIELD3.Visible = False
        '
        'txtUALastUpdatedBy
        '
        Me.txtUALastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtUALastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUALastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUALastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUALastUpdatedBy.Location = New System.Drawing.Point(536, 760)
        Me.txtUALastUpdatedBy.Name = "txtUALastUpdatedBy"
        Me.txtUALastUpdatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtUALastUpdatedBy.TabIndex = 95
        Me.txtUALastUpdatedBy.Text = ""
        Me.txtUALastUpdatedBy.Visible = False
        '
        'txtUAActive
        '
        Me.txtUAActive.BackColor = System.Drawing.Color.White
        Me.txtUAActive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAActive.Location = New System.Drawing.Point(88, 696)
        Me.txtUAActive.Name = "txtUAActive"
        Me.txtUAActive.Size = New System.Drawing.Size(104, 20)
        Me.txtUAActive.TabIndex = 96
        Me.txtUAActive.Text = ""
        Me.txtUAActive.Visible = False
        '
        'txtUALastUpdatedAt
        '
        Me.txtUALastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtUALastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUALastUpdatedAt.Location = New System.Drawing.Point(536, 792)
        Me.txtUALastUpdatedAt.Name = "txtUALastUpdatedAt"
        Me.txtUALastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtUALastUpdatedAt.TabIndex = 98
        Me.txtUALastUpdatedAt.Text = ""
        Me.txtUALastUpdatedAt.Visible = False
        '
        'txtUAFIELD4
        '
        Me.txtUAFIELD4.BackColor = System.Drawing.Color.White
        Me.txtUAFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAFIELD4.Location = New System.Drawing.Point(296, 792)
        Me.txtUAFIELD4.Name = "txtUAFIELD4"
        Me.txtUAFIELD4.Size = New System.Drawing.Size(104, 20)
        Me.txtUAFIELD4.TabIndex = 97
        Me.txtUAFIELD4.Text = ""
        Me.txtUAFIELD4.Visible = False
        '
        'lblUAToken
        '
        Me.lblUAToken.AutoSize = True
        Me.lblUAToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAToken.Location = New System.Drawing.Point(24, 728)
        Me.lblUAToken.Name = "lblUAToken"
        Me.lblUAToken.Size = New System.Drawing.Size(36, 16)
        Me.lblUAToken.SkipBackColorOverride = False
        Me.lblUAToken.SkipFontOverride = False
        Me.lblUAToken.SkipForeColorOverride = False
        Me.lblUAToken.TabIndex = 99
        Me.lblUAToken.Text = "Token"
        Me.lblUAToken.Visible = False
        '
        'lblUAActive
        '
        Me.lblUAActive.AutoSize = True
        Me.lblUAActive.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAActive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAActive.Location = New System.Drawing.Point(24, 696)
        Me.lblUAActive.Name = "lblUAActive"
        Me.lblUAActive.Size = New System.Drawing.Size(35, 16)
        Me.lblUAActive.SkipBackColorOverride = False
        Me.lblUAActive.SkipFontOverride = False
        Me.lblUAActive.SkipForeColorOverride = False
        Me.lblUAActive.TabIndex = 102
        Me.lblUAActive.Text = "Active"
        Me.lblUAActive.Visible = False
        '
        'lblUABSEToken
        '
        Me.lblUABSEToken.AutoSize = True
        Me.lblUABSEToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblUABSEToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUABSEToken.Location = New System.Drawing.Point(24, 792)
        Me.lblUABSEToken.Name = "lblUABSEToken"
        Me.lblUABSEToken.Size = New System.Drawing.Size(61, 16)
        Me.lblUABSEToken.SkipBackColorOverride = False
        Me.lblUABSEToken.SkipFontOverride = False
        Me.lblUABSEToken.SkipForeColorOverride = False
        Me.lblUABSEToken.TabIndex = 101
        Me.lblUABSEToken.Text = "BSE Token"
        Me.lblUABSEToken.Visible = False
        '
        'lblUANSEToken
        '
        Me.lblUANSEToken.AutoSize = True
        Me.lblUANSEToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblUANSEToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUANSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUANSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUANSEToken.Location = New System.Drawing.Point(24, 760)
        Me.lblUANSEToken.Name = "lblUANSEToken"
        Me.lblUANSEToken.Size = New System.Drawing.Size(62, 16)
        Me.lblUANSEToken.SkipBackColorOverride = False
        Me.lblUANSEToken.SkipFontOverride = False
        Me.lblUANSEToken.SkipForeColorOverride = False
        Me.lblUANSEToken.TabIndex = 100
        Me.lblUANSEToken.Text = "NORVEVO Token"
        Me.lblUANSEToken.Visible = False
        '
        'lblUAFIELD4
        '
        Me.lblUAFIELD4.AutoSize = True
        Me.lblUAFIELD4.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAFIELD4.Location = New System.Drawing.Point(232, 792)
        Me.lblUAFIELD4.Name = "lblUAFIELD4"
        Me.lblUAFIELD4.Size = New System.Drawing.Size(43, 16)
        Me.lblUAFIELD4.SkipBackColorOverride = False
        Me.lblUAFIELD4.SkipFontOverride = False
        Me.lblUAFIELD4.SkipForeColorOverride = False
        Me.lblUAFIELD4.TabIndex = 106
        Me.lblUAFIELD4.Text = "FIELD4"
        Me.lblUAFIELD4.Visible = False
        '
        'lblUAFIELD3
        '
        Me.lblUAFIELD3.AutoSize = True
        Me.lblUAFIELD3.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAFIELD3.Location = New System.Drawing.Point(232, 760)
        Me.lblUAFIELD3.Name = "lblUAFIELD3"
        Me.lblUAFIELD3.Size = New System.Drawing.Size(43, 16)
        Me.lblUAFIELD3.SkipBackColorOverride = False
        Me.lblUAFIELD3.SkipFontOverride = False
        Me.lblUAFIELD3.SkipForeColorOverride = False
        Me.lblUAFIELD3.TabIndex = 105
        Me.lblUAFIELD3.Text = "FIELD3"
        Me.lblUAFIELD3.Visible = False
        '
        'lblUAFIELD2
        '
        Me.lblUAFIELD2.AutoSize = True
        Me.lblUAFIELD2.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAFIELD2.Location = New System.Drawing.Point(232, 728)
        Me.lblUAFIELD2.Name = "lblUAFIELD2"
        Me.lblUAFIELD2.Size = New System.Drawing.Size(43, 16)
        Me.lblUAFIELD2.SkipBackColorOverride = False
        Me.lblUAFIELD2.SkipFontOverride = False
        Me.lblUAFIELD2.SkipForeColorOverride = False
        Me.lblUAFIELD2.TabIndex = 104
        Me.lblUAFIELD2.Text = "FIELD2"
        Me.lblUAFIELD2.Visible = False
        '
        'lblUAFIELD1
        '
        Me.lblUAFIELD1.AutoSize = True
        Me.lblUAFIELD1.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAFIELD1.Location = New System.Drawing.Point(232, 696)
        Me.lblUAFIELD1.Name = "lblUAFIELD1"
        Me.lblUAFIELD1.Size = New System.Drawing.Size(43, 16)
        Me.lblUAFIELD1.SkipBackColorOverride = False
        Me.lblUAFIELD1.SkipFontOverride = False
        Me.lblUAFIELD1.SkipForeColorOverride = False
        Me.lblUAFIELD1.TabIndex = 103
        Me.lblUAFIELD1.Text = "FIELD1"
        Me.lblUAFIELD1.Visible = False
        '
        'lblUALastUpdatedAt
        '
        Me.lblUALastUpdatedAt.AutoSize = True
        Me.lblUALastUpdatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUALastUpdatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUALastUpdatedAt.Location = New System.Drawing.Point(424, 792)
        Me.lblUALastUpdatedAt.Name = "lblUALastUpdatedAt"
        Me.lblUALastUpdatedAt.Size = New System.Drawing.Size(98, 16)
        Me.lblUALastUpdatedAt.SkipBackColorOverride = False
        Me.lblUALastUpdatedAt.SkipFontOverride = False
        Me.lblUALastUpdatedAt.SkipForeColorOverride = False
        Me.lblUALastUpdatedAt.TabIndex = 110
        Me.lblUALastUpdatedAt.Text = "UALast UpdatedAt"
        Me.lblUALastUpdatedAt.Visible = False
        '
        'lblUALastUpdatedBy
        '
        Me.lblUALastUpdatedBy.AutoSize = True
        Me.lblUALastUpdatedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblUALastUpdatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUALastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUALastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUALastUpdatedBy.Location = New System.Drawing.Point(424, 760)
        Me.lblUALastUpdatedBy.Name = "lblUALastUpdatedBy"
        Me.lblUALastUpdatedBy.Size = New System.Drawing.Size(103, 16)
        Me.lblUALastUpdatedBy.SkipBackColorOverride = False
        Me.lblUALastUpdatedBy.SkipFontOverride = False
        Me.lblUALastUpdatedBy.SkipForeColorOverride = False
        Me.lblUALastUpdatedBy.TabIndex = 109
        Me.lblUALastUpdatedBy.Text = "UA Last UpdatedBy"
        Me.lblUALastUpdatedBy.Visible = False
        '
        'lblUACreatedAt
        '
        Me.lblUACreatedAt.AutoSize = True
        Me.lblUACreatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUACreatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUACreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUACreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUACreatedAt.Location = New System.Drawing.Point(424, 728)
        Me.lblUACreatedAt.Name = "lblUACreatedAt"
        Me.lblUACreatedAt.Size = New System.Drawing.Size(77, 16)
        Me.lblUACreatedAt.SkipBackColorOverride = False
        Me.lblUACreatedAt.SkipFontOverride = False
        Me.lblUACreatedAt.SkipForeColorOverride = False
        Me.lblUACreatedAt.TabIndex = 108
        Me.lblUACreatedAt.Text = "UA Created At"
        Me.lblUACreatedAt.Visible = False
        '
        'lblUACreatedBy
        '
        Me.lblUACreatedBy.AutoSize = True
        Me.lblUACreatedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblUACreatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUACreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUACreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUACreatedBy.Location = New System.Drawing.Point(424, 696)
        Me.lblUACreatedBy.Name = "lblUACreatedBy"
        Me.lblUACreatedBy.Size = New System.Drawing.Size(79, 16)
        Me.lblUACreatedBy.SkipBackColorOverride = False
        Me.lblUACreatedBy.SkipFontOverride = False
        Me.lblUACreatedBy.SkipForeColorOverride = False
        Me.lblUACreatedBy.TabIndex = 107
        Me.lblUACreatedBy.Text = "UA Created By"
        Me.lblUACreatedBy.Visible = False
        '
        'txtUAROWSTATE
        '
        Me.txtUAROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtUAROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAROWSTATE.Location = New System.Drawing.Point(536, 664)
        Me.txtUAROWSTATE.Name = "txtUAROWSTATE"
        Me.txtUAROWSTATE.Size = New System.Drawing.Size(104, 20)
        Me.txtUAROWSTATE.TabIndex = 111
        Me.txtUAROWSTATE.Text = ""
        Me.txtUAROWSTATE.Visible = False
        '
        'lblUAROWSTATE
        '
        Me.lblUAROWSTATE.AutoSize = True
        Me.lblUAROWSTATE.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAROWSTATE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAROWSTATE.Location = New System.Drawing.Point(424, 664)
        Me.lblUAROWSTATE.Name = "lblUAROWSTATE"
        Me.lblUAROWSTATE.Size = New System.Drawing.Size(84, 16)
        Me.lblUAROWSTATE.SkipBackColorOverride = False
        Me.lblUAROWSTATE.SkipFontOverride = False
        Me.lblUAROWSTATE.SkipForeColorOverride = False
        Me.lblUAROWSTATE.TabIndex = 112
        Me.lblUAROWSTATE.Text = "UAROWSTATE"
        Me.lblUAROWSTATE.Visible = False
        '
        'txtUAID
        '
        Me.txtUAID.BackColor = System.Drawing.Color.White
        Me.txtUAID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAID.Location = New System.Drawing.Point(88, 664)
        Me.txtUAID.Name = "txtUAID"
        Me.txtUAID.Size = New System.Drawing.Size(104, 20)
        Me.txtUAID.TabIndex = 113
        Me.txtUAID.Text = ""
        Me.txtUAID.Visible = False
        '
        'txtUAUSID
        '
        Me.txtUAUSID.BackColor = System.Drawing.Color.White
        Me.txtUAUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUAUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUAUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUAUSID.Location = New System.Drawing.Point(296, 664)
        Me.txtUAUSID.Name = "txtUAUSID"
        Me.txtUAUSID.Size = New System.Drawing.Size(104, 20)
        Me.txtUAUSID.TabIndex = 114
        Me.txtUAUSID.Text = ""
        Me.txtUAUSID.Visible = True
        '
        'lblUAID
        '
        Me.lblUAID.AutoSize = True
        Me.lblUAID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUAID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUAID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUAID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUAID.Location = New System.Drawing.Point(24, 664)
        Me.lblUAID.Name = "lblUAID"
        Me.lblUAID.Size = New System.Drawing.Size(31, 16)
        Me.lblUAID.SkipBackColorOverride = False
        Me.lblUAID.SkipFontOverride = False
        Me.lblUAID.SkipForeColorOverride = False
        Me.lblUAID.TabIndex = 115
        Me.lblUAID.Text = "UAID"
        Me.lblUAID.Visible = False
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserId.Location = New System.Drawing.Point(232, 664)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(28, 16)
        Me.lblUserId.SkipBackColorOverride = False
        Me.lblUserId.SkipFontOverride = False
        Me.lblUserId.SkipForeColorOverride = False
        Me.lblUserId.TabIndex = 116
        Me.lblUserId.Text = "User"
        Me.lblUserId.Visible = False
        '
        'lblIndexId
        '
        Me.lblIndexId.AutoSize = True
        Me.lblIndexId.BackColor = System.Drawing.SystemColors.Control
        Me.lblIndexId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndexId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndexId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndexId.Location = New System.Drawing.Point(408, 72)
        Me.lblIndexId.Name = "lblIndexId"
        Me.lblIndexId.Size = New System.Drawing.Size(44, 16)
        Me.lblIndexId.SkipBackColorOverride = False
        Me.lblIndexId.SkipFontOverride = False
        Me.lblIndexId.SkipForeColorOverride = False
        Me.lblIndexId.TabIndex = 118
        Me.lblIndexId.Text = "Index Id"
        Me.lblIndexId.Visible = False
        '
        'txtCINID
        '
        Me.txtCINID.BackColor = System.Drawing.Color.White
        Me.txtCINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCINID.Location = New System.Drawing.Point(464, 72)
        Me.txtCINID.Name = "txtCINID"
        Me.txtCINID.Size = New System.Drawing.Size(104, 20)
        Me.txtCINID.TabIndex = 117
        Me.txtCINID.Text = ""
        Me.txtCINID.Visible = False
        '
        'txtUAREMARKS
        '
        Me.txtUAREMARKS.Location = New System.Drawing.Point(160, 480)
        Me.txtUAREMARKS.MaxLength = 254
        Me.txtUAREMARKS.Name = "txtUAREMARKS"
        Me.txtUAREMARKS.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.txtUAREMARKS.Size = New System.Drawing.Size(288, 40)
        Me.txtUAREMARKS.TabIndex = 119
        Me.txtUAREMARKS.Text = ""
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemarks.Location = New System.Drawing.Point(64, 481)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(49, 16)
        Me.lblRemarks.SkipBackColorOverride = False
        Me.lblRemarks.SkipFontOverride = False
        Me.lblRemarks.SkipForeColorOverride = False
        Me.lblRemarks.TabIndex = 120
        Me.lblRemarks.Text = "Remarks"
        '
        'btnSearchUser
        '
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(521, 33)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(23, 15)
        Me.btnSearchUser.TabIndex = 122
        Me.btnSearchUser.Text = "+"
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.White
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserID.Location = New System.Drawing.Point(448, 32)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.ReadOnly = True
        Me.txtUserID.Size = New System.Drawing.Size(72, 20)
        Me.txtUserID.TabIndex = 121
        Me.txtUserID.Text = ""
        '
        'lblUSer
        '
        Me.lblUSer.AutoSize = True
        Me.lblUSer.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSer.Location = New System.Drawing.Point(398, 34)
        Me.lblUSer.Name = "lblUSer"
        Me.lblUSer.Size = New System.Drawing.Size(42, 16)
        Me.lblUSer.SkipBackColorOverride = False
        Me.lblUSer.SkipFontOverride = False
        Me.lblUSer.SkipForeColorOverride = False
        Me.lblUSer.TabIndex = 123
        Me.lblUSer.Text = "User ID"
        '
        'frmUserAlerts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(686, 531)
        Me.Controls.Add(Me.lblUSer)
        Me.Controls.Add(Me.btnSearchUser)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.pnlSecurityAlert)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.txtUAREMARKS)
        Me.Controls.Add(Me.lblIndexId)
        Me.Controls.Add(Me.txtCINID)
        Me.Controls.Add(Me.lblUserId)
        Me.Controls.Add(Me.lblUAID)
        Me.Controls.Add(Me.txtUAUSID)
        Me.Controls.Add(Me.txtUAID)
        Me.Controls.Add(Me.lblUAROWSTATE)
        Me.Controls.Add(Me.txtUAROWSTATE)
        Me.Controls.Add(Me.lblUALastUpdatedAt)
        Me.Controls.Add(Me.lblUALastUpdatedBy)
        Me.Controls.Add(Me.lblUACreatedAt)
        Me.Controls.Add(Me.lblUACreatedBy)
        Me.Controls.Add(Me.lblUAFIELD4)
        Me.Controls.Add(Me.lblUAFIELD3)
        Me.Controls.Add(Me.lblUAFIELD2)
        Me.Controls.Add(Me.lblUAFIELD1)
        Me.Controls.Add(Me.lblUAActive)
        Me.Controls.Add(Me.lblUABSEToken)
        Me.Controls.Add(Me.lblUANSEToken)
        Me.Controls.Add(Me.lblUAToken)
        Me.Controls.Add(Me.txtUALastUpdatedAt)
        Me.Controls.Add(Me.txtUAFIELD4)
        Me.Controls.Add(Me.txtUAActive)
        Me.Controls.Add(Me.txtUALastUpdatedBy)
        Me.Controls.Add(Me.txtUAFIELD3)
        Me.Controls.Add(Me.txtUABSEToken)
        Me.Controls.Add(Me.txtUACreatedAt)
        Me.Controls.Add(Me.txtUACreatedBy)
        Me.Controls.Add(Me.txtUAFIELD2)
        Me.Controls.Add(Me.txtUAFIELD1)
        Me.Controls.Add(Me.txtUANSEToken)
        Me.Controls.Add(Me.txtUAToken)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.gbxLevels)
        Me.Controls.Add(Me.cboUAIndexName)
        Me.Controls.Add(Me.lblIndices)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtUAInterval)
        Me.Controls.Add(Me.txtUACount)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblInterval)
        Me.Controls.Add(Me.dtpUAValidUpto)
        Me.Controls.Add(Me.lblValidUpTo)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtUAValue)
        Me.Controls.Add(Me.lblUAMarket)
        Me.Controls.Add(Me.cboUASegmentId)
        Me.Controls.Add(Me.cboUAEXID)
        Me.Controls.Add(Me.lblUAExchange)
        Me.Controls.Add(Me.pnlIndexAlert)
        Me.Controls.Add(Me.btnSelectContract)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.btnSelectSecurity)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "User Alerts"
        Me.Name = "frmUserAlerts"
        Me.Text = "User Alerts"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSymbolSeries, 0)
        Me.Controls.SetChildIndex(Me.btnSelectSecurity, 0)
        Me.Controls.SetChildIndex(Me.btnClearContract, 0)
        Me.Controls.SetChildIndex(Me.btnSelectContract, 0)
        Me.Controls.SetChildIndex(Me.pnlIndexAlert, 0)
        Me.Controls.SetChildIndex(Me.lblUAExchange, 0)
        Me.Controls.SetChildIndex(Me.cboUAEXID, 0)
        Me.Controls.SetChildIndex(Me.cboUASegmentId, 0)
        Me.Controls.SetChildIndex(Me.lblUAMarket, 0)
        Me.Controls.SetChildIndex(Me.txtUAValue, 0)
        Me.Controls.SetChildIndex(Me.lblValue, 0)
        Me.Controls.SetChildIndex(Me.lblValidUpTo, 0)
        Me.Controls.SetChildIndex(Me.dtpUAValidUpto, 0)
        Me.Controls.SetChildIndex(Me.lblInterval, 0)
        Me.Controls.SetChildIndex(Me.lblCount, 0)
        Me.Controls.SetChildIndex(Me.txtUACount, 0)
        Me.Controls.SetChildIndex(Me.txtUAInterval, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblIndices, 0)
        Me.Controls.SetChildIndex(Me.cboUAIndexName, 0)
        Me.Controls.SetChildIndex(Me.gbxLevels, 0)
        Me.Controls.SetChildIndex(Me.ctlContractSelector, 0)
        Me.Controls.SetChildIndex(Me.txtUAToken, 0)
        Me.Controls.SetChildIndex(Me.txtUANSEToken, 0)
        Me.Controls.SetChildIndex(Me.txtUAFIELD1, 0)
        Me.Controls.SetChildIndex(Me.txtUAFIELD2, 0)
        Me.Controls.SetChildIndex(Me.txtUACreatedBy, 0)
        Me.Controls.SetChildIndex(Me.txtUACreatedAt, 0)
        Me.Controls.SetChildIndex(Me.txtUABSEToken, 0)
        Me.Controls.SetChildIndex(Me.txtUAFIELD3, 0)
        Me.Controls.SetChildIndex(Me.txtUALastUpdatedBy, 0)
        Me.Controls.SetChildIndex(Me.txtUAActive, 0)
        Me.Controls.SetChildIndex(Me.txtUAFIELD4, 0)
        Me.Controls.SetChildIndex(Me.txtUALastUpdatedAt, 0)
        Me.Controls.SetChildIndex(Me.lblUAToken, 0)
        Me.Controls.SetChildIndex(Me.lblUANSEToken, 0)
        Me.Controls.SetChildIndex(Me.lblUABSEToken, 0)
        Me.Controls.SetChildIndex(Me.lblUAActive, 0)
        Me.Controls.SetChildIndex(Me.lblUAFIELD1, 0)
        Me.Controls.SetChildIndex(Me.lblUAFIELD2, 0)
        Me.Controls.SetChildIndex(Me.lblUAFIELD3, 0)
        Me.Controls.SetChildIndex(Me.lblUAFIELD4, 0)
        Me.Controls.SetChildIndex(Me.lblUACreatedBy, 0)
        Me.Controls.SetChildIndex(Me.lblUACreatedAt, 0)
        Me.Controls.SetChildIndex(Me.lblUALastUpdatedBy, 0)
        Me.Controls.SetChildIndex(Me.lblUALastUpdatedAt, 0)
        Me.Controls.SetChildIndex(Me.txtUAROWSTATE, 0)
        Me.Controls.SetChildIndex(Me.lblUAROWSTATE, 0)
        Me.Controls.SetChildIndex(Me.txtUAID, 0)
        Me.Controls.SetChildIndex(Me.txtUAUSID, 0)
        Me.Controls.SetChildIndex(Me.lblUAID, 0)
        Me.Controls.SetChildIndex(Me.lblUserId, 0)
        Me.Controls.SetChildIndex(Me.txtCINID, 0)
        Me.Controls.SetChildIndex(Me.lblIndexId, 0)
        Me.Controls.SetChildIndex(Me.txtUAREMARKS, 0)
        Me.Controls.SetChildIndex(Me.lblRemarks, 0)
        Me.Controls.SetChildIndex(Me.pnlSecurityAlert, 0)
        Me.Controls.SetChildIndex(Me.txtUserID, 0)
        Me.Controls.SetChildIndex(Me.btnSearchUser, 0)
        Me.Controls.SetChildIndex(Me.lblUSer, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSecurityAlert.ResumeLayout(False)
        Me.pnlArbitrage.ResumeLayout(False)
        Me.pnlUALTPChange.ResumeLayout(False)
        Me.pnlIndexAlert.ResumeLayout(False)
        Me.pnlUAIndexChange.ResumeLayout(False)
        Me.gbxLevels.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
