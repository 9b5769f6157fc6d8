Partial Class frmContractBSECurrency
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabBSECurrency = New GUI.cmpTabControl(components)
        Me.tabBSECurrencyContract = New GUI.cmpTabPage(components)
        Me.txtBCCSequenceId = New GUI.cmpTextbox(components)
        Me.lblTradingUnit = New GUI.cmpLabel(components)
        Me.txtBCCTradingUnit = New GUI.cmpTextbox(components)
        Me.lblPriceQuotationFactor = New GUI.cmpLabel(components)
        Me.lblSettlementType = New GUI.cmpLabel(components)
        Me.lblDecimalLocator = New GUI.cmpLabel(components)
        Me.lblContractMonth = New GUI.cmpLabel(components)
        Me.lblFarMonthSeriesId = New GUI.cmpLabel(components)
        Me.lblNearMonthSeriesId = New GUI.cmpLabel(components)
        Me.lblCallPut = New GUI.cmpLabel(components)
        Me.lblCeilingDepth = New GUI.cmpLabel(components)
        Me.lblMultiplier = New GUI.cmpLabel(components)
        Me.lblSeriesName = New GUI.cmpLabel(components)
        Me.lblSeriesType = New GUI.cmpLabel(components)
        Me.lblScriptId = New GUI.cmpLabel(components)
        Me.lblAssetType = New GUI.cmpLabel(components)
        Me.lblAssetId = New GUI.cmpLabel(components)
        Me.lblProductCode = New GUI.cmpLabel(components)
        Me.lblProductType = New GUI.cmpLabel(components)
        Me.txtBCCPQFactor = New GUI.cmpTextbox(components)
        Me.txtBCCSettlementType = New GUI.cmpTextbox(components)
        Me.txtBCCDecimalLocator = New GUI.cmpTextbox(components)
        Me.txtBCCContractMonth = New GUI.cmpTextbox(components)
        Me.txtBCCFarMonthSeriesId = New GUI.cmpTextbox(components)
        Me.txtBCCNearMonthSeriesId = New GUI.cmpTextbox(components)
        Me.txtBCCCallPut = New GUI.cmpTextbox(components)
        Me.txtBSEilingDepth = New GUI.cmpTextbox(components)
        Me.txtBCBCCultiplier = New GUI.cmpTextbox(components)
        Me.txtBCCSeriesName = New GUI.cmpTextbox(components)
        Me.txtBCCSeriesType = New GUI.cmpTextbox(components)
        Me.txtBCCScriptId = New GUI.cmpTextbox(components)
        Me.txtBCCAssetType = New GUI.cmpTextbox(components)
        Me.txtBCCAssetId = New GUI.cmpTextbox(components)
        Me.txtBCCProductCode = New GUI.cmpTextbox(components)
        Me.txtBCCProductType = New GUI.cmpTextbox(components)
        Me.txtBCCProductId = New GUI.cmpTextbox(components)
        Me.lblProductId = New GUI.cmpLabel(components)
        Me.txtBCCExpiryDate = New GUI.cmpTextbox(components)
        Me.lblMandatory = New GUI.cmpLabel(components)
        Me.txtBCCID = New GUI.cmpTextbox(components)
        Me.txtBCCLogTime = New GUI.cmpTextbox(components)
        Me.txtBCCToken = New GUI.cmpTextbox(components)
        Me.txtBCCInstrumentType = New GUI.cmpTextbox(components)
        Me.txtBCCSeriesCode = New GUI.cmpTextbox(components)
        Me.txtBCCStrikePrice = New GUI.cmpTextbox(components)
        Me.txtBCCOptionStyle = New GUI.cmpTextbox(components)
        Me.txtBCCMarketLot = New GUI.cmpTextbox(components)
        Me.txtBCCTickSize = New GUI.cmpTextbox(components)
        Me.txtBCCAssetCode = New GUI.cmpTextbox(components)
        Me.txtBCCCreatedBy = New GUI.cmpTextbox(components)
        Me.txtBCCCreatedAt = New GUI.cmpTextbox(components)
        Me.txtBCCLastUpdatedBy = New GUI.cmpTextbox(components)
        Me.txtBCCLastUpdatedAt = New GUI.cmpTextbox(components)
        Me.txtBCCField1 = New GUI.cmpTextbox(components)
        Me.txtBCCField2 = New GUI.cmpTextbox(components)
        Me.txtBCCField3 = New GUI.cmpTextbox(components)
        Me.txtBCCField4 = New GUI.cmpTextbox(components)
        Me.txtBCCRowState = New GUI.cmpTextbox(components)
        Me.BCCToken = New GUI.cmpLabel(components)
        Me.BCCInstrumentName = New GUI.cmpLabel(components)
        Me.BCCSeries = New GUI.cmpLabel(components)
        Me.lblBCCExpiryDate = New GUI.cmpLabel(components)
        Me.lblBCCStrikePrice = New GUI.cmpLabel(components)
        Me.lblBCCOptionType = New GUI.cmpLabel(components)
        Me.lblBCBCCarketLot = New GUI.cmpLabel(components)
        Me.lblBCCTickSize = New GUI.cmpLabel(components)
        Me.lblBCCExerciseStartDate = New GUI.cmpLabel(components)
        Me.lblBCCAssetCode = New GUI.cmpLabel(components)
        Me.txtBCCStartDate = New GUI.cmpTextbox(components)
        Me.pnlFindContract = New GUI.cmpPanel(components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(components)
        Me.txtToken = New GUI.cmpTextbox(components)
        Me.txtOptionType = New GUI.cmpTextbox(components)
        Me.lblInstrument = New GUI.cmpLabel(components)
        Me.lblSymbol = New GUI.cmpLabel(components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(components)
        Me.btnGetSelectedContract = New GUI.cmpButton(components)
        Me.lblExpiryDate = New GUI.cmpLabel(components)
        Me.btnFind = New GUI.cmpButton(components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(components)
        Me.lblOptionType = New GUI.cmpLabel(components)
        Me.pnlAllControls = New GUI.cmpPanel(components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBSECurrency.SuspendLayout()
        Me.tabBSECurrencyContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(245, 416)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(587, 22)
        '
        'tabBSECurrency
        '
        Me.tabBSECurrency.Controls.Add(Me.tabBSECurrencyContract)
        Me.tabBSECurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabBSECurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabBSECurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabBSECurrency.Location = New System.Drawing.Point(0, 0)
        Me.tabBSECurrency.Name = "tabBSECurrency"
        Me.tabBSECurrency.SelectedIndex = 0
        Me.tabBSECurrency.Size = New System.Drawing.Size(587, 416)
        Me.tabBSECurrency.TabIndex = 6
        '
        'tabBSECurrencyContract
        '
        Me.tabBSECurrencyContract.AutoScroll = True
        Me.tabBSECurrencyContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabBSECurrencyContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCSequenceId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblTradingUnit)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCTradingUnit)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblPriceQuotationFactor)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblSettlementType)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblDecimalLocator)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblContractMonth)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblFarMonthSeriesId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblNearMonthSeriesId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblCallPut)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblCeilingDepth)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblMultiplier)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblSeriesName)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblSeriesType)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblScriptId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblAssetType)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblAssetId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblProductCode)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblProductType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCPQFactor)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCSettlementType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCDecimalLocator)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCContractMonth)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCFarMonthSeriesId)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCNearMonthSeriesId)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCCallPut)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBSEilingDepth)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCBCCultiplier)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCSeriesName)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCSeriesType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCScriptId)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCAssetType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCAssetId)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCProductCode)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCProductType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCProductId)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblProductId)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCExpiryDate)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblMandatory)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCID)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCLogTime)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCToken)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCInstrumentType)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCSeriesCode)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCStrikePrice)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCOptionStyle)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCMarketLot)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCTickSize)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCAssetCode)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCCreatedBy)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCCreatedAt)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCLastUpdatedBy)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCLastUpdatedAt)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCField1)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCField2)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCField3)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCField4)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCRowState)
        Me.tabBSECurrencyContract.Controls.Add(Me.BCCToken)
        Me.tabBSECurrencyContract.Controls.Add(Me.BCCInstrumentName)
        Me.tabBSECurrencyContract.Controls.Add(Me.BCCSeries)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCExpiryDate)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCStrikePrice)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCOptionType)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCBCCarketLot)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCTickSize)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCExerciseStartDate)
        Me.tabBSECurrencyContract.Controls.Add(Me.lblBCCAssetCode)
        Me.tabBSECurrencyContract.Controls.Add(Me.txtBCCStartDate)
        Me.tabBSECurrencyContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabBSECurrencyContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabBSECurrencyContract.Location = New System.Drawing.Point(4, 25)
        Me.tabBSECurrencyContract.MyText = "BSE Currency Contract "
        Me.tabBSECurrencyContract.Name = "tabBSECurrencyContract"
        Me.tabBSECurrencyContract.ShowCloseButton = False
        Me.tabBSECurrencyContract.Size = New System.Drawing.Size(579, 387)
        Me.tabBSECurrencyContract.TabIndex = 0
        Me.tabBSECurrencyContract.Text = "BSE Currency Contract "
        '
        'txtBCCSequenceId
        '
        Me.txtBCCSequenceId.BackColor = System.Drawing.Color.White
        Me.txtBCCSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSequenceId.Location = New System.Drawing.Point(96, 552)
        Me.txtBCCSequenceId.Name = "txtBCCSequenceId"
        Me.txtBCCSequenceId.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCSequenceId.TabIndex = 300
        Me.txtBCCSequenceId.Text = ""
        Me.txtBCCSequenceId.Visible = False
        '
        'lblTradingUnit
        '
        Me.lblTradingUnit.AutoSize = True
        Me.lblTradingUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingUnit.Location = New System.Drawing.Point(300, 320)
        Me.lblTradingUnit.Name = "lblTradingUnit"
        Me.lblTradingUnit.Size = New System.Drawing.Size(66, 16)
        Me.lblTradingUnit.SkipBackColorOverride = False
        Me.lblTradingUnit.SkipFontOverride = False
        Me.lblTradingUnit.SkipForeColorOverride = False
        Me.lblTradingUnit.TabIndex = 299
        Me.lblTradingUnit.Text = "Trading Unit"
        '
        'txtBCCTradingUnit
        '
        Me.txtBCCTradingUnit.BackColor = System.Drawing.Color.White
        Me.txtBCCTradingUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTradingUnit.Location = New System.Drawing.Point(432, 320)
        Me.txtBCCTradingUnit.Name = "txtBCCTradingUnit"
        Me.txtBCCTradingUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTradingUnit.TabIndex = 298
        Me.txtBCCTradingUnit.Text = ""
        '
        'lblPriceQuotationFactor
        '
        Me.lblPriceQuotationFactor.AutoSize = True
        Me.lblPriceQuotationFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceQuotationFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceQuotationFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceQuotationFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceQuotationFactor.Location = New System.Drawing.Point(300, 296)
        Me.lblPriceQuotationFactor.Name = "lblPriceQuotationFactor"
        Me.lblPriceQuotationFactor.Size = New System.Drawing.Size(120, 16)
        Me.lblPriceQuotationFactor.SkipBackColorOverride = False
        Me.lblPriceQuotationFactor.SkipFontOverride = False
        Me.lblPriceQuotationFactor.SkipForeColorOverride = False
        Me.lblPriceQuotationFactor.TabIndex = 297
        Me.lblPriceQuotationFactor.Text = " Price Quotation Factor"
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementType.Location = New System.Drawing.Point(300, 272)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Size = New System.Drawing.Size(87, 16)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 296
        Me.lblSettlementType.Text = " SettlementType"
        '
        'lblDecimalLocator
        '
        Me.lblDecimalLocator.AutoSize = True
        Me.lblDecimalLocator.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecimalLocator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecimalLocator.Location = New System.Drawing.Point(300, 248)
        Me.lblDecimalLocator.Name = "lblDecimalLocator"
        Me.lblDecimalLocator.Size = New System.Drawing.Size(89, 16)
        Me.lblDecimalLocator.SkipBackColorOverride = False
        Me.lblDecimalLocator.SkipFontOverride = False
        Me.lblDecimalLocator.SkipForeColorOverride = False
        Me.lblDecimalLocator.TabIndex = 295
        Me.lblDecimalLocator.Text = " Decimal Locator"
        '
        'lblContractMonth
        '
        Me.lblContractMonth.AutoSize = True
        Me.lblContractMonth.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractMonth.Location = New System.Drawing.Point(16, 200)
        Me.lblContractMonth.Name = "lblContractMonth"
        Me.lblContractMonth.Size = New System.Drawing.Size(84, 16)
        Me.lblContractMonth.SkipBackColorOverride = False
        Me.lblContractMonth.SkipFontOverride = False
        Me.lblContractMonth.SkipForeColorOverride = False
        Me.lblContractMonth.TabIndex = 294
        Me.lblContractMonth.Text = " Contract Month"
        '
        'lblFarMonthSeriesId
        '
        Me.lblFarMonthSeriesId.AutoSize = True
        Me.lblFarMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblFarMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFarMonthSeriesId.Location = New System.Drawing.Point(300, 224)
        Me.lblFarMonthSeriesId.Name = "lblFarMonthSeriesId"
        Me.lblFarMonthSeriesId.Size = New System.Drawing.Size(103, 16)
        Me.lblFarMonthSeriesId.SkipBackColorOverride = False
        Me.lblFarMonthSeriesId.SkipFontOverride = False
        Me.lblFarMonthSeriesId.SkipForeColorOverride = False
        Me.lblFarMonthSeriesId.TabIndex = 293
        Me.lblFarMonthSeriesId.Text = " Far Month SeriesId"
        '
        'lblNearMonthSeriesId
        '
        Me.lblNearMonthSeriesId.AutoSize = True
        Me.lblNearMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblNearMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNearMonthSeriesId.Location = New System.Drawing.Point(300, 200)
        Me.lblNearMonthSeriesId.Name = "lblNearMonthSeriesId"
        Me.lblNearMonthSeriesId.Size = New System.Drawing.Size(111, 16)
        Me.lblNearMonthSeriesId.SkipBackColorOverride = False
        Me.lblNearMonthSeriesId.SkipFontOverride = False
        Me.lblNearMonthSeriesId.SkipForeColorOverride = False
        Me.lblNearMonthSeriesId.TabIndex = 292
        Me.lblNearMonthSeriesId.Text = " Near Month SeriesId"
        '
        'lblCallPut
        '
        Me.lblCallPut.AutoSize = True
        Me.lblCallPut.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallPut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallPut.Location = New System.Drawing.Point(300, 176)
        Me.lblCallPut.Name = "lblCallPut"
        Me.lblCallPut.Size = New System.Drawing.Size(44, 16)
        Me.lblCallPut.SkipBackColorOverride = False
        Me.lblCallPut.SkipFontOverride = False
        Me.lblCallPut.SkipForeColorOverride = False
        Me.lblCallPut.TabIndex = 291
        Me.lblCallPut.Text = "Call Put"
        '
        'lblCeilingDepth
        '
        Me.lblCeilingDepth.AutoSize = True
        Me.lblCeilingDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblCeilingDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCeilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCeilingDepth.Location = New System.Drawing.Point(300, 152)
        Me.lblCeilingDepth.Name = "lblCeilingDepth"
        Me.lblCeilingDepth.Size = New System.Drawing.Size(75, 16)
        Me.lblCeilingDepth.SkipBackColorOverride = False
        Me.lblCeilingDepth.SkipFontOverride = False
        Me.lblCeilingDepth.SkipForeColorOverride = False
        Me.lblCeilingDepth.TabIndex = 290
        Me.lblCeilingDepth.Text = " Ceiling Depth"
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(300, 80)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(53, 16)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 289
        Me.lblMultiplier.Text = " Multiplier"
        '
        'lblSeriesName
        '
        Me.lblSeriesName.AutoSize = True
        Me.lblSeriesName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesName.Location = New System.Drawing.Point(300, 56)
        Me.lblSeriesName.Name = "lblSeriesName"
        Me.lblSeriesName.Size = New System.Drawing.Size(73, 16)
        Me.lblSeriesName.SkipBackColorOverride = False
        Me.lblSeriesName.SkipFontOverride = False
        Me.lblSeriesName.SkipForeColorOverride = False
        Me.lblSeriesName.TabIndex = 288
        Me.lblSeriesName.Text = " Series Name"
        '
        'lblSeriesType
        '
        Me.lblSeriesType.AutoSize = True
        Me.lblSeriesType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesType.Location = New System.Drawing.Point(300, 32)
        Me.lblSeriesType.Name = "lblSeriesType"
        Me.lblSeriesType.Size = New System.Drawing.Size(65, 16)
        Me.lblSeriesType.SkipBackColorOverride = False
        Me.lblSeriesType.SkipFontOverride = False
        Me.lblSeriesType.SkipForeColorOverride = False
        Me.lblSeriesType.TabIndex = 287
        Me.lblSeriesType.Text = "Series Type"
        '
        'lblScriptId
        '
        Me.lblScriptId.AutoSize = True
        Me.lblScriptId.BackColor = System.Drawing.SystemColors.Control
        Me.lblScriptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScriptId.Location = New System.Drawing.Point(300, 8)
        Me.lblScriptId.Name = "lblScriptId"
        Me.lblScriptId.Size = New System.Drawing.Size(49, 16)
        Me.lblScriptId.SkipBackColorOverride = False
        Me.lblScriptId.SkipFontOverride = False
        Me.lblScriptId.SkipForeColorOverride = False
        Me.lblScriptId.TabIndex = 286
        Me.lblScriptId.Text = " Script Id"
        '
        'lblAssetType
        '
        Me.lblAssetType.AutoSize = True
        Me.lblAssetType.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetType.Location = New System.Drawing.Point(16, 320)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(61, 16)
        Me.lblAssetType.SkipBackColorOverride = False
        Me.lblAssetType.SkipFontOverride = False
        Me.lblAssetType.SkipForeColorOverride = False
        Me.lblAssetType.TabIndex = 285
        Me.lblAssetType.Text = " AssetType"
        '
        'lblAssetId
        '
        Me.lblAssetId.AutoSize = True
        Me.lblAssetId.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetId.Location = New System.Drawing.Point(24, 296)
        Me.lblAssetId.Name = "lblAssetId"
        Me.lblAssetId.Size = New System.Drawing.Size(45, 16)
        Me.lblAssetId.SkipBackColorOverride = False
        Me.lblAssetId.SkipFontOverride = False
        Me.lblAssetId.SkipForeColorOverride = False
        Me.lblAssetId.TabIndex = 284
        Me.lblAssetId.Text = "Asset Id"
        '
        'lblProductCode
        '
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductCode.Location = New System.Drawing.Point(16, 272)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(76, 16)
        Me.lblProductCode.SkipBackColorOverride = False
        Me.lblProductCode.SkipFontOverride = False
        Me.lblProductCode.SkipForeColorOverride = False
        Me.lblProductCode.TabIndex = 283
        Me.lblProductCode.Text = " Product Code"
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductType.Location = New System.Drawing.Point(16, 248)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(74, 16)
        Me.lblProductType.SkipBackColorOverride = False
        Me.lblProductType.SkipFontOverride = False
        Me.lblProductType.SkipForeColorOverride = False
        Me.lblProductType.TabIndex = 282
        Me.lblProductType.Text = " Product Type"
        '
        'txtBCCPQFactor
        '
        Me.txtBCCPQFactor.BackColor = System.Drawing.Color.White
        Me.txtBCCPQFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCPQFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCPQFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCPQFactor.Location = New System.Drawing.Point(432, 296)
        Me.txtBCCPQFactor.Name = "txtBCCPQFactor"
        Me.txtBCCPQFactor.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCPQFactor.TabIndex = 281
        Me.txtBCCPQFactor.Text = ""
        '
        'txtBCCSettlementType
        '
        Me.txtBCCSettlementType.BackColor = System.Drawing.Color.White
        Me.txtBCCSettlementType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSettlementType.Location = New System.Drawing.Point(432, 272)
        Me.txtBCCSettlementType.Name = "txtBCCSettlementType"
        Me.txtBCCSettlementType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSettlementType.TabIndex = 280
        Me.txtBCCSettlementType.Text = ""
        '
        'txtBCCDecimalLocator
        '
        Me.txtBCCDecimalLocator.BackColor = System.Drawing.Color.White
        Me.txtBCCDecimalLocator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCDecimalLocator.Location = New System.Drawing.Point(432, 248)
        Me.txtBCCDecimalLocator.Name = "txtBCCDecimalLocator"
        Me.txtBCCDecimalLocator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCDecimalLocator.TabIndex = 279
        Me.txtBCCDecimalLocator.Text = ""
        '
        'txtBCCContractMonth
        '
        Me.txtBCCContractMonth.BackColor = System.Drawing.Color.White
        Me.txtBCCContractMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCContractMonth.Location = New System.Drawing.Point(128, 200)
        Me.txtBCCContractMonth.Name = "txtBCCContractMonth"
        Me.txtBCCContractMonth.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCContractMonth.TabIndex = 278
        Me.txtBCCContractMonth.Text = ""
        '
        'txtBCCFarMonthSeriesId
        '
        Me.txtBCCFarMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCCFarMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCFarMonthSeriesId.Location = New System.Drawing.Point(432, 224)
        Me.txtBCCFarMonthSeriesId.Name = "txtBCCFarMonthSeriesId"
        Me.txtBCCFarMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCFarMonthSeriesId.TabIndex = 277
        Me.txtBCCFarMonthSeriesId.Text = ""
        '
        'txtBCCNearMonthSeriesId
        '
        Me.txtBCCNearMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCCNearMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCNearMonthSeriesId.Location = New System.Drawing.Point(432, 200)
        Me.txtBCCNearMonthSeriesId.Name = "txtBCCNearMonthSeriesId"
        Me.txtBCCNearMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCNearMonthSeriesId.TabIndex = 276
        Me.txtBCCNearMonthSeriesId.Text = ""
        '
        'txtBCCCallPut
        '
        Me.txtBCCCallPut.BackColor = System.Drawing.Color.White
        Me.txtBCCCallPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCallPut.Location = New System.Drawing.Point(432, 176)
        Me.txtBCCCallPut.Name = "txtBCCCallPut"
        Me.txtBCCCallPut.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCCallPut.TabIndex = 275
        Me.txtBCCCallPut.Text = ""
        '
        'txtBSEilingDepth
        '
        Me.txtBSEilingDepth.BackColor = System.Drawing.Color.White
        Me.txtBSEilingDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSEilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSEilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSEilingDepth.Location = New System.Drawing.Point(432, 152)
        Me.txtBSEilingDepth.Name = "txtBSEilingDepth"
        Me.txtBSEilingDepth.Size = New System.Drawing.Size(125, 20)
        Me.txtBSEilingDepth.TabIndex = 274
        Me.txtBSEilingDepth.Text = ""
        '
        'txtBCBCCultiplier
        '
        Me.txtBCBCCultiplier.BackColor = System.Drawing.Color.White
        Me.txtBCBCCultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCBCCultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCBCCultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCBCCultiplier.Location = New System.Drawing.Point(432, 80)
        Me.txtBCBCCultiplier.Name = "txtBCBCCultiplier"
        Me.txtBCBCCultiplier.Size = New System.Drawing.Size(125, 20)
        Me.txtBCBCCultiplier.TabIndex = 273
        Me.txtBCBCCultiplier.Text = ""
        '
        'txtBCCSeriesName
        '
        Me.txtBCCSeriesName.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesName.Location = New System.Drawing.Point(432, 56)
        Me.txtBCCSeriesName.Name = "txtBCCSeriesName"
        Me.txtBCCSeriesName.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesName.TabIndex = 272
        Me.txtBCCSeriesName.Text = ""
        '
        'txtBCCSeriesType
        '
        Me.txtBCCSeriesType.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesType.Location = New System.Drawing.Point(432, 32)
        Me.txtBCCSeriesType.Name = "txtBCCSeriesType"
        Me.txtBCCSeriesType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesType.TabIndex = 271
        Me.txtBCCSeriesType.Text = ""
        '
        'txtBCCScriptId
        '
        Me.txtBCCScriptId.BackColor = System.Drawing.Color.White
        Me.txtBCCScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCScriptId.Location = New System.Drawing.Point(432, 8)
        Me.txtBCCScriptId.Name = "txtBCCScriptId"
        Me.txtBCCScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCScriptId.TabIndex = 270
        Me.txtBCCScriptId.Text = ""
        '
        'txtBCCAssetType
        '
        Me.txtBCCAssetType.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetType.Location = New System.Drawing.Point(128, 320)
        Me.txtBCCAssetType.Name = "txtBCCAssetType"
        Me.txtBCCAssetType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetType.TabIndex = 269
        Me.txtBCCAssetType.Text = ""
        '
        'txtBCCAssetId
        '
        Me.txtBCCAssetId.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetId.Location = New System.Drawing.Point(128, 296)
        Me.txtBCCAssetId.Name = "txtBCCAssetId"
        Me.txtBCCAssetId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetId.TabIndex = 268
        Me.txtBCCAssetId.Text = ""
        '
        'txtBCCProductCode
        '
        Me.txtBCCProductCode.BackColor = System.Drawing.Color.White
        Me.txtBCCProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductCode.Location = New System.Drawing.Point(128, 272)
        Me.txtBCCProductCode.Name = "txtBCCProductCode"
        Me.txtBCCProductCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductCode.TabIndex = 267
        Me.txtBCCProductCode.Text = ""
        '
        'txtBCCProductType
        '
        Me.txtBCCProductType.BackColor = System.Drawing.Color.White
        Me.txtBCCProductType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductType.Location = New System.Drawing.Point(128, 248)
        Me.txtBCCProductType.Name = "txtBCCProductType"
        Me.txtBCCProductType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductType.TabIndex = 266
        Me.txtBCCProductType.Text = ""
        '
        'txtBCCProductId
        '
        Me.txtBCCProductId.BackColor = System.Drawing.Color.White
        Me.txtBCCProductId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCProductId.Location = New System.Drawing.Point(128, 224)
        Me.txtBCCProductId.Name = "txtBCCProductId"
        Me.txtBCCProductId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCProductId.TabIndex = 265
        Me.txtBCCProductId.Text = ""
        '
        'lblProductId
        '
        Me.lblProductId.AutoSize = True
        Me.lblProductId.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductId.Location = New System.Drawing.Point(16, 224)
        Me.lblProductId.Name = "lblProductId"
        Me.lblProductId.Size = New System.Drawing.Size(59, 16)
        Me.lblProductId.SkipBackColorOverride = False
        Me.lblProductId.SkipFontOverride = False
        Me.lblProductId.SkipForeColorOverride = False
        Me.lblProductId.TabIndex = 264
        Me.lblProductId.Text = " Product Id"
        '
        'txtBCCExpiryDate
        '
        Me.txtBCCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtBCCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCExpiryDate.Location = New System.Drawing.Point(128, 104)
        Me.txtBCCExpiryDate.Name = "txtBCCExpiryDate"
        Me.txtBCCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCExpiryDate.TabIndex = 263
        Me.txtBCCExpiryDate.Text = ""
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 360)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(155, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = " Represents Mandatory Fields"
        '
        'txtBCCID
        '
        Me.txtBCCID.BackColor = System.Drawing.Color.White
        Me.txtBCCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCID.Location = New System.Drawing.Point(96, 576)
        Me.txtBCCID.Name = "txtBCCID"
        Me.txtBCCID.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCID.TabIndex = 190
        Me.txtBCCID.Text = ""
        Me.txtBCCID.Visible = False
        '
        'txtBCCLogTime
        '
        Me.txtBCCLogTime.BackColor = System.Drawing.Color.White
        Me.txtBCCLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLogTime.Location = New System.Drawing.Point(96, 600)
        Me.txtBCCLogTime.Name = "txtBCCLogTime"
        Me.txtBCCLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCLogTime.TabIndex = 192
        Me.txtBCCLogTime.Text = ""
        Me.txtBCCLogTime.Visible = False
        '
        'txtBCCToken
        '
        Me.txtBCCToken.BackColor = System.Drawing.Color.White
        Me.txtBCCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCToken.Location = New System.Drawing.Point(128, 8)
        Me.txtBCCToken.Name = "txtBCCToken"
        Me.txtBCCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCToken.TabIndex = 193
        Me.txtBCCToken.Text = ""
        '
        'txtBCCInstrumentType
        '
        Me.txtBCCInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtBCCInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCInstrumentType.Location = New System.Drawing.Point(128, 32)
        Me.txtBCCInstrumentType.Name = "txtBCCInstrumentType"
        Me.txtBCCInstrumentType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCInstrumentType.TabIndex = 194
        Me.txtBCCInstrumentType.Text = ""
        '
        'txtBCCSeriesCode
        '
        Me.txtBCCSeriesCode.BackColor = System.Drawing.Color.White
        Me.txtBCCSeriesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCSeriesCode.Location = New System.Drawing.Point(128, 80)
        Me.txtBCCSeriesCode.Name = "txtBCCSeriesCode"
        Me.txtBCCSeriesCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCSeriesCode.TabIndex = 196
        Me.txtBCCSeriesCode.Text = ""
        '
        'txtBCCStrikePrice
        '
        Me.txtBCCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtBCCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStrikePrice.Location = New System.Drawing.Point(128, 128)
        Me.txtBCCStrikePrice.Name = "txtBCCStrikePrice"
        Me.txtBCCStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStrikePrice.TabIndex = 197
        Me.txtBCCStrikePrice.Text = ""
        '
        'txtBCCOptionStyle
        '
        Me.txtBCCOptionStyle.BackColor = System.Drawing.Color.White
        Me.txtBCCOptionStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCOptionStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCOptionStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCOptionStyle.Location = New System.Drawing.Point(128, 152)
        Me.txtBCCOptionStyle.Name = "txtBCCOptionStyle"
        Me.txtBCCOptionStyle.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCOptionStyle.TabIndex = 198
        Me.txtBCCOptionStyle.Text = ""
        '
        'txtBCCMarketLot
        '
        Me.txtBCCMarketLot.BackColor = System.Drawing.Color.White
        Me.txtBCCMarketLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCMarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCMarketLot.Location = New System.Drawing.Point(432, 104)
        Me.txtBCCMarketLot.Name = "txtBCCMarketLot"
        Me.txtBCCMarketLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCMarketLot.TabIndex = 211
        Me.txtBCCMarketLot.Text = ""
        '
        'txtBCCTickSize
        '
        Me.txtBCCTickSize.BackColor = System.Drawing.Color.White
        Me.txtBCCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCTickSize.Location = New System.Drawing.Point(432, 128)
        Me.txtBCCTickSize.Name = "txtBCCTickSize"
        Me.txtBCCTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCTickSize.TabIndex = 212
        Me.txtBCCTickSize.Text = ""
        '
        'txtBCCAssetCode
        '
        Me.txtBCCAssetCode.BackColor = System.Drawing.Color.White
        Me.txtBCCAssetCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCAssetCode.Location = New System.Drawing.Point(128, 56)
        Me.txtBCCAssetCode.Name = "txtBCCAssetCode"
        Me.txtBCCAssetCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCAssetCode.TabIndex = 219
        Me.txtBCCAssetCode.Text = ""
        '
        'txtBCCCreatedBy
        '
        Me.txtBCCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedBy.Location = New System.Drawing.Point(24, 576)
        Me.txtBCCCreatedBy.Name = "txtBCCCreatedBy"
        Me.txtBCCCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCCreatedBy.TabIndex = 226
        Me.txtBCCCreatedBy.Text = ""
        Me.txtBCCCreatedBy.Visible = False
        '
        'txtBCCCreatedAt
        '
        Me.txtBCCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCCreatedAt.Location = New System.Drawing.Point(24, 600)
        Me.txtBCCCreatedAt.Name = "txtBCCCreatedAt"
        Me.txtBCCCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCCreatedAt.TabIndex = 227
        Me.txtBCCCreatedAt.Text = ""
        Me.txtBCCCreatedAt.Visible = False
        '
        'txtBCCLastUpdatedBy
        '
        Me.txtBCCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedBy.Location = New System.Drawing.Point(24, 624)
        Me.txtBCCLastUpdatedBy.Name = "txtBCCLastUpdatedBy"
        Me.txtBCCLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCLastUpdatedBy.TabIndex = 228
        Me.txtBCCLastUpdatedBy.Text = ""
        Me.txtBCCLastUpdatedBy.Visible = False
        '
        'txtBCCLastUpdatedAt
        '
        Me.txtBCCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCLastUpdatedAt.Location = New System.Drawing.Point(96, 624)
        Me.txtBCCLastUpdatedAt.Name = "txtBCCLastUpdatedAt"
        Me.txtBCCLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCLastUpdatedAt.TabIndex = 229
        Me.txtBCCLastUpdatedAt.Text = ""
        Me.txtBCCLastUpdatedAt.Visible = False
        '
        'txtBCCField1
        '
        Me.txtBCCField1.BackColor = System.Drawing.Color.White
        Me.txtBCCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField1.Location = New System.Drawing.Point(160, 552)
        Me.txtBCCField1.Name = "txtBCCField1"
        Me.txtBCCField1.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField1.TabIndex = 230
        Me.txtBCCField1.Text = ""
        Me.txtBCCField1.Visible = False
        '
        'txtBCCField2
        '
        Me.txtBCCField2.BackColor = System.Drawing.Color.White
        Me.txtBCCField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField2.Location = New System.Drawing.Point(160, 576)
        Me.txtBCCField2.Name = "txtBCCField2"
        Me.txtBCCField2.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField2.TabIndex = 231
        Me.txtBCCField2.Text = ""
        Me.txtBCCField2.Visible = False
        '
        'txtBCCField3
        '
        Me.txtBCCField3.BackColor = System.Drawing.Color.White
        Me.txtBCCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField3.Location = New System.Drawing.Point(160, 600)
        Me.txtBCCField3.Name = "txtBCCField3"
        Me.txtBCCField3.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField3.TabIndex = 232
        Me.txtBCCField3.Text = ""
        Me.txtBCCField3.Visible = False
        '
        'txtBCCField4
        '
        Me.txtBCCField4.BackColor = System.Drawing.Color.White
        Me.txtBCCField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCField4.Location = New System.Drawing.Point(160, 624)
        Me.txtBCCField4.Name = "txtBCCField4"
        Me.txtBCCField4.Size = New System.Drawing.Size(56, 20)
        Me.txtBCCField4.TabIndex = 233
        Me.txtBCCField4.Text = ""
        Me.txtBCCField4.Visible = False
        '
        'txtBCCRowState
        '
        Me.txtBCCRowState.BackColor = System.Drawing.Color.White
        Me.txtBCCRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCRowState.Location = New System.Drawing.Point(24, 552)
        Me.txtBCCRowState.Name = "txtBCCRowState"
        Me.txtBCCRowState.Size = New System.Drawing.Size(64, 20)
        Me.txtBCCRowState.TabIndex = 234
        Me.txtBCCRowState.Text = ""
        Me.txtBCCRowState.Visible = False
        '
        'BCCToken
        '
        Me.BCCToken.AutoSize = True
        Me.BCCToken.BackColor = System.Drawing.SystemColors.Control
        Me.BCCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCToken.Location = New System.Drawing.Point(16, 8)
        Me.BCCToken.Name = "BCCToken"
        Me.BCCToken.Size = New System.Drawing.Size(39, 16)
        Me.BCCToken.SkipBackColorOverride = False
        Me.BCCToken.SkipFontOverride = False
        Me.BCCToken.SkipForeColorOverride = False
        Me.BCCToken.TabIndex = 145
        Me.BCCToken.Text = " Token"
        '
        'BCCInstrumentName
        '
        Me.BCCInstrumentName.AutoSize = True
        Me.BCCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.BCCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCInstrumentName.Location = New System.Drawing.Point(16, 32)
        Me.BCCInstrumentName.Name = "BCCInstrumentName"
        Me.BCCInstrumentName.Size = New System.Drawing.Size(94, 16)
        Me.BCCInstrumentName.SkipBackColorOverride = False
        Me.BCCInstrumentName.SkipFontOverride = False
        Me.BCCInstrumentName.SkipForeColorOverride = False
        Me.BCCInstrumentName.TabIndex = 146
        Me.BCCInstrumentName.Text = " Instrument Name"
        '
        'BCCSeries
        '
        Me.BCCSeries.AutoSize = True
        Me.BCCSeries.BackColor = System.Drawing.SystemColors.Control
        Me.BCCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCCSeries.Location = New System.Drawing.Point(16, 80)
        Me.BCCSeries.Name = "BCCSeries"
        Me.BCCSeries.Size = New System.Drawing.Size(69, 16)
        Me.BCCSeries.SkipBackColorOverride = False
        Me.BCCSeries.SkipFontOverride = False
        Me.BCCSeries.SkipForeColorOverride = False
        Me.BCCSeries.TabIndex = 148
        Me.BCCSeries.Text = " Series Code"
        '
        'lblBCCExpiryDate
        '
        Me.lblBCCExpiryDate.AutoSize = True
        Me.lblBCCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCExpiryDate.Location = New System.Drawing.Point(16, 104)
        Me.lblBCCExpiryDate.Name = "lblBCCExpiryDate"
        Me.lblBCCExpiryDate.Size = New System.Drawing.Size(66, 16)
        Me.lblBCCExpiryDate.SkipBackColorOverride = False
        Me.lblBCCExpiryDate.SkipFontOverride = False
        Me.lblBCCExpiryDate.SkipForeColorOverride = False
        Me.lblBCCExpiryDate.TabIndex = 149
        Me.lblBCCExpiryDate.Text = " Expiry Date"
        '
        'lblBCCStrikePrice
        '
        Me.lblBCCStrikePrice.AutoSize = True
        Me.lblBCCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCStrikePrice.Location = New System.Drawing.Point(16, 128)
        Me.lblBCCStrikePrice.Name = "lblBCCStrikePrice"
        Me.lblBCCStrikePrice.Size = New System.Drawing.Size(65, 16)
        Me.lblBCCStrikePrice.SkipBackColorOverride = False
        Me.lblBCCStrikePrice.SkipFontOverride = False
        Me.lblBCCStrikePrice.SkipForeColorOverride = False
        Me.lblBCCStrikePrice.TabIndex = 150
        Me.lblBCCStrikePrice.Text = " Strike Price"
        '
        'lblBCCOptionType
        '
        Me.lblBCCOptionType.AutoSize = True
        Me.lblBCCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCOptionType.Location = New System.Drawing.Point(16, 152)
        Me.lblBCCOptionType.Name = "lblBCCOptionType"
        Me.lblBCCOptionType.Size = New System.Drawing.Size(72, 16)
        Me.lblBCCOptionType.SkipBackColorOverride = False
        Me.lblBCCOptionType.SkipFontOverride = False
        Me.lblBCCOptionType.SkipForeColorOverride = False
        Me.lblBCCOptionType.TabIndex = 151
        Me.lblBCCOptionType.Text = "  Option Type"
        '
        'lblBCBCCarketLot
        '
        Me.lblBCBCCarketLot.AutoSize = True
        Me.lblBCBCCarketLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCBCCarketLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCBCCarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCBCCarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCBCCarketLot.Location = New System.Drawing.Point(300, 104)
        Me.lblBCBCCarketLot.Name = "lblBCBCCarketLot"
        Me.lblBCBCCarketLot.Size = New System.Drawing.Size(106, 16)
        Me.lblBCBCCarketLot.SkipBackColorOverride = False
        Me.lblBCBCCarketLot.SkipFontOverride = False
        Me.lblBCBCCarketLot.SkipForeColorOverride = False
        Me.lblBCBCCarketLot.TabIndex = 166
        Me.lblBCBCCarketLot.Text = " Market Lot Quantity"
        '
        'lblBCCTickSize
        '
        Me.lblBCCTickSize.AutoSize = True
        Me.lblBCCTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCTickSize.Location = New System.Drawing.Point(300, 128)
        Me.lblBCCTickSize.Name = "lblBCCTickSize"
        Me.lblBCCTickSize.Size = New System.Drawing.Size(53, 16)
        Me.lblBCCTickSize.SkipBackColorOverride = False
        Me.lblBCCTickSize.SkipFontOverride = False
        Me.lblBCCTickSize.SkipForeColorOverride = False
        Me.lblBCCTickSize.TabIndex = 167
        Me.lblBCCTickSize.Text = " Tick Size"
        '
        'lblBCCExerciseStartDate
        '
        Me.lblBCCExerciseStartDate.AutoSize = True
        Me.lblBCCExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCExerciseStartDate.Location = New System.Drawing.Point(16, 176)
        Me.lblBCCExerciseStartDate.Name = "lblBCCExerciseStartDate"
        Me.lblBCCExerciseStartDate.Size = New System.Drawing.Size(102, 16)
        Me.lblBCCExerciseStartDate.SkipBackColorOverride = False
        Me.lblBCCExerciseStartDate.SkipFontOverride = False
        Me.lblBCCExerciseStartDate.SkipForeColorOverride = False
        Me.lblBCCExerciseStartDate.TabIndex = 181
        Me.lblBCCExerciseStartDate.Text = " Exercise StartDate"
        '
        'lblBCCAssetCode
        '
        Me.lblBCCAssetCode.AutoSize = True
        Me.lblBCCAssetCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCCAssetCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCCAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCCAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCCAssetCode.Location = New System.Drawing.Point(16, 56)
        Me.lblBCCAssetCode.Name = "lblBCCAssetCode"
        Me.lblBCCAssetCode.Size = New System.Drawing.Size(69, 16)
        Me.lblBCCAssetCode.SkipBackColorOverride = False
        Me.lblBCCAssetCode.SkipFontOverride = False
        Me.lblBCCAssetCode.SkipForeColorOverride = False
        Me.lblBCCAssetCode.TabIndex = 185
        Me.lblBCCAssetCode.Text = "  Asset Code"
        '
        'txtBCCStartDate
        '
        Me.txtBCCStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCCStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCCStartDate.Location = New System.Drawing.Point(128, 176)
        Me.txtBCCStartDate.Name = "txtBCCStartDate"
        Me.txtBCCStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCCStartDate.TabIndex = 261
        Me.txtBCCStartDate.Text = ""
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 438)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 237)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 237)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 10)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 247)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 191)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(71, 88)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Text = ""
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(72, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(95, 20)
        Me.txtOptionType.TabIndex = 13
        Me.txtOptionType.Text = ""
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(56, 16)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Inst Name"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(72, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(96, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(72, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(97, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(72, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(96, 20)
        Me.txtInstrumentName.TabIndex = 1
        Me.txtInstrumentName.Text = ""
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 16)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabBSECurrency)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(587, 416)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractBSECurrency
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 438)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.is_SearchForm = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "BSE Currency Contract"
        Me.Name = "frmContractBSECurrency"
        Me.ShowInTaskbar = False
        Me.Text = "BSE Currency Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBSECurrency.ResumeLayout(False)
        Me.tabBSECurrencyContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
