Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapMCXCurrencyContract = New GUI.cmpTabPage(Me.components)
        Me.txtMCBandhaniRange = New GUI.cmpTextbox(Me.components)
        Me.lblMCBandhaniRange = New GUI.cmpLabel(Me.components)
        Me.txtMCRowState = New GUI.cmpTextbox(Me.components)
        Me.txtMCField4 = New GUI.cmpTextbox(Me.components)
        Me.txtMCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtMCField2 = New GUI.cmpTextbox(Me.components)
        Me.txtMCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtMCID = New GUI.cmpTextbox(Me.components)
        Me.txtMCSequenceId = New GUI.cmpTextbox(Me.components)
        Me.txtMCCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtMCCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtMCLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtMCLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtMCRemarks = New GUI.cmpTextbox(Me.components)
        Me.lblMCRemarks = New GUI.cmpLabel(Me.components)
        Me.chkMCDeleted = New GUI.cmpCheckbox(Me.components)
        Me.txtMCLimitPerOwn = New GUI.cmpTextbox(Me.components)
        Me.txtMCLimitPerClient = New GUI.cmpTextbox(Me.components)
        Me.lblMCLimitPerOwn = New GUI.cmpLabel(Me.components)
        Me.lblMCLimitPerClient = New GUI.cmpLabel(Me.components)
        Me.lblMCLimitOnlyAllOwn = New GUI.cmpLabel(Me.components)
        Me.lblMCLimitOnlyAllClient = New GUI.cmpLabel(Me.components)
        Me.lblMCLimitForAllClient = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliverySellMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliveryBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCSpecialSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCSpecialBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCRegularSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCRegularBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblMCMarginIndicator = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.lblMCDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderEndDate = New GUI.cmpLabel(Me.components)
        Me.lblMCTenderStartDate = New GUI.cmpLabel(Me.components)
        Me.lblMCEndDate = New GUI.cmpLabel(Me.components)
        Me.LBLMCStartDate = New GUI.cmpLabel(Me.components)
        Me.txtMCLimitOnlyAllOwn = New GUI.cmpTextbox(Me.components)
        Me.txtMCLimitOnlyAllClient = New GUI.cmpTextbox(Me.components)
        Me.txtMCLimitForAllClient = New GUI.cmpTextbox(Me.components)
        Me.txtMCDeliverySellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCDeliveryBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCTenderSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCTenderBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCSpecialSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCSpecialBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCRegularSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCRegularBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtMCMarginIndicator = New GUI.cmpTextbox(Me.components)
        Me.txtMCStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCTenderStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCTenderEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.lblMCFarMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtMCFarMonthContract = New GUI.cmpTextbox(Me.components)
        Me.txtMCNearMonthContract = New GUI.cmpTextbox(Me.components)
        Me.lblMCNearMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtMCPriceTick = New GUI.cmpTextbox(Me.components)
        Me.txtMCBoardLot = New GUI.cmpTextbox(Me.components)
        Me.txtMCQuotationMetric = New GUI.cmpTextbox(Me.components)
        Me.txtMCQuotationUnit = New GUI.cmpTextbox(Me.components)
        Me.lblMCPriceTick = New GUI.cmpLabel(Me.components)
        Me.lblMCBoardLot = New GUI.cmpLabel(Me.components)
        Me.lblMCQuotationMetric = New GUI.cmpLabel(Me.components)
        Me.lblMCQuotationUnit = New GUI.cmpLabel(Me.components)
        Me.txtMCContractDescription = New GUI.cmpTextbox(Me.components)
        Me.txtMCBasePrice = New GUI.cmpTextbox(Me.components)
        Me.txtMCCommodityGroup = New GUI.cmpTextbox(Me.components)
        Me.lblMCContractDescription = New GUI.cmpLabel(Me.components)
        Me.lblMCBasePrice = New GUI.cmpLabel(Me.components)
        Me.lblMCCommodityGroup = New GUI.cmpLabel(Me.components)
        Me.txtMCCommodityAsset = New GUI.cmpTextbox(Me.components)
        Me.lblMCCommodityAsset = New GUI.cmpLabel(Me.components)
        Me.txtMCUnderlyingAsset = New GUI.cmpTextbox(Me.components)
        Me.lblUnderlyingAsset = New GUI.cmpLabel(Me.components)
        Me.txtMCInstrumentId = New GUI.cmpTextbox(Me.components)
        Me.lblInstrumentId = New GUI.cmpLabel(Me.components)
        Me.txtMCToken = New GUI.cmpTextbox(Me.components)
        Me.txtMCInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtMCContractCode = New GUI.cmpTextbox(Me.components)
        Me.txtMCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtMCStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtMCOptionType = New GUI.cmpTextbox(Me.components)
        Me.lnlMCToken = New GUI.cmpLabel(Me.components)
        Me.lblMCInstrumentName = New GUI.cmpLabel(Me.components)
        Me.lblMCContractCode = New GUI.cmpLabel(Me.components)
        Me.lblMCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblMCStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblMCOptionType = New GUI.cmpLabel(Me.components)
        Me.lblDPR = New GUI.cmpLabel(Me.components)
        Me.txtMCSpecification = New GUI.cmpTextbox(Me.components)
        Me.txtMCDailyPriceRange = New GUI.cmpTextbox(Me.components)
        Me.lblSpecification = New GUI.cmpLabel(Me.components)
        Me.txtMCMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtMCMaxOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblMaxOrderSize = New GUI.cmpLabel(Me.components)
        Me.lblMaxOrderValue = New GUI.cmpLabel(Me.components)
        Me.txtMCGeneralNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblGeneralNumerator = New GUI.cmpLabel(Me.components)
        Me.lblGeneralDenominator = New GUI.cmpLabel(Me.components)
        Me.txtMCGeneralDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtMCPriceDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtMCPriceNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblPriceNumerator = New GUI.cmpLabel(Me.components)
        Me.lblPriceDenominator = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabContract.SuspendLayout()
        Me.tapMCXCurrencyContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(245, 553)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(635, 22)
        '
        'tabContract
        '
        Me.tabContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabContract.Controls.Add(Me.tapMCXCurrencyContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(635, 553)
        Me.tabContract.TabIndex = 6
        '
        'tapMCXCurrencyContract
        '
        Me.tapMCXCurrencyContract.AutoScroll = True
        Me.tapMCXCurrencyContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapMCXCurrencyContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCBandhaniRange)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCBandhaniRange)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCRowState)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCField4)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCField3)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCField2)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCField1)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCID)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCSequenceId)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCCreatedBy)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCCreatedAt)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLastUpdatedBy)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLastUpdatedAt)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMandatory)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCRemarks)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCRemarks)
        Me.tapMCXCurrencyContract.Controls.Add(Me.chkMCDeleted)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLimitPerOwn)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLimitPerClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCLimitPerOwn)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCLimitPerClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCLimitOnlyAllOwn)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCLimitOnlyAllClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCLimitForAllClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCDeliverySellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCDeliveryBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCTenderSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCTenderBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCSpecialSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCSpecialBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCRegularSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCRegularBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCMarginIndicator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCDeliveryEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCDeliveryStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCTenderEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCTenderStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.LBLMCStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLimitOnlyAllOwn)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLimitOnlyAllClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCLimitForAllClient)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCDeliverySellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCDeliveryBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCTenderSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCTenderBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCSpecialSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCSpecialBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCRegularSellMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCRegularBuyMargin)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCMarginIndicator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCTenderStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCTenderEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCDeliveryStartDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCDeliveryEndDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCFarMonthContract)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCFarMonthContract)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCNearMonthContract)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCNearMonthContract)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCPriceTick)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCBoardLot)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCQuotationMetric)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCQuotationUnit)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCPriceTick)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCBoardLot)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCQuotationMetric)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCQuotationUnit)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCContractDescription)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCBasePrice)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCCommodityGroup)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCContractDescription)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCBasePrice)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCCommodityGroup)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCCommodityAsset)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCCommodityAsset)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCUnderlyingAsset)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblUnderlyingAsset)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCInstrumentId)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblInstrumentId)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCToken)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCInstrumentName)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCContractCode)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCExpiryDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCStrikePrice)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCOptionType)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lnlMCToken)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCInstrumentName)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCContractCode)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCExpiryDate)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCStrikePrice)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMCOptionType)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblDPR)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCSpecification)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCDailyPriceRange)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblSpecification)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCMaxOrderQuantity)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCMaxOrderValue)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMaxOrderSize)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblMaxOrderValue)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCGeneralNumerator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblGeneralNumerator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblGeneralDenominator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCGeneralDenominator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCPriceDenominator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.txtMCPriceNumerator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblPriceNumerator)
        Me.tapMCXCurrencyContract.Controls.Add(Me.lblPriceDenominator)
        Me.tapMCXCurrencyContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMCXCurrencyContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMCXCurrencyContract.Location = New System.Drawing.Point(4, 25)
        Me.tapMCXCurrencyContract.MyText = "MCX Currency Contract "
        Me.tapMCXCurrencyContract.Name = "tapMCXCurrencyContract"
        Me.tapMCXCurrencyContract.ShowCloseButton = False
        Me.tapMCXCurrencyContract.Size = New System.Drawing.Size(627, 524)
        Me.tapMCXCurrencyContract.TabIndex = 0
        Me.tapMCXCurrencyContract.Text = "MCX Currency Contract "
        '
        'txtMCBandhaniRange
        '
        Me.txtMCBandhaniRange.BackColor = System.Drawing.Color.White
        Me.txtMCBandhaniRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCBandhaniRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCBandhaniRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCBandhaniRange.Location = New System.Drawing.Point(136, 520)
        Me.txtMCBandhaniRange.Name = "txtMCBandhaniRange"
        Me.txtMCBandhaniRange.Size = New System.Drawing.Size(125, 20)
        Me.txtMCBandhaniRange.TabIndex = 279
        Me.txtMCBandhaniRange.Text = ""
        '
        'lblMCBandhaniRange
        '
        Me.lblMCBandhaniRange.AutoSize = True
        Me.lblMCBandhaniRange.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBandhaniRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBandhaniRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCBandhaniRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBandhaniRange.Location = New System.Drawing.Point(16, 520)
        Me.lblMCBandhaniRange.Name = "lblMCBandhaniRange"
        Me.lblMCBandhaniRange.Size = New System.Drawing.Size(88, 16)
        Me.lblMCBandhaniRange.SkipBackColorOverride = False
        Me.lblMCBandhaniRange.SkipFontOverride = False
        Me.lblMCBandhaniRange.SkipForeColorOverride = False
        Me.lblMCBandhaniRange.TabIndex = 278
        Me.lblMCBandhaniRange.Text = "Bandhani Range"
        Me.lblMCBandhaniRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMCRowState
        '
        Me.txtMCRowState.BackColor = System.Drawing.Color.White
        Me.txtMCRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCRowState.Location = New System.Drawing.Point(312, 664)
        Me.txtMCRowState.Name = "txtMCRowState"
        Me.txtMCRowState.Size = New System.Drawing.Size(104, 20)
        Me.txtMCRowState.TabIndex = 277
        Me.txtMCRowState.Text = ""
        Me.txtMCRowState.Visible = False
        '
        'txtMCField4
        '
        Me.txtMCField4.BackColor = System.Drawing.Color.White
        Me.txtMCField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCField4.Location = New System.Drawing.Point(448, 648)
        Me.txtMCField4.Name = "txtMCField4"
        Me.txtMCField4.Size = New System.Drawing.Size(104, 20)
        Me.txtMCField4.TabIndex = 276
        Me.txtMCField4.Text = ""
        Me.txtMCField4.Visible = False
        '
        'txtMCField3
        '
        Me.txtMCField3.BackColor = System.Drawing.Color.White
        Me.txtMCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCField3.Location = New System.Drawing.Point(192, 664)
        Me.txtMCField3.Name = "txtMCField3"
        Me.txtMCField3.Size = New System.Drawing.Size(104, 20)
        Me.txtMCField3.TabIndex = 275
        Me.txtMCField3.Text = ""
        Me.txtMCField3.Visible = False
        '
        'txtMCField2
        '
        Me.txtMCField2.BackColor = System.Drawing.Color.White
        Me.txtMCField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCField2.Location = New System.Drawing.Point(192, 640)
        Me.txtMCField2.Name = "txtMCField2"
        Me.txtMCField2.Size = New System.Drawing.Size(104, 20)
        Me.txtMCField2.TabIndex = 274
        Me.txtMCField2.Text = ""
        Me.txtMCField2.Visible = False
        '
        'txtMCField1
        '
        Me.txtMCField1.BackColor = System.Drawing.Color.White
        Me.txtMCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCField1.Location = New System.Drawing.Point(192, 616)
        Me.txtMCField1.Name = "txtMCField1"
        Me.txtMCField1.Size = New System.Drawing.Size(104, 20)
        Me.txtMCField1.TabIndex = 273
        Me.txtMCField1.Text = ""
        Me.txtMCField1.Visible = False
        '
        'txtMCID
        '
        Me.txtMCID.BackColor = System.Drawing.Color.White
        Me.txtMCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCID.Location = New System.Drawing.Point(72, 616)
        Me.txtMCID.Name = "txtMCID"
        Me.txtMCID.Size = New System.Drawing.Size(104, 20)
        Me.txtMCID.TabIndex = 267
        Me.txtMCID.Text = ""
        Me.txtMCID.Visible = False
        '
        'txtMCSequenceId
        '
        Me.txtMCSequenceId.BackColor = System.Drawing.Color.White
        Me.txtMCSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCSequenceId.Location = New System.Drawing.Point(72, 640)
        Me.txtMCSequenceId.Name = "txtMCSequenceId"
        Me.txtMCSequenceId.Size = New System.Drawing.Size(104, 20)
        Me.txtMCSequenceId.TabIndex = 268
        Me.txtMCSequenceId.Text = ""
        Me.txtMCSequenceId.Visible = False
        '
        'txtMCCreatedBy
        '
        Me.txtMCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtMCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCCreatedBy.Location = New System.Drawing.Point(72, 664)
        Me.txtMCCreatedBy.Name = "txtMCCreatedBy"
        Me.txtMCCreatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtMCCreatedBy.TabIndex = 269
        Me.txtMCCreatedBy.Text = ""
        Me.txtMCCreatedBy.Visible = False
        '
        'txtMCCreatedAt
        '
        Me.txtMCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtMCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCCreatedAt.Location = New System.Drawing.Point(448, 616)
        Me.txtMCCreatedAt.Name = "txtMCCreatedAt"
        Me.txtMCCreatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtMCCreatedAt.TabIndex = 270
        Me.txtMCCreatedAt.Text = ""
        Me.txtMCCreatedAt.Visible = False
        '
        'txtMCLastUpdatedBy
        '
        Me.txtMCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtMCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLastUpdatedBy.Location = New System.Drawing.Point(312, 640)
        Me.txtMCLastUpdatedBy.Name = "txtMCLastUpdatedBy"
        Me.txtMCLastUpdatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtMCLastUpdatedBy.TabIndex = 271
        Me.txtMCLastUpdatedBy.Text = ""
        Me.txtMCLastUpdatedBy.Visible = False
        '
        'txtMCLastUpdatedAt
        '
        Me.txtMCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtMCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLastUpdatedAt.Location = New System.Drawing.Point(312, 616)
        Me.txtMCLastUpdatedAt.Name = "txtMCLastUpdatedAt"
        Me.txtMCLastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtMCLastUpdatedAt.TabIndex = 272
        Me.txtMCLastUpdatedAt.Text = ""
        Me.txtMCLastUpdatedAt.Visible = False
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(8, 592)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 266
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'txtMCRemarks
        '
        Me.txtMCRemarks.BackColor = System.Drawing.Color.White
        Me.txtMCRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCRemarks.Location = New System.Drawing.Point(136, 409)
        Me.txtMCRemarks.Name = "txtMCRemarks"
        Me.txtMCRemarks.Size = New System.Drawing.Size(125, 20)
        Me.txtMCRemarks.TabIndex = 265
        Me.txtMCRemarks.Text = ""
        '
        'lblMCRemarks
        '
        Me.lblMCRemarks.AutoSize = True
        Me.lblMCRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCRemarks.Location = New System.Drawing.Point(16, 409)
        Me.lblMCRemarks.Name = "lblMCRemarks"
        Me.lblMCRemarks.Size = New System.Drawing.Size(51, 16)
        Me.lblMCRemarks.SkipBackColorOverride = False
        Me.lblMCRemarks.SkipFontOverride = False
        Me.lblMCRemarks.SkipForeColorOverride = False
        Me.lblMCRemarks.TabIndex = 264
        Me.lblMCRemarks.Text = "* Remark"
        '
        'chkMCDeleted
        '
        Me.chkMCDeleted.BackColor = System.Drawing.SystemColors.Control
        Me.chkMCDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMCDeleted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMCDeleted.Location = New System.Drawing.Point(456, 592)
        Me.chkMCDeleted.Name = "chkMCDeleted"
        Me.chkMCDeleted.Size = New System.Drawing.Size(136, 16)
        Me.chkMCDeleted.SkipBackColorOverride = False
        Me.chkMCDeleted.SkipFontOverride = False
        Me.chkMCDeleted.SkipForeColorOverride = False
        Me.chkMCDeleted.TabIndex = 263
        Me.chkMCDeleted.Text = "Deleted"
        Me.chkMCDeleted.Visible = False
        '
        'txtMCLimitPerOwn
        '
        Me.txtMCLimitPerOwn.BackColor = System.Drawing.Color.White
        Me.txtMCLimitPerOwn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLimitPerOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLimitPerOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLimitPerOwn.Location = New System.Drawing.Point(456, 431)
        Me.txtMCLimitPerOwn.Name = "txtMCLimitPerOwn"
        Me.txtMCLimitPerOwn.Size = New System.Drawing.Size(125, 20)
        Me.txtMCLimitPerOwn.TabIndex = 262
        Me.txtMCLimitPerOwn.Text = ""
        '
        'txtMCLimitPerClient
        '
        Me.txtMCLimitPerClient.BackColor = System.Drawing.Color.White
        Me.txtMCLimitPerClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLimitPerClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLimitPerClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLimitPerClient.Location = New System.Drawing.Point(456, 409)
        Me.txtMCLimitPerClient.Name = "txtMCLimitPerClient"
        Me.txtMCLimitPerClient.Size = New System.Drawing.Size(125, 20)
        Me.txtMCLimitPerClient.TabIndex = 261
        Me.txtMCLimitPerClient.Text = ""
        '
        'lblMCLimitPerOwn
        '
        Me.lblMCLimitPerOwn.AutoSize = True
        Me.lblMCLimitPerOwn.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLimitPerOwn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLimitPerOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLimitPerOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLimitPerOwn.Location = New System.Drawing.Point(336, 431)
        Me.lblMCLimitPerOwn.Name = "lblMCLimitPerOwn"
        Me.lblMCLimitPerOwn.Size = New System.Drawing.Size(83, 16)
        Me.lblMCLimitPerOwn.SkipBackColorOverride = False
        Me.lblMCLimitPerOwn.SkipFontOverride = False
        Me.lblMCLimitPerOwn.SkipForeColorOverride = False
        Me.lblMCLimitPerOwn.TabIndex = 260
        Me.lblMCLimitPerOwn.Text = "* Limit Per Own"
        '
        'lblMCLimitPerClient
        '
        Me.lblMCLimitPerClient.AutoSize = True
        Me.lblMCLimitPerClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLimitPerClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLimitPerClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLimitPerClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLimitPerClient.Location = New System.Drawing.Point(336, 409)
        Me.lblMCLimitPerClient.Name = "lblMCLimitPerClient"
        Me.lblMCLimitPerClient.Size = New System.Drawing.Size(88, 16)
        Me.lblMCLimitPerClient.SkipBackColorOverride = False
        Me.lblMCLimitPerClient.SkipFontOverride = False
        Me.lblMCLimitPerClient.SkipForeColorOverride = False
        Me.lblMCLimitPerClient.TabIndex = 259
        Me.lblMCLimitPerClient.Text = "* Limit Per Client"
        '
        'lblMCLimitOnlyAllOwn
        '
        Me.lblMCLimitOnlyAllOwn.AutoSize = True
        Me.lblMCLimitOnlyAllOwn.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLimitOnlyAllOwn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLimitOnlyAllOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLimitOnlyAllOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLimitOnlyAllOwn.Location = New System.Drawing.Point(336, 386)
        Me.lblMCLimitOnlyAllOwn.Name = "lblMCLimitOnlyAllOwn"
        Me.lblMCLimitOnlyAllOwn.Size = New System.Drawing.Size(104, 16)
        Me.lblMCLimitOnlyAllOwn.SkipBackColorOverride = False
        Me.lblMCLimitOnlyAllOwn.SkipFontOverride = False
        Me.lblMCLimitOnlyAllOwn.SkipForeColorOverride = False
        Me.lblMCLimitOnlyAllOwn.TabIndex = 258
        Me.lblMCLimitOnlyAllOwn.Text = "* Limit Only All Own"
        '
        'lblMCLimitOnlyAllClient
        '
        Me.lblMCLimitOnlyAllClient.AutoSize = True
        Me.lblMCLimitOnlyAllClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLimitOnlyAllClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLimitOnlyAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLimitOnlyAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLimitOnlyAllClient.Location = New System.Drawing.Point(336, 364)
        Me.lblMCLimitOnlyAllClient.Name = "lblMCLimitOnlyAllClient"
        Me.lblMCLimitOnlyAllClient.Size = New System.Drawing.Size(110, 16)
        Me.lblMCLimitOnlyAllClient.SkipBackColorOverride = False
        Me.lblMCLimitOnlyAllClient.SkipFontOverride = False
        Me.lblMCLimitOnlyAllClient.SkipForeColorOverride = False
        Me.lblMCLimitOnlyAllClient.TabIndex = 257
        Me.lblMCLimitOnlyAllClient.Text = "* Limit Only All Client"
        '
        'lblMCLimitForAllClient
        '
        Me.lblMCLimitForAllClient.AutoSize = True
        Me.lblMCLimitForAllClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCLimitForAllClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCLimitForAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCLimitForAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCLimitForAllClient.Location = New System.Drawing.Point(336, 342)
        Me.lblMCLimitForAllClient.Name = "lblMCLimitForAllClient"
        Me.lblMCLimitForAllClient.Size = New System.Drawing.Size(103, 16)
        Me.lblMCLimitForAllClient.SkipBackColorOverride = False
        Me.lblMCLimitForAllClient.SkipFontOverride = False
        Me.lblMCLimitForAllClient.SkipForeColorOverride = False
        Me.lblMCLimitForAllClient.TabIndex = 256
        Me.lblMCLimitForAllClient.Text = "* Limit For All Client"
        '
        'lblMCDeliverySellMargin
        '
        Me.lblMCDeliverySellMargin.AutoSize = True
        Me.lblMCDeliverySellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliverySellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliverySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliverySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliverySellMargin.Location = New System.Drawing.Point(336, 319)
        Me.lblMCDeliverySellMargin.Name = "lblMCDeliverySellMargin"
        Me.lblMCDeliverySellMargin.Size = New System.Drawing.Size(112, 16)
        Me.lblMCDeliverySellMargin.SkipBackColorOverride = False
        Me.lblMCDeliverySellMargin.SkipFontOverride = False
        Me.lblMCDeliverySellMargin.SkipForeColorOverride = False
        Me.lblMCDeliverySellMargin.TabIndex = 255
        Me.lblMCDeliverySellMargin.Text = "* Delivery Sell Margin"
        '
        'lblMCDeliveryBuyMargin
        '
        Me.lblMCDeliveryBuyMargin.AutoSize = True
        Me.lblMCDeliveryBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliveryBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliveryBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliveryBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliveryBuyMargin.Location = New System.Drawing.Point(336, 297)
        Me.lblMCDeliveryBuyMargin.Name = "lblMCDeliveryBuyMargin"
        Me.lblMCDeliveryBuyMargin.Size = New System.Drawing.Size(113, 16)
        Me.lblMCDeliveryBuyMargin.SkipBackColorOverride = False
        Me.lblMCDeliveryBuyMargin.SkipFontOverride = False
        Me.lblMCDeliveryBuyMargin.SkipForeColorOverride = False
        Me.lblMCDeliveryBuyMargin.TabIndex = 254
        Me.lblMCDeliveryBuyMargin.Text = "* Delivery Buy Margin"
        '
        'lblMCTenderSellMargin
        '
        Me.lblMCTenderSellMargin.AutoSize = True
        Me.lblMCTenderSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderSellMargin.Location = New System.Drawing.Point(336, 275)
        Me.lblMCTenderSellMargin.Name = "lblMCTenderSellMargin"
        Me.lblMCTenderSellMargin.Size = New System.Drawing.Size(107, 16)
        Me.lblMCTenderSellMargin.SkipBackColorOverride = False
        Me.lblMCTenderSellMargin.SkipFontOverride = False
        Me.lblMCTenderSellMargin.SkipForeColorOverride = False
        Me.lblMCTenderSellMargin.TabIndex = 253
        Me.lblMCTenderSellMargin.Text = "* Tender Sell Margin"
        '
        'lblMCTenderBuyMargin
        '
        Me.lblMCTenderBuyMargin.AutoSize = True
        Me.lblMCTenderBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderBuyMargin.Location = New System.Drawing.Point(336, 253)
        Me.lblMCTenderBuyMargin.Name = "lblMCTenderBuyMargin"
        Me.lblMCTenderBuyMargin.Size = New System.Drawing.Size(108, 16)
        Me.lblMCTenderBuyMargin.SkipBackColorOverride = False
        Me.lblMCTenderBuyMargin.SkipFontOverride = False
        Me.lblMCTenderBuyMargin.SkipForeColorOverride = False
        Me.lblMCTenderBuyMargin.TabIndex = 252
        Me.lblMCTenderBuyMargin.Text = "* Tender Buy Margin"
        '
        'lblMCSpecialSellMargin
        '
        Me.lblMCSpecialSellMargin.AutoSize = True
        Me.lblMCSpecialSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCSpecialSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCSpecialSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCSpecialSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCSpecialSellMargin.Location = New System.Drawing.Point(336, 230)
        Me.lblMCSpecialSellMargin.Name = "lblMCSpecialSellMargin"
        Me.lblMCSpecialSellMargin.Size = New System.Drawing.Size(109, 16)
        Me.lblMCSpecialSellMargin.SkipBackColorOverride = False
        Me.lblMCSpecialSellMargin.SkipFontOverride = False
        Me.lblMCSpecialSellMargin.SkipForeColorOverride = False
        Me.lblMCSpecialSellMargin.TabIndex = 251
        Me.lblMCSpecialSellMargin.Text = "* Special Sell Margin"
        '
        'lblMCSpecialBuyMargin
        '
        Me.lblMCSpecialBuyMargin.AutoSize = True
        Me.lblMCSpecialBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCSpecialBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCSpecialBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCSpecialBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCSpecialBuyMargin.Location = New System.Drawing.Point(336, 208)
        Me.lblMCSpecialBuyMargin.Name = "lblMCSpecialBuyMargin"
        Me.lblMCSpecialBuyMargin.Size = New System.Drawing.Size(109, 16)
        Me.lblMCSpecialBuyMargin.SkipBackColorOverride = False
        Me.lblMCSpecialBuyMargin.SkipFontOverride = False
        Me.lblMCSpecialBuyMargin.SkipForeColorOverride = False
        Me.lblMCSpecialBuyMargin.TabIndex = 250
        Me.lblMCSpecialBuyMargin.Text = "* Special Buy Margin"
        '
        'lblMCRegularSellMargin
        '
        Me.lblMCRegularSellMargin.AutoSize = True
        Me.lblMCRegularSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCRegularSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCRegularSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCRegularSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCRegularSellMargin.Location = New System.Drawing.Point(336, 186)
        Me.lblMCRegularSellMargin.Name = "lblMCRegularSellMargin"
        Me.lblMCRegularSellMargin.Size = New System.Drawing.Size(111, 16)
        Me.lblMCRegularSellMargin.SkipBackColorOverride = False
        Me.lblMCRegularSellMargin.SkipFontOverride = False
        Me.lblMCRegularSellMargin.SkipForeColorOverride = False
        Me.lblMCRegularSellMargin.TabIndex = 249
        Me.lblMCRegularSellMargin.Text = "* Regular Sell Margin"
        '
        'lblMCRegularBuyMargin
        '
        Me.lblMCRegularBuyMargin.AutoSize = True
        Me.lblMCRegularBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCRegularBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCRegularBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCRegularBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCRegularBuyMargin.Location = New System.Drawing.Point(336, 163)
        Me.lblMCRegularBuyMargin.Name = "lblMCRegularBuyMargin"
        Me.lblMCRegularBuyMargin.Size = New System.Drawing.Size(112, 16)
        Me.lblMCRegularBuyMargin.SkipBackColorOverride = False
        Me.lblMCRegularBuyMargin.SkipFontOverride = False
        Me.lblMCRegularBuyMargin.SkipForeColorOverride = False
        Me.lblMCRegularBuyMargin.TabIndex = 248
        Me.lblMCRegularBuyMargin.Text = "* Regular Buy Margin"
        '
        'lblMCMarginIndicator
        '
        Me.lblMCMarginIndicator.AutoSize = True
        Me.lblMCMarginIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCMarginIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCMarginIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCMarginIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCMarginIndicator.Location = New System.Drawing.Point(336, 141)
        Me.lblMCMarginIndicator.Name = "lblMCMarginIndicator"
        Me.lblMCMarginIndicator.Size = New System.Drawing.Size(93, 16)
        Me.lblMCMarginIndicator.SkipBackColorOverride = False
        Me.lblMCMarginIndicator.SkipFontOverride = False
        Me.lblMCMarginIndicator.SkipForeColorOverride = False
        Me.lblMCMarginIndicator.TabIndex = 247
        Me.lblMCMarginIndicator.Text = "* Margin Indicator"
        '
        'lblMCDeliveryEndDate
        '
        Me.lblMCDeliveryEndDate.AutoSize = True
        Me.lblMCDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliveryEndDate.Location = New System.Drawing.Point(336, 119)
        Me.lblMCDeliveryEndDate.Name = "lblMCDeliveryEndDate"
        Me.lblMCDeliveryEndDate.Size = New System.Drawing.Size(103, 16)
        Me.lblMCDeliveryEndDate.SkipBackColorOverride = False
        Me.lblMCDeliveryEndDate.SkipFontOverride = False
        Me.lblMCDeliveryEndDate.SkipForeColorOverride = False
        Me.lblMCDeliveryEndDate.TabIndex = 246
        Me.lblMCDeliveryEndDate.Text = "* Delivery End Date"
        '
        'lblMCDeliveryStartDate
        '
        Me.lblMCDeliveryStartDate.AutoSize = True
        Me.lblMCDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCDeliveryStartDate.Location = New System.Drawing.Point(336, 97)
        Me.lblMCDeliveryStartDate.Name = "lblMCDeliveryStartDate"
        Me.lblMCDeliveryStartDate.Size = New System.Drawing.Size(107, 16)
        Me.lblMCDeliveryStartDate.SkipBackColorOverride = False
        Me.lblMCDeliveryStartDate.SkipFontOverride = False
        Me.lblMCDeliveryStartDate.SkipForeColorOverride = False
        Me.lblMCDeliveryStartDate.TabIndex = 245
        Me.lblMCDeliveryStartDate.Text = "* Delivery Start Date"
        '
        'lblMCTenderEndDate
        '
        Me.lblMCTenderEndDate.AutoSize = True
        Me.lblMCTenderEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderEndDate.Location = New System.Drawing.Point(336, 74)
        Me.lblMCTenderEndDate.Name = "lblMCTenderEndDate"
        Me.lblMCTenderEndDate.Size = New System.Drawing.Size(98, 16)
        Me.lblMCTenderEndDate.SkipBackColorOverride = False
        Me.lblMCTenderEndDate.SkipFontOverride = False
        Me.lblMCTenderEndDate.SkipForeColorOverride = False
        Me.lblMCTenderEndDate.TabIndex = 244
        Me.lblMCTenderEndDate.Text = "* Tender End Date"
        '
        'lblMCTenderStartDate
        '
        Me.lblMCTenderStartDate.AutoSize = True
        Me.lblMCTenderStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTenderStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTenderStartDate.Location = New System.Drawing.Point(336, 52)
        Me.lblMCTenderStartDate.Name = "lblMCTenderStartDate"
        Me.lblMCTenderStartDate.Size = New System.Drawing.Size(101, 16)
        Me.lblMCTenderStartDate.SkipBackColorOverride = False
        Me.lblMCTenderStartDate.SkipFontOverride = False
        Me.lblMCTenderStartDate.SkipForeColorOverride = False
        Me.lblMCTenderStartDate.TabIndex = 243
        Me.lblMCTenderStartDate.Text = "* Tender Start Date"
        '
        'lblMCEndDate
        '
        Me.lblMCEndDate.AutoSize = True
        Me.lblMCEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCEndDate.Location = New System.Drawing.Point(336, 30)
        Me.lblMCEndDate.Name = "lblMCEndDate"
        Me.lblMCEndDate.Size = New System.Drawing.Size(59, 16)
        Me.lblMCEndDate.SkipBackColorOverride = False
        Me.lblMCEndDate.SkipFontOverride = False
        Me.lblMCEndDate.SkipForeColorOverride = False
        Me.lblMCEndDate.TabIndex = 242
        Me.lblMCEndDate.Text = "* End Date"
        '
        'LBLMCStartDate
        '
        Me.LBLMCStartDate.AutoSize = True
        Me.LBLMCStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.LBLMCStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLMCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LBLMCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBLMCStartDate.Location = New System.Drawing.Point(336, 8)
        Me.LBLMCStartDate.Name = "LBLMCStartDate"
        Me.LBLMCStartDate.Size = New System.Drawing.Size(62, 16)
        Me.LBLMCStartDate.SkipBackColorOverride = False
        Me.LBLMCStartDate.SkipFontOverride = False
        Me.LBLMCStartDate.SkipForeColorOverride = False
        Me.LBLMCStartDate.TabIndex = 241
        Me.LBLMCStartDate.Text = "* Start Date"
        '
        'txtMCLimitOnlyAllOwn
        '
        Me.txtMCLimitOnlyAllOwn.BackColor = System.Drawing.Color.White
        Me.txtMCLimitOnlyAllOwn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLimitOnlyAllOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLimitOnlyAllOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLimitOnlyAllOwn.Location = New System.Drawing.Point(456, 386)
        Me.txtMCLimitOnlyAllOwn.Name = "txtMCLimitOnlyAllOwn"
        Me.txtMCLimitOnlyAllOwn.Size = New System.Drawing.Size(125, 20)
        Me.txtMCLimitOnlyAllOwn.TabIndex = 240
        Me.txtMCLimitOnlyAllOwn.Text = ""
        '
        'txtMCLimitOnlyAllClient
        '
        Me.txtMCLimitOnlyAllClient.BackColor = System.Drawing.Color.White
        Me.txtMCLimitOnlyAllClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLimitOnlyAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLimitOnlyAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLimitOnlyAllClient.Location = New System.Drawing.Point(456, 364)
        Me.txtMCLimitOnlyAllClient.Name = "txtMCLimitOnlyAllClient"
        Me.txtMCLimitOnlyAllClient.Size = New System.Drawing.Size(125, 20)
        Me.txtMCLimitOnlyAllClient.TabIndex = 239
        Me.txtMCLimitOnlyAllClient.Text = ""
        '
        'txtMCLimitForAllClient
        '
        Me.txtMCLimitForAllClient.BackColor = System.Drawing.Color.White
        Me.txtMCLimitForAllClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCLimitForAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCLimitForAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCLimitForAllClient.Location = New System.Drawing.Point(456, 342)
        Me.txtMCLimitForAllClient.Name = "txtMCLimitForAllClient"
        Me.txtMCLimitForAllClient.Size = New System.Drawing.Size(125, 20)
        Me.txtMCLimitForAllClient.TabIndex = 238
        Me.txtMCLimitForAllClient.Text = ""
        '
        'txtMCDeliverySellMargin
        '
        Me.txtMCDeliverySellMargin.BackColor = System.Drawing.Color.White
        Me.txtMCDeliverySellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCDeliverySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCDeliverySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCDeliverySellMargin.Location = New System.Drawing.Point(456, 319)
        Me.txtMCDeliverySellMargin.Name = "txtMCDeliverySellMargin"
        Me.txtMCDeliverySellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCDeliverySellMargin.TabIndex = 237
        Me.txtMCDeliverySellMargin.Text = ""
        '
        'txtMCDeliveryBuyMargin
        '
        Me.txtMCDeliveryBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtMCDeliveryBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCDeliveryBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCDeliveryBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCDeliveryBuyMargin.Location = New System.Drawing.Point(456, 297)
        Me.txtMCDeliveryBuyMargin.Name = "txtMCDeliveryBuyMargin"
        Me.txtMCDeliveryBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCDeliveryBuyMargin.TabIndex = 236
        Me.txtMCDeliveryBuyMargin.Text = ""
        '
        'txtMCTenderSellMargin
        '
        Me.txtMCTenderSellMargin.BackColor = System.Drawing.Color.White
        Me.txtMCTenderSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCTenderSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCTenderSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCTenderSellMargin.Location = New System.Drawing.Point(456, 275)
        Me.txtMCTenderSellMargin.Name = "txtMCTenderSellMargin"
        Me.txtMCTenderSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCTenderSellMargin.TabIndex = 235
        Me.txtMCTenderSellMargin.Text = ""
        '
        'txtMCTenderBuyMargin
        '
        Me.txtMCTenderBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtMCTenderBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCTenderBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCTenderBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCTenderBuyMargin.Location = New System.Drawing.Point(456, 253)
        Me.txtMCTenderBuyMargin.Name = "txtMCTenderBuyMargin"
        Me.txtMCTenderBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCTenderBuyMargin.TabIndex = 234
        Me.txtMCTenderBuyMargin.Text = ""
        '
        'txtMCSpecialSellMargin
        '
        Me.txtMCSpecialSellMargin.BackColor = System.Drawing.Color.White
        Me.txtMCSpecialSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCSpecialSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCSpecialSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCSpecialSellMargin.Location = New System.Drawing.Point(456, 230)
        Me.txtMCSpecialSellMargin.Name = "txtMCSpecialSellMargin"
        Me.txtMCSpecialSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCSpecialSellMargin.TabIndex = 233
        Me.txtMCSpecialSellMargin.Text = ""
        '
        'txtMCSpecialBuyMargin
        '
        Me.txtMCSpecialBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtMCSpecialBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCSpecialBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCSpecialBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCSpecialBuyMargin.Location = New System.Drawing.Point(456, 208)
        Me.txtMCSpecialBuyMargin.Name = "txtMCSpecialBuyMargin"
        Me.txtMCSpecialBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCSpecialBuyMargin.TabIndex = 232
        Me.txtMCSpecialBuyMargin.Text = ""
        '
        'txtMCRegularSellMargin
        '
        Me.txtMCRegularSellMargin.BackColor = System.Drawing.Color.White
        Me.txtMCRegularSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCRegularSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCRegularSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCRegularSellMargin.Location = New System.Drawing.Point(456, 186)
        Me.txtMCRegularSellMargin.Name = "txtMCRegularSellMargin"
        Me.txtMCRegularSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCRegularSellMargin.TabIndex = 231
        Me.txtMCRegularSellMargin.Text = ""
        '
        'txtMCRegularBuyMargin
        '
        Me.txtMCRegularBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtMCRegularBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCRegularBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCRegularBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCRegularBuyMargin.Location = New System.Drawing.Point(456, 163)
        Me.txtMCRegularBuyMargin.Name = "txtMCRegularBuyMargin"
        Me.txtMCRegularBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtMCRegularBuyMargin.TabIndex = 230
        Me.txtMCRegularBuyMargin.Text = ""
        '
        'txtMCMarginIndicator
        '
        Me.txtMCMarginIndicator.BackColor = System.Drawing.Color.White
        Me.txtMCMarginIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCMarginIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCMarginIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCMarginIndicator.Location = New System.Drawing.Point(456, 141)
        Me.txtMCMarginIndicator.Name = "txtMCMarginIndicator"
        Me.txtMCMarginIndicator.Size = New System.Drawing.Size(125, 20)
        Me.txtMCMarginIndicator.TabIndex = 229
        Me.txtMCMarginIndicator.Text = ""
        '
        'txtMCStartDate
        '
        Me.txtMCStartDate.BackColor = System.Drawing.Color.White
        Me.txtMCStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCStartDate.Location = New System.Drawing.Point(456, 8)
        Me.txtMCStartDate.Name = "txtMCStartDate"
        Me.txtMCStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCStartDate.TabIndex = 223
        Me.txtMCStartDate.Text = ""
        '
        'txtMCEndDate
        '
        Me.txtMCEndDate.BackColor = System.Drawing.Color.White
        Me.txtMCEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCEndDate.Location = New System.Drawing.Point(456, 30)
        Me.txtMCEndDate.Name = "txtMCEndDate"
        Me.txtMCEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCEndDate.TabIndex = 224
        Me.txtMCEndDate.Text = ""
        '
        'txtMCTenderStartDate
        '
        Me.txtMCTenderStartDate.BackColor = System.Drawing.Color.White
        Me.txtMCTenderStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCTenderStartDate.Location = New System.Drawing.Point(456, 52)
        Me.txtMCTenderStartDate.Name = "txtMCTenderStartDate"
        Me.txtMCTenderStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCTenderStartDate.TabIndex = 225
        Me.txtMCTenderStartDate.Text = ""
        '
        'txtMCTenderEndDate
        '
        Me.txtMCTenderEndDate.BackColor = System.Drawing.Color.White
        Me.txtMCTenderEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCTenderEndDate.Location = New System.Drawing.Point(456, 74)
        Me.txtMCTenderEndDate.Name = "txtMCTenderEndDate"
        Me.txtMCTenderEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCTenderEndDate.TabIndex = 226
        Me.txtMCTenderEndDate.Text = ""
        '
        'txtMCDeliveryStartDate
        '
        Me.txtMCDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtMCDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCDeliveryStartDate.Location = New System.Drawing.Point(456, 97)
        Me.txtMCDeliveryStartDate.Name = "txtMCDeliveryStartDate"
        Me.txtMCDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCDeliveryStartDate.TabIndex = 227
        Me.txtMCDeliveryStartDate.Text = ""
        '
        'txtMCDeliveryEndDate
        '
        Me.txtMCDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtMCDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCDeliveryEndDate.Location = New System.Drawing.Point(456, 119)
        Me.txtMCDeliveryEndDate.Name = "txtMCDeliveryEndDate"
        Me.txtMCDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCDeliveryEndDate.TabIndex = 228
        Me.txtMCDeliveryEndDate.Text = ""
        '
        'lblMCFarMonthContract
        '
        Me.lblMCFarMonthContract.AutoSize = True
        Me.lblMCFarMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCFarMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCFarMonthContract.Location = New System.Drawing.Point(24, 386)
        Me.lblMCFarMonthContract.Name = "lblMCFarMonthContract"
        Me.lblMCFarMonthContract.Size = New System.Drawing.Size(101, 16)
        Me.lblMCFarMonthContract.SkipBackColorOverride = False
        Me.lblMCFarMonthContract.SkipFontOverride = False
        Me.lblMCFarMonthContract.SkipForeColorOverride = False
        Me.lblMCFarMonthContract.TabIndex = 222
        Me.lblMCFarMonthContract.Text = "Far Month Contract"
        '
        'txtMCFarMonthContract
        '
        Me.txtMCFarMonthContract.BackColor = System.Drawing.Color.White
        Me.txtMCFarMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCFarMonthContract.Location = New System.Drawing.Point(136, 386)
        Me.txtMCFarMonthContract.Name = "txtMCFarMonthContract"
        Me.txtMCFarMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtMCFarMonthContract.TabIndex = 221
        Me.txtMCFarMonthContract.Text = ""
        '
        'txtMCNearMonthContract
        '
        Me.txtMCNearMonthContract.BackColor = System.Drawing.Color.White
        Me.txtMCNearMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCNearMonthContract.Location = New System.Drawing.Point(136, 364)
        Me.txtMCNearMonthContract.Name = "txtMCNearMonthContract"
        Me.txtMCNearMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtMCNearMonthContract.TabIndex = 220
        Me.txtMCNearMonthContract.Text = ""
        '
        'lblMCNearMonthContract
        '
        Me.lblMCNearMonthContract.AutoSize = True
        Me.lblMCNearMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCNearMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCNearMonthContract.Location = New System.Drawing.Point(24, 364)
        Me.lblMCNearMonthContract.Name = "lblMCNearMonthContract"
        Me.lblMCNearMonthContract.Size = New System.Drawing.Size(109, 16)
        Me.lblMCNearMonthContract.SkipBackColorOverride = False
        Me.lblMCNearMonthContract.SkipFontOverride = False
        Me.lblMCNearMonthContract.SkipForeColorOverride = False
        Me.lblMCNearMonthContract.TabIndex = 219
        Me.lblMCNearMonthContract.Text = "Near Month Contract"
        '
        'txtMCPriceTick
        '
        Me.txtMCPriceTick.BackColor = System.Drawing.Color.White
        Me.txtMCPriceTick.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCPriceTick.Location = New System.Drawing.Point(136, 342)
        Me.txtMCPriceTick.Name = "txtMCPriceTick"
        Me.txtMCPriceTick.Size = New System.Drawing.Size(125, 20)
        Me.txtMCPriceTick.TabIndex = 218
        Me.txtMCPriceTick.Text = ""
        '
        'txtMCBoardLot
        '
        Me.txtMCBoardLot.BackColor = System.Drawing.Color.White
        Me.txtMCBoardLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCBoardLot.Location = New System.Drawing.Point(136, 319)
        Me.txtMCBoardLot.Name = "txtMCBoardLot"
        Me.txtMCBoardLot.Size = New System.Drawing.Size(125, 20)
        Me.txtMCBoardLot.TabIndex = 217
        Me.txtMCBoardLot.Text = ""
        '
        'txtMCQuotationMetric
        '
        Me.txtMCQuotationMetric.BackColor = System.Drawing.Color.White
        Me.txtMCQuotationMetric.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCQuotationMetric.Location = New System.Drawing.Point(136, 297)
        Me.txtMCQuotationMetric.Name = "txtMCQuotationMetric"
        Me.txtMCQuotationMetric.Size = New System.Drawing.Size(125, 20)
        Me.txtMCQuotationMetric.TabIndex = 216
        Me.txtMCQuotationMetric.Text = ""
        '
        'txtMCQuotationUnit
        '
        Me.txtMCQuotationUnit.BackColor = System.Drawing.Color.White
        Me.txtMCQuotationUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCQuotationUnit.Location = New System.Drawing.Point(136, 275)
        Me.txtMCQuotationUnit.Name = "txtMCQuotationUnit"
        Me.txtMCQuotationUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtMCQuotationUnit.TabIndex = 215
        Me.txtMCQuotationUnit.Text = ""
        '
        'lblMCPriceTick
        '
        Me.lblMCPriceTick.AutoSize = True
        Me.lblMCPriceTick.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCPriceTick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCPriceTick.Location = New System.Drawing.Point(16, 342)
        Me.lblMCPriceTick.Name = "lblMCPriceTick"
        Me.lblMCPriceTick.Size = New System.Drawing.Size(75, 16)
        Me.lblMCPriceTick.SkipBackColorOverride = False
        Me.lblMCPriceTick.SkipFontOverride = False
        Me.lblMCPriceTick.SkipForeColorOverride = False
        Me.lblMCPriceTick.TabIndex = 214
        Me.lblMCPriceTick.Text = " * Actual Price"
        '
        'lblMCBoardLot
        '
        Me.lblMCBoardLot.AutoSize = True
        Me.lblMCBoardLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBoardLot.Location = New System.Drawing.Point(16, 319)
        Me.lblMCBoardLot.Name = "lblMCBoardLot"
        Me.lblMCBoardLot.Size = New System.Drawing.Size(65, 16)
        Me.lblMCBoardLot.SkipBackColorOverride = False
        Me.lblMCBoardLot.SkipFontOverride = False
        Me.lblMCBoardLot.SkipForeColorOverride = False
        Me.lblMCBoardLot.TabIndex = 213
        Me.lblMCBoardLot.Text = "* Market Lot"
        '
        'lblMCQuotationMetric
        '
        Me.lblMCQuotationMetric.AutoSize = True
        Me.lblMCQuotationMetric.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCQuotationMetric.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCQuotationMetric.Location = New System.Drawing.Point(16, 297)
        Me.lblMCQuotationMetric.Name = "lblMCQuotationMetric"
        Me.lblMCQuotationMetric.Size = New System.Drawing.Size(95, 16)
        Me.lblMCQuotationMetric.SkipBackColorOverride = False
        Me.lblMCQuotationMetric.SkipFontOverride = False
        Me.lblMCQuotationMetric.SkipForeColorOverride = False
        Me.lblMCQuotationMetric.TabIndex = 212
        Me.lblMCQuotationMetric.Text = "* Quotation Metric"
        '
        'lblMCQuotationUnit
        '
        Me.lblMCQuotationUnit.AutoSize = True
        Me.lblMCQuotationUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCQuotationUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCQuotationUnit.Location = New System.Drawing.Point(16, 275)
        Me.lblMCQuotationUnit.Name = "lblMCQuotationUnit"
        Me.lblMCQuotationUnit.Size = New System.Drawing.Size(84, 16)
        Me.lblMCQuotationUnit.SkipBackColorOverride = False
        Me.lblMCQuotationUnit.SkipFontOverride = False
        Me.lblMCQuotationUnit.SkipForeColorOverride = False
        Me.lblMCQuotationUnit.TabIndex = 211
        Me.lblMCQuotationUnit.Text = "* Quotation Unit"
        '
        'txtMCContractDescription
        '
        Me.txtMCContractDescription.BackColor = System.Drawing.Color.White
        Me.txtMCContractDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCContractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCContractDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCContractDescription.Location = New System.Drawing.Point(136, 253)
        Me.txtMCContractDescription.Name = "txtMCContractDescription"
        Me.txtMCContractDescription.Size = New System.Drawing.Size(125, 20)
        Me.txtMCContractDescription.TabIndex = 210
        Me.txtMCContractDescription.Text = ""
        '
        'txtMCBasePrice
        '
        Me.txtMCBasePrice.BackColor = System.Drawing.Color.White
        Me.txtMCBasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCBasePrice.Location = New System.Drawing.Point(136, 230)
        Me.txtMCBasePrice.Name = "txtMCBasePrice"
        Me.txtMCBasePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtMCBasePrice.TabIndex = 209
        Me.txtMCBasePrice.Text = ""
        '
        'txtMCCommodityGroup
        '
        Me.txtMCCommodityGroup.BackColor = System.Drawing.Color.White
        Me.txtMCCommodityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCCommodityGroup.Location = New System.Drawing.Point(136, 208)
        Me.txtMCCommodityGroup.Name = "txtMCCommodityGroup"
        Me.txtMCCommodityGroup.Size = New System.Drawing.Size(125, 20)
        Me.txtMCCommodityGroup.TabIndex = 208
        Me.txtMCCommodityGroup.Text = ""
        '
        'lblMCContractDescription
        '
        Me.lblMCContractDescription.AutoSize = True
        Me.lblMCContractDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCContractDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractDescription.Location = New System.Drawing.Point(16, 253)
        Me.lblMCContractDescription.Name = "lblMCContractDescription"
        Me.lblMCContractDescription.Size = New System.Drawing.Size(54, 16)
        Me.lblMCContractDescription.SkipBackColorOverride = False
        Me.lblMCContractDescription.SkipFontOverride = False
        Me.lblMCContractDescription.SkipForeColorOverride = False
        Me.lblMCContractDescription.TabIndex = 207
        Me.lblMCContractDescription.Text = "* Ex-Price"
        '
        'lblMCBasePrice
        '
        Me.lblMCBasePrice.AutoSize = True
        Me.lblMCBasePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBasePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBasePrice.Location = New System.Drawing.Point(16, 230)
        Me.lblMCBasePrice.Name = "lblMCBasePrice"
        Me.lblMCBasePrice.Size = New System.Drawing.Size(66, 16)
        Me.lblMCBasePrice.SkipBackColorOverride = False
        Me.lblMCBasePrice.SkipFontOverride = False
        Me.lblMCBasePrice.SkipForeColorOverride = False
        Me.lblMCBasePrice.TabIndex = 206
        Me.lblMCBasePrice.Text = "* Base Price"
        '
        'lblMCCommodityGroup
        '
        Me.lblMCCommodityGroup.AutoSize = True
        Me.lblMCCommodityGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCCommodityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCCommodityGroup.Location = New System.Drawing.Point(16, 208)
        Me.lblMCCommodityGroup.Name = "lblMCCommodityGroup"
        Me.lblMCCommodityGroup.Size = New System.Drawing.Size(103, 16)
        Me.lblMCCommodityGroup.SkipBackColorOverride = False
        Me.lblMCCommodityGroup.SkipFontOverride = False
        Me.lblMCCommodityGroup.SkipForeColorOverride = False
        Me.lblMCCommodityGroup.TabIndex = 205
        Me.lblMCCommodityGroup.Text = "* Commodity Group"
        '
        'txtMCCommodityAsset
        '
        Me.txtMCCommodityAsset.BackColor = System.Drawing.Color.White
        Me.txtMCCommodityAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCCommodityAsset.Location = New System.Drawing.Point(136, 186)
        Me.txtMCCommodityAsset.Name = "txtMCCommodityAsset"
        Me.txtMCCommodityAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtMCCommodityAsset.TabIndex = 204
        Me.txtMCCommodityAsset.Text = ""
        '
        'lblMCCommodityAsset
        '
        Me.lblMCCommodityAsset.AutoSize = True
        Me.lblMCCommodityAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCCommodityAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCCommodityAsset.Location = New System.Drawing.Point(16, 186)
        Me.lblMCCommodityAsset.Name = "lblMCCommodityAsset"
        Me.lblMCCommodityAsset.Size = New System.Drawing.Size(114, 16)
        Me.lblMCCommodityAsset.SkipBackColorOverride = False
        Me.lblMCCommodityAsset.SkipFontOverride = False
        Me.lblMCCommodityAsset.SkipForeColorOverride = False
        Me.lblMCCommodityAsset.TabIndex = 203
        Me.lblMCCommodityAsset.Text = "* Information\Ex Price"
        '
        'txtMCUnderlyingAsset
        '
        Me.txtMCUnderlyingAsset.BackColor = System.Drawing.Color.White
        Me.txtMCUnderlyingAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCUnderlyingAsset.Location = New System.Drawing.Point(136, 163)
        Me.txtMCUnderlyingAsset.Name = "txtMCUnderlyingAsset"
        Me.txtMCUnderlyingAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtMCUnderlyingAsset.TabIndex = 202
        Me.txtMCUnderlyingAsset.Text = ""
        '
        'lblUnderlyingAsset
        '
        Me.lblUnderlyingAsset.AutoSize = True
        Me.lblUnderlyingAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnderlyingAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnderlyingAsset.Location = New System.Drawing.Point(16, 163)
        Me.lblUnderlyingAsset.Name = "lblUnderlyingAsset"
        Me.lblUnderlyingAsset.Size = New System.Drawing.Size(97, 16)
        Me.lblUnderlyingAsset.SkipBackColorOverride = False
        Me.lblUnderlyingAsset.SkipFontOverride = False
        Me.lblUnderlyingAsset.SkipForeColorOverride = False
        Me.lblUnderlyingAsset.TabIndex = 201
        Me.lblUnderlyingAsset.Text = "* Underlying Asset"
        '
        'txtMCInstrumentId
        '
        Me.txtMCInstrumentId.BackColor = System.Drawing.Color.White
        Me.txtMCInstrumentId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCInstrumentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCInstrumentId.Location = New System.Drawing.Point(136, 141)
        Me.txtMCInstrumentId.Name = "txtMCInstrumentId"
        Me.txtMCInstrumentId.Size = New System.Drawing.Size(125, 20)
        Me.txtMCInstrumentId.TabIndex = 200
        Me.txtMCInstrumentId.Text = ""
        '
        'lblInstrumentId
        '
        Me.lblInstrumentId.AutoSize = True
        Me.lblInstrumentId.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrumentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrumentId.Location = New System.Drawing.Point(16, 141)
        Me.lblInstrumentId.Name = "lblInstrumentId"
        Me.lblInstrumentId.Size = New System.Drawing.Size(78, 16)
        Me.lblInstrumentId.SkipBackColorOverride = False
        Me.lblInstrumentId.SkipFontOverride = False
        Me.lblInstrumentId.SkipForeColorOverride = False
        Me.lblInstrumentId.TabIndex = 199
        Me.lblInstrumentId.Text = "* Instrument Id"
        '
        'txtMCToken
        '
        Me.txtMCToken.BackColor = System.Drawing.Color.White
        Me.txtMCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCToken.Location = New System.Drawing.Point(136, 8)
        Me.txtMCToken.Name = "txtMCToken"
        Me.txtMCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtMCToken.TabIndex = 193
        Me.txtMCToken.Text = ""
        '
        'txtMCInstrumentName
        '
        Me.txtMCInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtMCInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCInstrumentName.Location = New System.Drawing.Point(136, 30)
        Me.txtMCInstrumentName.Name = "txtMCInstrumentName"
        Me.txtMCInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtMCInstrumentName.TabIndex = 194
        Me.txtMCInstrumentName.Text = ""
        '
        'txtMCContractCode
        '
        Me.txtMCContractCode.BackColor = System.Drawing.Color.White
        Me.txtMCContractCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCContractCode.Location = New System.Drawing.Point(136, 52)
        Me.txtMCContractCode.Name = "txtMCContractCode"
        Me.txtMCContractCode.Size = New System.Drawing.Size(125, 20)
        Me.txtMCContractCode.TabIndex = 195
        Me.txtMCContractCode.Text = ""
        '
        'txtMCExpiryDate
        '
        Me.txtMCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtMCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCExpiryDate.Location = New System.Drawing.Point(136, 74)
        Me.txtMCExpiryDate.Name = "txtMCExpiryDate"
        Me.txtMCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtMCExpiryDate.TabIndex = 196
        Me.txtMCExpiryDate.Text = ""
        '
        'txtMCStrikePrice
        '
        Me.txtMCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtMCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCStrikePrice.Location = New System.Drawing.Point(136, 97)
        Me.txtMCStrikePrice.Name = "txtMCStrikePrice"
        Me.txtMCStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtMCStrikePrice.TabIndex = 197
        Me.txtMCStrikePrice.Text = ""
        '
        'txtMCOptionType
        '
        Me.txtMCOptionType.BackColor = System.Drawing.Color.White
        Me.txtMCOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCOptionType.Location = New System.Drawing.Point(136, 119)
        Me.txtMCOptionType.Name = "txtMCOptionType"
        Me.txtMCOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtMCOptionType.TabIndex = 198
        Me.txtMCOptionType.Text = ""
        '
        'lnlMCToken
        '
        Me.lnlMCToken.AutoSize = True
        Me.lnlMCToken.BackColor = System.Drawing.SystemColors.Control
        Me.lnlMCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnlMCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lnlMCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnlMCToken.Location = New System.Drawing.Point(16, 8)
        Me.lnlMCToken.Name = "lnlMCToken"
        Me.lnlMCToken.Size = New System.Drawing.Size(43, 16)
        Me.lnlMCToken.SkipBackColorOverride = False
        Me.lnlMCToken.SkipFontOverride = False
        Me.lnlMCToken.SkipForeColorOverride = False
        Me.lnlMCToken.TabIndex = 145
        Me.lnlMCToken.Text = "* Token"
        '
        'lblMCInstrumentName
        '
        Me.lblMCInstrumentName.AutoSize = True
        Me.lblMCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.lblMCInstrumentName.Name = "lblMCInstrumentName"
        Me.lblMCInstrumentName.Size = New System.Drawing.Size(95, 16)
        Me.lblMCInstrumentName.SkipBackColorOverride = False
        Me.lblMCInstrumentName.SkipFontOverride = False
        Me.lblMCInstrumentName.SkipForeColorOverride = False
        Me.lblMCInstrumentName.TabIndex = 146
        Me.lblMCInstrumentName.Text = "* InstrumentName"
        '
        'lblMCContractCode
        '
        Me.lblMCContractCode.AutoSize = True
        Me.lblMCContractCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractCode.Location = New System.Drawing.Point(16, 52)
        Me.lblMCContractCode.Name = "lblMCContractCode"
        Me.lblMCContractCode.Size = New System.Drawing.Size(49, 16)
        Me.lblMCContractCode.SkipBackColorOverride = False
        Me.lblMCContractCode.SkipFontOverride = False
        Me.lblMCContractCode.SkipForeColorOverride = False
        Me.lblMCContractCode.TabIndex = 147
        Me.lblMCContractCode.Text = "* Symbol"
        '
        'lblMCExpiryDate
        '
        Me.lblMCExpiryDate.AutoSize = True
        Me.lblMCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCExpiryDate.Location = New System.Drawing.Point(16, 74)
        Me.lblMCExpiryDate.Name = "lblMCExpiryDate"
        Me.lblMCExpiryDate.Size = New System.Drawing.Size(67, 16)
        Me.lblMCExpiryDate.SkipBackColorOverride = False
        Me.lblMCExpiryDate.SkipFontOverride = False
        Me.lblMCExpiryDate.SkipForeColorOverride = False
        Me.lblMCExpiryDate.TabIndex = 149
        Me.lblMCExpiryDate.Text = "* ExpiryDate"
        '
        'lblMCStrikePrice
        '
        Me.lblMCStrikePrice.AutoSize = True
        Me.lblMCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCStrikePrice.Location = New System.Drawing.Point(16, 97)
        Me.lblMCStrikePrice.Name = "lblMCStrikePrice"
        Me.lblMCStrikePrice.Size = New System.Drawing.Size(66, 16)
        Me.lblMCStrikePrice.SkipBackColorOverride = False
        Me.lblMCStrikePrice.SkipFontOverride = False
        Me.lblMCStrikePrice.SkipForeColorOverride = False
        Me.lblMCStrikePrice.TabIndex = 150
        Me.lblMCStrikePrice.Text = "* StrikePrice"
        '
        'lblMCOptionType
        '
        Me.lblMCOptionType.AutoSize = True
        Me.lblMCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCOptionType.Location = New System.Drawing.Point(16, 119)
        Me.lblMCOptionType.Name = "lblMCOptionType"
        Me.lblMCOptionType.Size = New System.Drawing.Size(69, 16)
        Me.lblMCOptionType.SkipBackColorOverride = False
        Me.lblMCOptionType.SkipFontOverride = False
        Me.lblMCOptionType.SkipForeColorOverride = False
        Me.lblMCOptionType.TabIndex = 151
        Me.lblMCOptionType.Text = "  OptionType"
        '
        'lblDPR
        '
        Me.lblDPR.AutoSize = True
        Me.lblDPR.BackColor = System.Drawing.SystemColors.Control
        Me.lblDPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPR.Location = New System.Drawing.Point(16, 431)
        Me.lblDPR.Name = "lblDPR"
        Me.lblDPR.Size = New System.Drawing.Size(58, 16)
        Me.lblDPR.SkipBackColorOverride = False
        Me.lblDPR.SkipFontOverride = False
        Me.lblDPR.SkipForeColorOverride = False
        Me.lblDPR.TabIndex = 222
        Me.lblDPR.Text = "DPR (INR)"
        '
        'txtMCSpecification
        '
        Me.txtMCSpecification.BackColor = System.Drawing.Color.White
        Me.txtMCSpecification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCSpecification.Location = New System.Drawing.Point(136, 453)
        Me.txtMCSpecification.Name = "txtMCSpecification"
        Me.txtMCSpecification.Size = New System.Drawing.Size(125, 20)
        Me.txtMCSpecification.TabIndex = 265
        Me.txtMCSpecification.Text = ""
        '
        'txtMCDailyPriceRange
        '
        Me.txtMCDailyPriceRange.BackColor = System.Drawing.Color.White
        Me.txtMCDailyPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCDailyPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCDailyPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCDailyPriceRange.Location = New System.Drawing.Point(136, 431)
        Me.txtMCDailyPriceRange.Name = "txtMCDailyPriceRange"
        Me.txtMCDailyPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtMCDailyPriceRange.TabIndex = 221
        Me.txtMCDailyPriceRange.Text = ""
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpecification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecification.Location = New System.Drawing.Point(16, 453)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(69, 16)
        Me.lblSpecification.SkipBackColorOverride = False
        Me.lblSpecification.SkipFontOverride = False
        Me.lblSpecification.SkipForeColorOverride = False
        Me.lblSpecification.TabIndex = 264
        Me.lblSpecification.Text = "Specification"
        '
        'txtMCMaxOrderQuantity
        '
        Me.txtMCMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMCMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCMaxOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCMaxOrderQuantity.Location = New System.Drawing.Point(456, 475)
        Me.txtMCMaxOrderQuantity.Name = "txtMCMaxOrderQuantity"
        Me.txtMCMaxOrderQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtMCMaxOrderQuantity.TabIndex = 262
        Me.txtMCMaxOrderQuantity.Text = ""
        '
        'txtMCMaxOrderValue
        '
        Me.txtMCMaxOrderValue.BackColor = System.Drawing.Color.White
        Me.txtMCMaxOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCMaxOrderValue.Location = New System.Drawing.Point(456, 453)
        Me.txtMCMaxOrderValue.Name = "txtMCMaxOrderValue"
        Me.txtMCMaxOrderValue.Size = New System.Drawing.Size(125, 20)
        Me.txtMCMaxOrderValue.TabIndex = 261
        Me.txtMCMaxOrderValue.Text = ""
        '
        'lblMaxOrderSize
        '
        Me.lblMaxOrderSize.AutoSize = True
        Me.lblMaxOrderSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderSize.Location = New System.Drawing.Point(336, 475)
        Me.lblMaxOrderSize.Name = "lblMaxOrderSize"
        Me.lblMaxOrderSize.Size = New System.Drawing.Size(83, 16)
        Me.lblMaxOrderSize.SkipBackColorOverride = False
        Me.lblMaxOrderSize.SkipFontOverride = False
        Me.lblMaxOrderSize.SkipForeColorOverride = False
        Me.lblMaxOrderSize.TabIndex = 259
        Me.lblMaxOrderSize.Text = "Max Order Size"
        '
        'lblMaxOrderValue
        '
        Me.lblMaxOrderValue.AutoSize = True
        Me.lblMaxOrderValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderValue.Location = New System.Drawing.Point(336, 453)
        Me.lblMaxOrderValue.Name = "lblMaxOrderValue"
        Me.lblMaxOrderValue.Size = New System.Drawing.Size(90, 16)
        Me.lblMaxOrderValue.SkipBackColorOverride = False
        Me.lblMaxOrderValue.SkipFontOverride = False
        Me.lblMaxOrderValue.SkipForeColorOverride = False
        Me.lblMaxOrderValue.TabIndex = 260
        Me.lblMaxOrderValue.Text = "Max Order Value"
        '
        'txtMCGeneralNumerator
        '
        Me.txtMCGeneralNumerator.BackColor = System.Drawing.Color.White
        Me.txtMCGeneralNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCGeneralNumerator.Location = New System.Drawing.Point(456, 498)
        Me.txtMCGeneralNumerator.Name = "txtMCGeneralNumerator"
        Me.txtMCGeneralNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtMCGeneralNumerator.TabIndex = 261
        Me.txtMCGeneralNumerator.Text = ""
        '
        'lblGeneralNumerator
        '
        Me.lblGeneralNumerator.AutoSize = True
        Me.lblGeneralNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralNumerator.Location = New System.Drawing.Point(336, 498)
        Me.lblGeneralNumerator.Name = "lblGeneralNumerator"
        Me.lblGeneralNumerator.Size = New System.Drawing.Size(101, 16)
        Me.lblGeneralNumerator.SkipBackColorOverride = False
        Me.lblGeneralNumerator.SkipFontOverride = False
        Me.lblGeneralNumerator.SkipForeColorOverride = False
        Me.lblGeneralNumerator.TabIndex = 259
        Me.lblGeneralNumerator.Text = "General Numerator"
        Me.lblGeneralNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGeneralDenominator
        '
        Me.lblGeneralDenominator.AutoSize = True
        Me.lblGeneralDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralDenominator.Location = New System.Drawing.Point(336, 520)
        Me.lblGeneralDenominator.Name = "lblGeneralDenominator"
        Me.lblGeneralDenominator.Size = New System.Drawing.Size(112, 16)
        Me.lblGeneralDenominator.SkipBackColorOverride = False
        Me.lblGeneralDenominator.SkipFontOverride = False
        Me.lblGeneralDenominator.SkipForeColorOverride = False
        Me.lblGeneralDenominator.TabIndex = 260
        Me.lblGeneralDenominator.Text = "General Denominator"
        Me.lblGeneralDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMCGeneralDenominator
        '
        Me.txtMCGeneralDenominator.BackColor = System.Drawing.Color.White
        Me.txtMCGeneralDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCGeneralDenominator.Location = New System.Drawing.Point(456, 520)
        Me.txtMCGeneralDenominator.Name = "txtMCGeneralDenominator"
        Me.txtMCGeneralDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtMCGeneralDenominator.TabIndex = 262
        Me.txtMCGeneralDenominator.Text = ""
        '
        'txtMCPriceDenominator
        '
        Me.txtMCPriceDenominator.BackColor = System.Drawing.Color.White
        Me.txtMCPriceDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCPriceDenominator.Location = New System.Drawing.Point(136, 498)
        Me.txtMCPriceDenominator.Name = "txtMCPriceDenominator"
        Me.txtMCPriceDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtMCPriceDenominator.TabIndex = 262
        Me.txtMCPriceDenominator.Text = ""
        '
        'txtMCPriceNumerator
        '
        Me.txtMCPriceNumerator.BackColor = System.Drawing.Color.White
        Me.txtMCPriceNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMCPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCPriceNumerator.Location = New System.Drawing.Point(136, 475)
        Me.txtMCPriceNumerator.Name = "txtMCPriceNumerator"
        Me.txtMCPriceNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtMCPriceNumerator.TabIndex = 261
        Me.txtMCPriceNumerator.Text = ""
        '
        'lblPriceNumerator
        '
        Me.lblPriceNumerator.AutoSize = True
        Me.lblPriceNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceNumerator.Location = New System.Drawing.Point(16, 475)
        Me.lblPriceNumerator.Name = "lblPriceNumerator"
        Me.lblPriceNumerator.Size = New System.Drawing.Size(87, 16)
        Me.lblPriceNumerator.SkipBackColorOverride = False
        Me.lblPriceNumerator.SkipFontOverride = False
        Me.lblPriceNumerator.SkipForeColorOverride = False
        Me.lblPriceNumerator.TabIndex = 259
        Me.lblPriceNumerator.Text = "Price Numerator"
        Me.lblPriceNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriceDenominator
        '
        Me.lblPriceDenominator.AutoSize = True
        Me.lblPriceDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceDenominator.Location = New System.Drawing.Point(16, 498)
        Me.lblPriceDenominator.Name = "lblPriceDenominator"
        Me.lblPriceDenominator.Size = New System.Drawing.Size(98, 16)
        Me.lblPriceDenominator.SkipBackColorOverride = False
        Me.lblPriceDenominator.SkipFontOverride = False
        Me.lblPriceDenominator.SkipForeColorOverride = False
        Me.lblPriceDenominator.TabIndex = 260
        Me.lblPriceDenominator.Text = "Price Denominator"
        Me.lblPriceDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 575)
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
        Me.lstContract.Size = New System.Drawing.Size(245, 376)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 376)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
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
        Me.pnlFind.Location = New System.Drawing.Point(0, 383)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 192)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(72, 88)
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
        Me.txtOptionType.Location = New System.Drawing.Point(88, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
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
        Me.lblSymbol.Size = New System.Drawing.Size(77, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Contract Code"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(88, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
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
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 57)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.txtSymbol.Location = New System.Drawing.Point(88, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(88, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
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
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(635, 553)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractMCXCurrency
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 575)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(888, 584)
        Me.MyText = "MCX Currency Contract"
        Me.Name = "frmContractMCXCurrency"
        Me.Text = "MCX Currency Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabContract.ResumeLayout(False)
        Me.tapMCXCurrencyContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
