Partial Class frmContractNMCE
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtNMID As GUI.cmpTextbox
    Friend WithEvents txtNMLogTime As GUI.cmpTextbox
    Friend WithEvents txtNMToken As GUI.cmpTextbox
    Friend WithEvents txtNMStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNMTickSize As GUI.cmpTextbox
    Friend WithEvents txtNMCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNMCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNMLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNMLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents NMToken As GUI.cmpLabel
    Friend WithEvents NMInstrumentName As GUI.cmpLabel
    Friend WithEvents NMSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNMExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tapNMCEContract As GUI.cmpTabPage
    Friend WithEvents txtNMSeriesCode As GUI.cmpTextbox
    Friend WithEvents txtNMAssetCode As GUI.cmpTextbox
    Friend WithEvents lblProductId As GUI.cmpLabel
    Friend WithEvents txtNMProductId As GUI.cmpTextbox
    Friend WithEvents txtNMProductType As GUI.cmpTextbox
    Friend WithEvents txtNMProductCode As GUI.cmpTextbox
    Friend WithEvents txtNMAssetId As GUI.cmpTextbox
    Friend WithEvents txtNMAssetType As GUI.cmpTextbox
    Friend WithEvents txtNMScriptId As GUI.cmpTextbox
    Friend WithEvents lblProductType As GUI.cmpLabel
    Friend WithEvents lblProductCode As GUI.cmpLabel
    Friend WithEvents lblAssetType As GUI.cmpLabel
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtNMSeriesType As GUI.cmpTextbox
    Friend WithEvents txtNMSeriesName As GUI.cmpTextbox
    Friend WithEvents txtNMMultiplier As GUI.cmpTextbox
    Friend WithEvents lblSeriesType As GUI.cmpLabel
    Friend WithEvents txtNMInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtNMCeilingDepth As GUI.cmpTextbox
    Friend WithEvents txtNMCallPut As GUI.cmpTextbox
    Friend WithEvents txtNMNearMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtNMFarMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtNMContractMonth As GUI.cmpTextbox
    Friend WithEvents txtNMDecimalLocator As GUI.cmpTextbox
    Friend WithEvents txtNMSettlementType As GUI.cmpTextbox
    Friend WithEvents txtNMPQFactor As GUI.cmpTextbox
    Friend WithEvents txtNMTradingUnit As GUI.cmpTextbox
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents lblNMExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNMStrikePrice As GUI.cmpLabel
    Friend WithEvents lblNMAssetCode As GUI.cmpLabel
    Friend WithEvents txtNMOptionStyle As GUI.cmpTextbox
    Friend WithEvents txtNMField1 As GUI.cmpTextbox
    Friend WithEvents txtNMField2 As GUI.cmpTextbox
    Friend WithEvents txtNMField3 As GUI.cmpTextbox
    Friend WithEvents txtNMField4 As GUI.cmpTextbox
    Friend WithEvents txtNMRowState As GUI.cmpTextbox
    Friend WithEvents lblNMOptionType As GUI.cmpLabel
    Friend WithEvents txtNMStartDate As GUI.cmpTextbox
    Friend WithEvents txtNMSequenceId As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents lblPriceQuotationFactor As GUI.cmpLabel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents lblDecimalLocator As GUI.cmpLabel
    Friend WithEvents lblFarMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblNearMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents lblNMTickSize As GUI.cmpLabel
    Friend WithEvents lblContractMonth As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblAssetId As GUI.cmpLabel
    Friend WithEvents lblNMExerciseStartDate As GUI.cmpLabel
    Friend WithEvents txtNMMarketLot As GUI.cmpTextbox
    Friend WithEvents lblNMMarketLot As GUI.cmpLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapNMCEContract = New GUI.cmpTabPage(Me.components)
        Me.txtNMSequenceId = New GUI.cmpTextbox(Me.components)
        Me.lblTradingUnit = New GUI.cmpLabel(Me.components)
        Me.txtNMTradingUnit = New GUI.cmpTextbox(Me.components)
        Me.lblPriceQuotationFactor = New GUI.cmpLabel(Me.components)
        Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.lblDecimalLocator = New GUI.cmpLabel(Me.components)
        Me.lblContractMonth = New GUI.cmpLabel(Me.components)
        Me.lblFarMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblNearMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblCallPut = New GUI.cmpLabel(Me.components)
        Me.lblCeilingDepth = New GUI.cmpLabel(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.lblSeriesName = New GUI.cmpLabel(Me.components)
        Me.lblSeriesType = New GUI.cmpLabel(Me.components)
        Me.lblScriptId = New GUI.cmpLabel(Me.components)
        Me.lblAssetType = New GUI.cmpLabel(Me.components)
        Me.lblAssetId = New GUI.cmpLabel(Me.components)
        Me.lblProductCode = New GUI.cmpLabel(Me.components)
        Me.lblProductType = New GUI.cmpLabel(Me.components)
        Me.txtNMPQFactor = New GUI.cmpTextbox(Me.components)
        Me.txtNMSettlementType = New GUI.cmpTextbox(Me.components)
        Me.txtNMDecimalLocator = New GUI.cmpTextbox(Me.components)
        Me.txtNMContractMonth = New GUI.cmpTextbox(Me.components)
        Me.txtNMFarMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtNMNearMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtNMCallPut = New GUI.cmpTextbox(Me.components)
        Me.txtNMCeilingDepth = New GUI.cmpTextbox(Me.components)
        Me.txtNMMultiplier = New GUI.cmpTextbox(Me.components)
        Me.txtNMSeriesName = New GUI.cmpTextbox(Me.components)
        Me.txtNMSeriesType = New GUI.cmpTextbox(Me.components)
        Me.txtNMScriptId = New GUI.cmpTextbox(Me.components)
        Me.txtNMAssetType = New GUI.cmpTextbox(Me.components)
        Me.txtNMAssetId = New GUI.cmpTextbox(Me.components)
        Me.txtNMProductCode = New GUI.cmpTextbox(Me.components)
        Me.txtNMProductType = New GUI.cmpTextbox(Me.components)
        Me.txtNMProductId = New GUI.cmpTextbox(Me.components)
        Me.lblProductId = New GUI.cmpLabel(Me.components)
        Me.txtNMExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtNMID = New GUI.cmpTextbox(Me.components)
        Me.txtNMLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtNMToken = New GUI.cmpTextbox(Me.components)
        Me.txtNMInstrumentType = New GUI.cmpTextbox(Me.components)
        Me.txtNMSeriesCode = New GUI.cmpTextbox(Me.components)
        Me.txtNMStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtNMOptionStyle = New GUI.cmpTextbox(Me.components)
        Me.txtNMMarketLot = New GUI.cmpTextbox(Me.components)
        Me.txtNMTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtNMAssetCode = New GUI.cmpTextbox(Me.components)
        Me.txtNMCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNMCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNMLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNMLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNMField1 = New GUI.cmpTextbox(Me.components)
        Me.txtNMField2 = New GUI.cmpTextbox(Me.components)
        Me.txtNMField3 = New GUI.cmpTextbox(Me.components)
        Me.txtNMField4 = New GUI.cmpTextbox(Me.components)
        Me.txtNMRowState = New GUI.cmpTextbox(Me.components)
        Me.NMToken = New GUI.cmpLabel(Me.components)
        Me.NMInstrumentName = New GUI.cmpLabel(Me.components)
        Me.NMSeries = New GUI.cmpLabel(Me.components)
        Me.lblNMExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblNMStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblNMOptionType = New GUI.cmpLabel(Me.components)
        Me.lblNMMarketLot = New GUI.cmpLabel(Me.components)
        Me.lblNMTickSize = New GUI.cmpLabel(Me.components)
        Me.lblNMExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNMAssetCode = New GUI.cmpLabel(Me.components)
        Me.txtNMStartDate = New GUI.cmpTextbox(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabContract.SuspendLayout()
        Me.tapNMCEContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(245, 570)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(610, 21)
        '
        'tabContract
        '
        Me.tabContract.Controls.Add(Me.tapNMCEContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(610, 551)
        Me.tabContract.TabIndex = 6
        '
        'tapNMCEContract
        '
        Me.tapNMCEContract.AutoScroll = True
        Me.tapNMCEContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNMCEContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNMCEContract.Controls.Add(Me.txtNMSequenceId)
        Me.tapNMCEContract.Controls.Add(Me.lblTradingUnit)
        Me.tapNMCEContract.Controls.Add(Me.txtNMTradingUnit)
        Me.tapNMCEContract.Controls.Add(Me.lblPriceQuotationFactor)
        Me.tapNMCEContract.Controls.Add(Me.lblSettlementType)
        Me.tapNMCEContract.Controls.Add(Me.lblDecimalLocator)
        Me.tapNMCEContract.Controls.Add(Me.lblContractMonth)
        Me.tapNMCEContract.Controls.Add(Me.lblFarMonthSeriesId)
        Me.tapNMCEContract.Controls.Add(Me.lblNearMonthSeriesId)
        Me.tapNMCEContract.Controls.Add(Me.lblCallPut)
        Me.tapNMCEContract.Controls.Add(Me.lblCeilingDepth)
        Me.tapNMCEContract.Controls.Add(Me.lblMultiplier)
        Me.tapNMCEContract.Controls.Add(Me.lblSeriesName)
        Me.tapNMCEContract.Controls.Add(Me.lblSeriesType)
        Me.tapNMCEContract.Controls.Add(Me.lblScriptId)
        Me.tapNMCEContract.Controls.Add(Me.lblAssetType)
        Me.tapNMCEContract.Controls.Add(Me.lblAssetId)
        Me.tapNMCEContract.Controls.Add(Me.lblProductCode)
        Me.tapNMCEContract.Controls.Add(Me.lblProductType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMPQFactor)
        Me.tapNMCEContract.Controls.Add(Me.txtNMSettlementType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMDecimalLocator)
        Me.tapNMCEContract.Controls.Add(Me.txtNMContractMonth)
        Me.tapNMCEContract.Controls.Add(Me.txtNMFarMonthSeriesId)
        Me.tapNMCEContract.Controls.Add(Me.txtNMNearMonthSeriesId)
        Me.tapNMCEContract.Controls.Add(Me.txtNMCallPut)
        Me.tapNMCEContract.Controls.Add(Me.txtNMCeilingDepth)
        Me.tapNMCEContract.Controls.Add(Me.txtNMMultiplier)
        Me.tapNMCEContract.Controls.Add(Me.txtNMSeriesName)
        Me.tapNMCEContract.Controls.Add(Me.txtNMSeriesType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMScriptId)
        Me.tapNMCEContract.Controls.Add(Me.txtNMAssetType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMAssetId)
        Me.tapNMCEContract.Controls.Add(Me.txtNMProductCode)
        Me.tapNMCEContract.Controls.Add(Me.txtNMProductType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMProductId)
        Me.tapNMCEContract.Controls.Add(Me.lblProductId)
        Me.tapNMCEContract.Controls.Add(Me.txtNMExpiryDate)
        Me.tapNMCEContract.Controls.Add(Me.lblMandatory)
        Me.tapNMCEContract.Controls.Add(Me.txtNMID)
        Me.tapNMCEContract.Controls.Add(Me.txtNMLogTime)
        Me.tapNMCEContract.Controls.Add(Me.txtNMToken)
        Me.tapNMCEContract.Controls.Add(Me.txtNMInstrumentType)
        Me.tapNMCEContract.Controls.Add(Me.txtNMSeriesCode)
        Me.tapNMCEContract.Controls.Add(Me.txtNMStrikePrice)
        Me.tapNMCEContract.Controls.Add(Me.txtNMOptionStyle)
        Me.tapNMCEContract.Controls.Add(Me.txtNMMarketLot)
        Me.tapNMCEContract.Controls.Add(Me.txtNMTickSize)
        Me.tapNMCEContract.Controls.Add(Me.txtNMAssetCode)
        Me.tapNMCEContract.Controls.Add(Me.txtNMCreatedBy)
        Me.tapNMCEContract.Controls.Add(Me.txtNMCreatedAt)
        Me.tapNMCEContract.Controls.Add(Me.txtNMLastUpdatedBy)
        Me.tapNMCEContract.Controls.Add(Me.txtNMLastUpdatedAt)
        Me.tapNMCEContract.Controls.Add(Me.txtNMField1)
        Me.tapNMCEContract.Controls.Add(Me.txtNMField2)
        Me.tapNMCEContract.Controls.Add(Me.txtNMField3)
        Me.tapNMCEContract.Controls.Add(Me.txtNMField4)
        Me.tapNMCEContract.Controls.Add(Me.txtNMRowState)
        Me.tapNMCEContract.Controls.Add(Me.NMToken)
        Me.tapNMCEContract.Controls.Add(Me.NMInstrumentName)
        Me.tapNMCEContract.Controls.Add(Me.NMSeries)
        Me.tapNMCEContract.Controls.Add(Me.lblNMExpiryDate)
        Me.tapNMCEContract.Controls.Add(Me.lblNMStrikePrice)
        Me.tapNMCEContract.Controls.Add(Me.lblNMOptionType)
        Me.tapNMCEContract.Controls.Add(Me.lblNMMarketLot)
        Me.tapNMCEContract.Controls.Add(Me.lblNMTickSize)
        Me.tapNMCEContract.Controls.Add(Me.lblNMExerciseStartDate)
        Me.tapNMCEContract.Controls.Add(Me.lblNMAssetCode)
        Me.tapNMCEContract.Controls.Add(Me.txtNMStartDate)
        Me.tapNMCEContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNMCEContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNMCEContract.Location = New System.Drawing.Point(4, 25)
        Me.tapNMCEContract.MyText = "NMCE Contract "
        Me.tapNMCEContract.Name = "tapNMCEContract"
        Me.tapNMCEContract.ShowCloseButton = False
        Me.tapNMCEContract.Size = New System.Drawing.Size(602, 522)
        Me.tapNMCEContract.TabIndex = 0
        Me.tapNMCEContract.Text = "NMCE Contract "
        '
        'txtNMSequenceId
        '
        Me.txtNMSequenceId.BackColor = System.Drawing.Color.White
        Me.txtNMSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMSequenceId.Location = New System.Drawing.Point(112, 401)
        Me.txtNMSequenceId.Name = "txtNMSequenceId"
        Me.txtNMSequenceId.Size = New System.Drawing.Size(56, 20)
        Me.txtNMSequenceId.TabIndex = 300
        Me.txtNMSequenceId.Text = ""
        Me.txtNMSequenceId.Visible = False
        '
        'lblTradingUnit
        '
        Me.lblTradingUnit.AutoSize = True
        Me.lblTradingUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingUnit.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingUnit.Location = New System.Drawing.Point(272, 301)
        Me.lblTradingUnit.Name = "lblTradingUnit"
        Me.lblTradingUnit.Size = New System.Drawing.Size(66, 16)
        Me.lblTradingUnit.SkipBackColorOverride = False
        Me.lblTradingUnit.SkipFontOverride = False
        Me.lblTradingUnit.SkipForeColorOverride = False
        Me.lblTradingUnit.TabIndex = 299
        Me.lblTradingUnit.Text = "Trading Unit"
        '
        'txtNMTradingUnit
        '
        Me.txtNMTradingUnit.BackColor = System.Drawing.Color.White
        Me.txtNMTradingUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMTradingUnit.Location = New System.Drawing.Point(400, 301)
        Me.txtNMTradingUnit.Name = "txtNMTradingUnit"
        Me.txtNMTradingUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNMTradingUnit.TabIndex = 298
        Me.txtNMTradingUnit.Text = ""
        '
        'lblPriceQuotationFactor
        '
        Me.lblPriceQuotationFactor.AutoSize = True
        Me.lblPriceQuotationFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceQuotationFactor.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblPriceQuotationFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceQuotationFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceQuotationFactor.Location = New System.Drawing.Point(272, 280)
        Me.lblPriceQuotationFactor.Name = "lblPriceQuotationFactor"
        Me.lblPriceQuotationFactor.Size = New System.Drawing.Size(125, 16)
        Me.lblPriceQuotationFactor.SkipBackColorOverride = False
        Me.lblPriceQuotationFactor.SkipFontOverride = False
        Me.lblPriceQuotationFactor.SkipForeColorOverride = False
        Me.lblPriceQuotationFactor.TabIndex = 297
        Me.lblPriceQuotationFactor.Text = "* Price Quotation Factor"
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementType.Location = New System.Drawing.Point(272, 256)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Size = New System.Drawing.Size(91, 16)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 296
        Me.lblSettlementType.Text = "* SettlementType"
        '
        'lblDecimalLocator
        '
        Me.lblDecimalLocator.AutoSize = True
        Me.lblDecimalLocator.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecimalLocator.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecimalLocator.Location = New System.Drawing.Point(272, 233)
        Me.lblDecimalLocator.Name = "lblDecimalLocator"
        Me.lblDecimalLocator.Size = New System.Drawing.Size(93, 16)
        Me.lblDecimalLocator.SkipBackColorOverride = False
        Me.lblDecimalLocator.SkipFontOverride = False
        Me.lblDecimalLocator.SkipForeColorOverride = False
        Me.lblDecimalLocator.TabIndex = 295
        Me.lblDecimalLocator.Text = "* Decimal Locator"
        '
        'lblContractMonth
        '
        Me.lblContractMonth.AutoSize = True
        Me.lblContractMonth.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractMonth.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractMonth.Location = New System.Drawing.Point(16, 186)
        Me.lblContractMonth.Name = "lblContractMonth"
        Me.lblContractMonth.Size = New System.Drawing.Size(89, 16)
        Me.lblContractMonth.SkipBackColorOverride = False
        Me.lblContractMonth.SkipFontOverride = False
        Me.lblContractMonth.SkipForeColorOverride = False
        Me.lblContractMonth.TabIndex = 294
        Me.lblContractMonth.Text = "* Contract Month"
        '
        'lblFarMonthSeriesId
        '
        Me.lblFarMonthSeriesId.AutoSize = True
        Me.lblFarMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblFarMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFarMonthSeriesId.Location = New System.Drawing.Point(272, 211)
        Me.lblFarMonthSeriesId.Name = "lblFarMonthSeriesId"
        Me.lblFarMonthSeriesId.Size = New System.Drawing.Size(108, 16)
        Me.lblFarMonthSeriesId.SkipBackColorOverride = False
        Me.lblFarMonthSeriesId.SkipFontOverride = False
        Me.lblFarMonthSeriesId.SkipForeColorOverride = False
        Me.lblFarMonthSeriesId.TabIndex = 293
        Me.lblFarMonthSeriesId.Text = "* Far Month SeriesId"
        '
        'lblNearMonthSeriesId
        '
        Me.lblNearMonthSeriesId.AutoSize = True
        Me.lblNearMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblNearMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNearMonthSeriesId.Location = New System.Drawing.Point(272, 58)
        Me.lblNearMonthSeriesId.Name = "lblNearMonthSeriesId"
        Me.lblNearMonthSeriesId.Size = New System.Drawing.Size(115, 16)
        Me.lblNearMonthSeriesId.SkipBackColorOverride = False
        Me.lblNearMonthSeriesId.SkipFontOverride = False
        Me.lblNearMonthSeriesId.SkipForeColorOverride = False
        Me.lblNearMonthSeriesId.TabIndex = 292
        Me.lblNearMonthSeriesId.Text = "* Near Month SeriesId"
        '
        'lblCallPut
        '
        Me.lblCallPut.AutoSize = True
        Me.lblCallPut.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallPut.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallPut.Location = New System.Drawing.Point(280, 34)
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
        Me.lblCeilingDepth.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblCeilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCeilingDepth.Location = New System.Drawing.Point(272, 10)
        Me.lblCeilingDepth.Name = "lblCeilingDepth"
        Me.lblCeilingDepth.Size = New System.Drawing.Size(80, 16)
        Me.lblCeilingDepth.SkipBackColorOverride = False
        Me.lblCeilingDepth.SkipFontOverride = False
        Me.lblCeilingDepth.SkipForeColorOverride = False
        Me.lblCeilingDepth.TabIndex = 290
        Me.lblCeilingDepth.Text = "* Ceiling Depth"
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(272, 144)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(57, 16)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 289
        Me.lblMultiplier.Text = "* Multiplier"
        '
        'lblSeriesName
        '
        Me.lblSeriesName.AutoSize = True
        Me.lblSeriesName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesName.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesName.Location = New System.Drawing.Point(272, 122)
        Me.lblSeriesName.Name = "lblSeriesName"
        Me.lblSeriesName.Size = New System.Drawing.Size(77, 16)
        Me.lblSeriesName.SkipBackColorOverride = False
        Me.lblSeriesName.SkipFontOverride = False
        Me.lblSeriesName.SkipForeColorOverride = False
        Me.lblSeriesName.TabIndex = 288
        Me.lblSeriesName.Text = "* Series Name"
        '
        'lblSeriesType
        '
        Me.lblSeriesType.AutoSize = True
        Me.lblSeriesType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesType.Location = New System.Drawing.Point(280, 101)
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
        Me.lblScriptId.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScriptId.Location = New System.Drawing.Point(272, 80)
        Me.lblScriptId.Name = "lblScriptId"
        Me.lblScriptId.Size = New System.Drawing.Size(53, 16)
        Me.lblScriptId.SkipBackColorOverride = False
        Me.lblScriptId.SkipFontOverride = False
        Me.lblScriptId.SkipForeColorOverride = False
        Me.lblScriptId.TabIndex = 286
        Me.lblScriptId.Text = "* Script Id"
        '
        'lblAssetType
        '
        Me.lblAssetType.AutoSize = True
        Me.lblAssetType.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetType.Location = New System.Drawing.Point(16, 297)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(65, 16)
        Me.lblAssetType.SkipBackColorOverride = False
        Me.lblAssetType.SkipFontOverride = False
        Me.lblAssetType.SkipForeColorOverride = False
        Me.lblAssetType.TabIndex = 285
        Me.lblAssetType.Text = "* AssetType"
        '
        'lblAssetId
        '
        Me.lblAssetId.AutoSize = True
        Me.lblAssetId.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetId.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetId.Location = New System.Drawing.Point(24, 275)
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
        Me.lblProductCode.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductCode.Location = New System.Drawing.Point(16, 253)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(81, 16)
        Me.lblProductCode.SkipBackColorOverride = False
        Me.lblProductCode.SkipFontOverride = False
        Me.lblProductCode.SkipForeColorOverride = False
        Me.lblProductCode.TabIndex = 283
        Me.lblProductCode.Text = "* Product Code"
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductType.Location = New System.Drawing.Point(16, 230)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(79, 16)
        Me.lblProductType.SkipBackColorOverride = False
        Me.lblProductType.SkipFontOverride = False
        Me.lblProductType.SkipForeColorOverride = False
        Me.lblProductType.TabIndex = 282
        Me.lblProductType.Text = "* Product Type"
        '
        'txtNMPQFactor
        '
        Me.txtNMPQFactor.BackColor = System.Drawing.Color.White
        Me.txtNMPQFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMPQFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMPQFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMPQFactor.Location = New System.Drawing.Point(400, 280)
        Me.txtNMPQFactor.Name = "txtNMPQFactor"
        Me.txtNMPQFactor.Size = New System.Drawing.Size(125, 20)
        Me.txtNMPQFactor.TabIndex = 281
        Me.txtNMPQFactor.Text = ""
        '
        'txtNMSettlementType
        '
        Me.txtNMSettlementType.BackColor = System.Drawing.Color.White
        Me.txtNMSettlementType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMSettlementType.Location = New System.Drawing.Point(400, 256)
        Me.txtNMSettlementType.Name = "txtNMSettlementType"
        Me.txtNMSettlementType.Size = New System.Drawing.Size(125, 20)
        Me.txtNMSettlementType.TabIndex = 280
        Me.txtNMSettlementType.Text = ""
        '
        'txtNMDecimalLocator
        '
        Me.txtNMDecimalLocator.BackColor = System.Drawing.Color.White
        Me.txtNMDecimalLocator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMDecimalLocator.Location = New System.Drawing.Point(400, 233)
        Me.txtNMDecimalLocator.Name = "txtNMDecimalLocator"
        Me.txtNMDecimalLocator.Size = New System.Drawing.Size(125, 20)
        Me.txtNMDecimalLocator.TabIndex = 279
        Me.txtNMDecimalLocator.Text = ""
        '
        'txtNMContractMonth
        '
        Me.txtNMContractMonth.BackColor = System.Drawing.Color.White
        Me.txtNMContractMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMContractMonth.Location = New System.Drawing.Point(128, 186)
        Me.txtNMContractMonth.Name = "txtNMContractMonth"
        Me.txtNMContractMonth.Size = New System.Drawing.Size(125, 20)
        Me.txtNMContractMonth.TabIndex = 278
        Me.txtNMContractMonth.Text = ""
        '
        'txtNMFarMonthSeriesId
        '
        Me.txtNMFarMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtNMFarMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMFarMonthSeriesId.Location = New System.Drawing.Point(400, 211)
        Me.txtNMFarMonthSeriesId.Name = "txtNMFarMonthSeriesId"
        Me.txtNMFarMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtNMFarMonthSeriesId.TabIndex = 277
        Me.txtNMFarMonthSeriesId.Text = ""
        '
        'txtNMNearMonthSeriesId
        '
        Me.txtNMNearMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtNMNearMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMNearMonthSeriesId.Location = New System.Drawing.Point(400, 58)
        Me.txtNMNearMonthSeriesId.Name = "txtNMNearMonthSeriesId"
        Me.txtNMNearMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtNMNearMonthSeriesId.TabIndex = 276
        Me.txtNMNearMonthSeriesId.Text = ""
        '
        'txtNMCallPut
        '
        Me.txtNMCallPut.BackColor = System.Drawing.Color.White
        Me.txtNMCallPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMCallPut.Location = New System.Drawing.Point(400, 34)
        Me.txtNMCallPut.Name = "txtNMCallPut"
        Me.txtNMCallPut.Size = New System.Drawing.Size(125, 20)
        Me.txtNMCallPut.TabIndex = 275
        Me.txtNMCallPut.Text = ""
        '
        'txtNMCeilingDepth
        '
        Me.txtNMCeilingDepth.BackColor = System.Drawing.Color.White
        Me.txtNMCeilingDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMCeilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMCeilingDepth.Location = New System.Drawing.Point(400, 10)
        Me.txtNMCeilingDepth.Name = "txtNMCeilingDepth"
        Me.txtNMCeilingDepth.Size = New System.Drawing.Size(125, 20)
        Me.txtNMCeilingDepth.TabIndex = 274
        Me.txtNMCeilingDepth.Text = ""
        '
        'txtNMMultiplier
        '
        Me.txtNMMultiplier.BackColor = System.Drawing.Color.White
        Me.txtNMMultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMMultiplier.Location = New System.Drawing.Point(400, 144)
        Me.txtNMMultiplier.Name = "txtNMMultiplier"
        Me.txtNMMultiplier.Size = New System.Drawing.Size(125, 20)
        Me.txtNMMultiplier.TabIndex = 273
        Me.txtNMMultiplier.Text = ""
        '
        'txtNMSeriesName
        '
        Me.txtNMSeriesName.BackColor = System.Drawing.Color.White
        Me.txtNMSeriesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMSeriesName.Location = New System.Drawing.Point(400, 122)
        Me.txtNMSeriesName.Name = "txtNMSeriesName"
        Me.txtNMSeriesName.Size = New System.Drawing.Size(125, 20)
        Me.txtNMSeriesName.TabIndex = 272
        Me.txtNMSeriesName.Text = ""
        '
        'txtNMSeriesType
        '
        Me.txtNMSeriesType.BackColor = System.Drawing.Color.White
        Me.txtNMSeriesType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMSeriesType.Location = New System.Drawing.Point(400, 101)
        Me.txtNMSeriesType.Name = "txtNMSeriesType"
        Me.txtNMSeriesType.Size = New System.Drawing.Size(125, 20)
        Me.txtNMSeriesType.TabIndex = 271
        Me.txtNMSeriesType.Text = ""
        '
        'txtNMScriptId
        '
        Me.txtNMScriptId.BackColor = System.Drawing.Color.White
        Me.txtNMScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMScriptId.Location = New System.Drawing.Point(400, 80)
        Me.txtNMScriptId.Name = "txtNMScriptId"
        Me.txtNMScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtNMScriptId.TabIndex = 270
        Me.txtNMScriptId.Text = ""
        '
        'txtNMAssetType
        '
        Me.txtNMAssetType.BackColor = System.Drawing.Color.White
        Me.txtNMAssetType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMAssetType.Location = New System.Drawing.Point(128, 297)
        Me.txtNMAssetType.Name = "txtNMAssetType"
        Me.txtNMAssetType.Size = New System.Drawing.Size(125, 20)
        Me.txtNMAssetType.TabIndex = 269
        Me.txtNMAssetType.Text = ""
        '
        'txtNMAssetId
        '
        Me.txtNMAssetId.BackColor = System.Drawing.Color.White
        Me.txtNMAssetId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMAssetId.Location = New System.Drawing.Point(128, 275)
        Me.txtNMAssetId.Name = "txtNMAssetId"
        Me.txtNMAssetId.Size = New System.Drawing.Size(125, 20)
        Me.txtNMAssetId.TabIndex = 268
        Me.txtNMAssetId.Text = ""
        '
        'txtNMProductCode
        '
        Me.txtNMProductCode.BackColor = System.Drawing.Color.White
        Me.txtNMProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMProductCode.Location = New System.Drawing.Point(128, 253)
        Me.txtNMProductCode.Name = "txtNMProductCode"
        Me.txtNMProductCode.Size = New System.Drawing.Size(125, 20)
        Me.txtNMProductCode.TabIndex = 267
        Me.txtNMProductCode.Text = ""
        '
        'txtNMProductType
        '
        Me.txtNMProductType.BackColor = System.Drawing.Color.White
        Me.txtNMProductType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMProductType.Location = New System.Drawing.Point(128, 230)
        Me.txtNMProductType.Name = "txtNMProductType"
        Me.txtNMProductType.Size = New System.Drawing.Size(125, 20)
        Me.txtNMProductType.TabIndex = 266
        Me.txtNMProductType.Text = ""
        '
        'txtNMProductId
        '
        Me.txtNMProductId.BackColor = System.Drawing.Color.White
        Me.txtNMProductId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMProductId.Location = New System.Drawing.Point(128, 208)
        Me.txtNMProductId.Name = "txtNMProductId"
        Me.txtNMProductId.Size = New System.Drawing.Size(125, 20)
        Me.txtNMProductId.TabIndex = 265
        Me.txtNMProductId.Text = ""
        '
        'lblProductId
        '
        Me.lblProductId.AutoSize = True
        Me.lblProductId.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductId.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductId.Location = New System.Drawing.Point(16, 208)
        Me.lblProductId.Name = "lblProductId"
        Me.lblProductId.Size = New System.Drawing.Size(63, 16)
        Me.lblProductId.SkipBackColorOverride = False
        Me.lblProductId.SkipFontOverride = False
        Me.lblProductId.SkipForeColorOverride = False
        Me.lblProductId.TabIndex = 264
        Me.lblProductId.Text = "* Product Id"
        '
        'txtNMExpiryDate
        '
        Me.txtNMExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNMExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMExpiryDate.Location = New System.Drawing.Point(128, 97)
        Me.txtNMExpiryDate.Name = "txtNMExpiryDate"
        Me.txtNMExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNMExpiryDate.TabIndex = 263
        Me.txtNMExpiryDate.Text = ""
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(24, 328)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'txtNMID
        '
        Me.txtNMID.BackColor = System.Drawing.Color.White
        Me.txtNMID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMID.Location = New System.Drawing.Point(112, 423)
        Me.txtNMID.Name = "txtNMID"
        Me.txtNMID.Size = New System.Drawing.Size(56, 20)
        Me.txtNMID.TabIndex = 190
        Me.txtNMID.Text = ""
        Me.txtNMID.Visible = False
        '
        'txtNMLogTime
        '
        Me.txtNMLogTime.BackColor = System.Drawing.Color.White
        Me.txtNMLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMLogTime.Location = New System.Drawing.Point(112, 446)
        Me.txtNMLogTime.Name = "txtNMLogTime"
        Me.txtNMLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNMLogTime.TabIndex = 192
        Me.txtNMLogTime.Text = ""
        Me.txtNMLogTime.Visible = False
        '
        'txtNMToken
        '
        Me.txtNMToken.BackColor = System.Drawing.Color.White
        Me.txtNMToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMToken.Location = New System.Drawing.Point(128, 8)
        Me.txtNMToken.Name = "txtNMToken"
        Me.txtNMToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNMToken.TabIndex = 193
        Me.txtNMToken.Text = ""
        '
        'txtNMInstrumentType
        '
        Me.txtNMInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtNMInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMInstrumentType.Location = New System.Drawing.Point(128, 30)
        Me.txtNMInstrumentType.Name = "txtNMInstrumentType"
        Me.txtNMInstrumentType.Size = New System.Drawing.Size(125, 20)
        Me.txtNMInstrumentType.TabIndex = 194
        Me.txtNMInstrumentType.Text = ""
        '
        'txtNMSeriesCode
        '
        Me.txtNMSeriesCode.BackColor = System.Drawing.Color.White
        Me.txtNMSeriesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMSeriesCode.Location = New System.Drawing.Point(128, 74)
        Me.txtNMSeriesCode.Name = "txtNMSeriesCode"
        Me.txtNMSeriesCode.Size = New System.Drawing.Size(125, 20)
        Me.txtNMSeriesCode.TabIndex = 196
        Me.txtNMSeriesCode.Text = ""
        '
        'txtNMStrikePrice
        '
        Me.txtNMStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtNMStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMStrikePrice.Location = New System.Drawing.Point(128, 119)
        Me.txtNMStrikePrice.Name = "txtNMStrikePrice"
        Me.txtNMStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNMStrikePrice.TabIndex = 197
        Me.txtNMStrikePrice.Text = ""
        '
        'txtNMOptionStyle
        '
        Me.txtNMOptionStyle.BackColor = System.Drawing.Color.White
        Me.txtNMOptionStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMOptionStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMOptionStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMOptionStyle.Location = New System.Drawing.Point(128, 141)
        Me.txtNMOptionStyle.Name = "txtNMOptionStyle"
        Me.txtNMOptionStyle.Size = New System.Drawing.Size(125, 20)
        Me.txtNMOptionStyle.TabIndex = 198
        Me.txtNMOptionStyle.Text = ""
        '
        'txtNMMarketLot
        '
        Me.txtNMMarketLot.BackColor = System.Drawing.Color.White
        Me.txtNMMarketLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMMarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMMarketLot.Location = New System.Drawing.Point(400, 167)
        Me.txtNMMarketLot.Name = "txtNMMarketLot"
        Me.txtNMMarketLot.Size = New System.Drawing.Size(125, 20)
        Me.txtNMMarketLot.TabIndex = 211
        Me.txtNMMarketLot.Text = ""
        '
        'txtNMTickSize
        '
        Me.txtNMTickSize.BackColor = System.Drawing.Color.White
        Me.txtNMTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMTickSize.Location = New System.Drawing.Point(400, 189)
        Me.txtNMTickSize.Name = "txtNMTickSize"
        Me.txtNMTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtNMTickSize.TabIndex = 212
        Me.txtNMTickSize.Text = ""
        '
        'txtNMAssetCode
        '
        Me.txtNMAssetCode.BackColor = System.Drawing.Color.White
        Me.txtNMAssetCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMAssetCode.Location = New System.Drawing.Point(128, 52)
        Me.txtNMAssetCode.Name = "txtNMAssetCode"
        Me.txtNMAssetCode.Size = New System.Drawing.Size(125, 20)
        Me.txtNMAssetCode.TabIndex = 219
        Me.txtNMAssetCode.Text = ""
        '
        'txtNMCreatedBy
        '
        Me.txtNMCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtNMCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMCreatedBy.Location = New System.Drawing.Point(40, 423)
        Me.txtNMCreatedBy.Name = "txtNMCreatedBy"
        Me.txtNMCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNMCreatedBy.TabIndex = 226
        Me.txtNMCreatedBy.Text = ""
        Me.txtNMCreatedBy.Visible = False
        '
        'txtNMCreatedAt
        '
        Me.txtNMCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtNMCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMCreatedAt.Location = New System.Drawing.Point(40, 446)
        Me.txtNMCreatedAt.Name = "txtNMCreatedAt"
        Me.txtNMCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtNMCreatedAt.TabIndex = 227
        Me.txtNMCreatedAt.Text = ""
        Me.txtNMCreatedAt.Visible = False
        '
        'txtNMLastUpdatedBy
        '
        Me.txtNMLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtNMLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMLastUpdatedBy.Location = New System.Drawing.Point(40, 468)
        Me.txtNMLastUpdatedBy.Name = "txtNMLastUpdatedBy"
        Me.txtNMLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNMLastUpdatedBy.TabIndex = 228
        Me.txtNMLastUpdatedBy.Text = ""
        Me.txtNMLastUpdatedBy.Visible = False
        '
        'txtNMLastUpdatedAt
        '
        Me.txtNMLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtNMLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMLastUpdatedAt.Location = New System.Drawing.Point(112, 468)
        Me.txtNMLastUpdatedAt.Name = "txtNMLastUpdatedAt"
        Me.txtNMLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtNMLastUpdatedAt.TabIndex = 229
        Me.txtNMLastUpdatedAt.Text = ""
        Me.txtNMLastUpdatedAt.Visible = False
        '
        'txtNMField1
        '
        Me.txtNMField1.BackColor = System.Drawing.Color.White
        Me.txtNMField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMField1.Location = New System.Drawing.Point(176, 401)
        Me.txtNMField1.Name = "txtNMField1"
        Me.txtNMField1.Size = New System.Drawing.Size(56, 20)
        Me.txtNMField1.TabIndex = 230
        Me.txtNMField1.Text = ""
        Me.txtNMField1.Visible = False
        '
        'txtNMField2
        '
        Me.txtNMField2.BackColor = System.Drawing.Color.White
        Me.txtNMField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMField2.Location = New System.Drawing.Point(176, 423)
        Me.txtNMField2.Name = "txtNMField2"
        Me.txtNMField2.Size = New System.Drawing.Size(56, 20)
        Me.txtNMField2.TabIndex = 231
        Me.txtNMField2.Text = ""
        Me.txtNMField2.Visible = False
        '
        'txtNMField3
        '
        Me.txtNMField3.BackColor = System.Drawing.Color.White
        Me.txtNMField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMField3.Location = New System.Drawing.Point(176, 446)
        Me.txtNMField3.Name = "txtNMField3"
        Me.txtNMField3.Size = New System.Drawing.Size(56, 20)
        Me.txtNMField3.TabIndex = 232
        Me.txtNMField3.Text = ""
        Me.txtNMField3.Visible = False
        '
        'txtNMField4
        '
        Me.txtNMField4.BackColor = System.Drawing.Color.White
        Me.txtNMField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMField4.Location = New System.Drawing.Point(176, 468)
        Me.txtNMField4.Name = "txtNMField4"
        Me.txtNMField4.Size = New System.Drawing.Size(56, 20)
        Me.txtNMField4.TabIndex = 233
        Me.txtNMField4.Text = ""
        Me.txtNMField4.Visible = False
        '
        'txtNMRowState
        '
        Me.txtNMRowState.BackColor = System.Drawing.Color.White
        Me.txtNMRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMRowState.Location = New System.Drawing.Point(40, 401)
        Me.txtNMRowState.Name = "txtNMRowState"
        Me.txtNMRowState.Size = New System.Drawing.Size(64, 20)
        Me.txtNMRowState.TabIndex = 234
        Me.txtNMRowState.Text = ""
        Me.txtNMRowState.Visible = False
        '
        'NMToken
        '
        Me.NMToken.AutoSize = True
        Me.NMToken.BackColor = System.Drawing.SystemColors.Control
        Me.NMToken.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.NMToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NMToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NMToken.Location = New System.Drawing.Point(16, 8)
        Me.NMToken.Name = "NMToken"
        Me.NMToken.Size = New System.Drawing.Size(43, 16)
        Me.NMToken.SkipBackColorOverride = False
        Me.NMToken.SkipFontOverride = False
        Me.NMToken.SkipForeColorOverride = False
        Me.NMToken.TabIndex = 145
        Me.NMToken.Text = "* Token"
        '
        'NMInstrumentName
        '
        Me.NMInstrumentName.AutoSize = True
        Me.NMInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.NMInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.NMInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NMInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NMInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.NMInstrumentName.Name = "NMInstrumentName"
        Me.NMInstrumentName.Size = New System.Drawing.Size(98, 16)
        Me.NMInstrumentName.SkipBackColorOverride = False
        Me.NMInstrumentName.SkipFontOverride = False
        Me.NMInstrumentName.SkipForeColorOverride = False
        Me.NMInstrumentName.TabIndex = 146
        Me.NMInstrumentName.Text = "* Instrument Name"
        '
        'NMSeries
        '
        Me.NMSeries.AutoSize = True
        Me.NMSeries.BackColor = System.Drawing.SystemColors.Control
        Me.NMSeries.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.NMSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NMSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NMSeries.Location = New System.Drawing.Point(16, 74)
        Me.NMSeries.Name = "NMSeries"
        Me.NMSeries.Size = New System.Drawing.Size(74, 16)
        Me.NMSeries.SkipBackColorOverride = False
        Me.NMSeries.SkipFontOverride = False
        Me.NMSeries.SkipForeColorOverride = False
        Me.NMSeries.TabIndex = 148
        Me.NMSeries.Text = "* Series Code"
        '
        'lblNMExpiryDate
        '
        Me.lblNMExpiryDate.AutoSize = True
        Me.lblNMExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMExpiryDate.Location = New System.Drawing.Point(16, 97)
        Me.lblNMExpiryDate.Name = "lblNMExpiryDate"
        Me.lblNMExpiryDate.Size = New System.Drawing.Size(70, 16)
        Me.lblNMExpiryDate.SkipBackColorOverride = False
        Me.lblNMExpiryDate.SkipFontOverride = False
        Me.lblNMExpiryDate.SkipForeColorOverride = False
        Me.lblNMExpiryDate.TabIndex = 149
        Me.lblNMExpiryDate.Text = "* Expiry Date"
        '
        'lblNMStrikePrice
        '
        Me.lblNMStrikePrice.AutoSize = True
        Me.lblNMStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMStrikePrice.Location = New System.Drawing.Point(16, 119)
        Me.lblNMStrikePrice.Name = "lblNMStrikePrice"
        Me.lblNMStrikePrice.Size = New System.Drawing.Size(69, 16)
        Me.lblNMStrikePrice.SkipBackColorOverride = False
        Me.lblNMStrikePrice.SkipFontOverride = False
        Me.lblNMStrikePrice.SkipForeColorOverride = False
        Me.lblNMStrikePrice.TabIndex = 150
        Me.lblNMStrikePrice.Text = "* Strike Price"
        '
        'lblNMOptionType
        '
        Me.lblNMOptionType.AutoSize = True
        Me.lblNMOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMOptionType.Location = New System.Drawing.Point(16, 141)
        Me.lblNMOptionType.Name = "lblNMOptionType"
        Me.lblNMOptionType.Size = New System.Drawing.Size(72, 16)
        Me.lblNMOptionType.SkipBackColorOverride = False
        Me.lblNMOptionType.SkipFontOverride = False
        Me.lblNMOptionType.SkipForeColorOverride = False
        Me.lblNMOptionType.TabIndex = 151
        Me.lblNMOptionType.Text = "  Option Type"
        '
        'lblNMMarketLot
        '
        Me.lblNMMarketLot.AutoSize = True
        Me.lblNMMarketLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMMarketLot.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMMarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMMarketLot.Location = New System.Drawing.Point(272, 167)
        Me.lblNMMarketLot.Name = "lblNMMarketLot"
        Me.lblNMMarketLot.Size = New System.Drawing.Size(110, 16)
        Me.lblNMMarketLot.SkipBackColorOverride = False
        Me.lblNMMarketLot.SkipFontOverride = False
        Me.lblNMMarketLot.SkipForeColorOverride = False
        Me.lblNMMarketLot.TabIndex = 166
        Me.lblNMMarketLot.Text = "* Market Lot Quantity"
        '
        'lblNMTickSize
        '
        Me.lblNMTickSize.AutoSize = True
        Me.lblNMTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMTickSize.Location = New System.Drawing.Point(272, 189)
        Me.lblNMTickSize.Name = "lblNMTickSize"
        Me.lblNMTickSize.Size = New System.Drawing.Size(58, 16)
        Me.lblNMTickSize.SkipBackColorOverride = False
        Me.lblNMTickSize.SkipFontOverride = False
        Me.lblNMTickSize.SkipForeColorOverride = False
        Me.lblNMTickSize.TabIndex = 167
        Me.lblNMTickSize.Text = "* Tick Size"
        '
        'lblNMExerciseStartDate
        '
        Me.lblNMExerciseStartDate.AutoSize = True
        Me.lblNMExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMExerciseStartDate.Location = New System.Drawing.Point(16, 163)
        Me.lblNMExerciseStartDate.Name = "lblNMExerciseStartDate"
        Me.lblNMExerciseStartDate.Size = New System.Drawing.Size(106, 16)
        Me.lblNMExerciseStartDate.SkipBackColorOverride = False
        Me.lblNMExerciseStartDate.SkipFontOverride = False
        Me.lblNMExerciseStartDate.SkipForeColorOverride = False
        Me.lblNMExerciseStartDate.TabIndex = 181
        Me.lblNMExerciseStartDate.Text = "* Exercise StartDate"
        '
        'lblNMAssetCode
        '
        Me.lblNMAssetCode.AutoSize = True
        Me.lblNMAssetCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblNMAssetCode.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblNMAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNMAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMAssetCode.Location = New System.Drawing.Point(16, 52)
        Me.lblNMAssetCode.Name = "lblNMAssetCode"
        Me.lblNMAssetCode.Size = New System.Drawing.Size(69, 16)
        Me.lblNMAssetCode.SkipBackColorOverride = False
        Me.lblNMAssetCode.SkipFontOverride = False
        Me.lblNMAssetCode.SkipForeColorOverride = False
        Me.lblNMAssetCode.TabIndex = 185
        Me.lblNMAssetCode.Text = "  Asset Code"
        '
        'txtNMStartDate
        '
        Me.txtNMStartDate.BackColor = System.Drawing.Color.White
        Me.txtNMStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNMStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNMStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNMStartDate.Location = New System.Drawing.Point(128, 163)
        Me.txtNMStartDate.Name = "txtNMStartDate"
        Me.txtNMStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNMStartDate.TabIndex = 261
        Me.txtNMStartDate.Text = ""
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
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 591)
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
        Me.lstContract.Size = New System.Drawing.Size(245, 392)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 392)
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
        Me.pnlFind.Location = New System.Drawing.Point(0, 399)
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
        Me.txtOptionType.Location = New System.Drawing.Point(66, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        Me.txtOptionType.Text = ""
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Standard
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
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Standard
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
        Me.ctlExpiryDate.Location = New System.Drawing.Point(66, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(51, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(142, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Standard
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
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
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
        Me.txtSymbol.Location = New System.Drawing.Point(66, 6)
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
        Me.txtInstrumentName.Location = New System.Drawing.Point(66, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        Me.txtInstrumentName.Text = ""
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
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
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 19)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(610, 551)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractNMCE
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(855, 591)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "NMCE Contract"
        Me.Name = "frmContractNMCE"
        Me.Text = "NMCE Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabContract.ResumeLayout(False)
        Me.tapNMCEContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
