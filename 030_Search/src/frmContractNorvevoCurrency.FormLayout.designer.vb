Partial Public Class frmContractNorvevoCurrency
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapNORVEVOContract = New GUI.cmpTabPage(Me.components)
        Me.txtNCCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCNoDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCNoDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCRecordDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCReAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCExpulsionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.chkNCCEligibilityAuctionMarket = New GUI.cmpCheckbox(Me.components)
        Me.chkNCCEligibilitySpotMarket = New GUI.cmpCheckbox(Me.components)
        Me.chkNCCEligibilityOddLot = New GUI.cmpCheckbox(Me.components)
        Me.chkNCCEligibilityNormalMarket = New GUI.cmpCheckbox(Me.components)
        Me.txtNCCID = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTimestamp1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCCContractToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCCInstrument = New GUI.cmpTextbox(Me.components)
        Me.txtNCCSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNCCSeries = New GUI.cmpTextbox(Me.components)
        Me.txtNCCStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCCOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCALevel = New GUI.cmpTextbox(Me.components)
        Me.txtNCCPermittedToTrade = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNCCWarningQty = New GUI.cmpTextbox(Me.components)
        Me.txtNCCVolFreezeQty = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreditRating = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTradingStatusNormalMarket = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTradingStatusOddLot = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTradingStatusSpotMarket = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTradingStatusAuvtionMarket = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIssueRate = New GUI.cmpTextbox(Me.components)
        Me.txtNORVEVOCorporatePurposeIntrestDividend = New GUI.cmpTextbox(Me.components)
        Me.txtNCCBoardLotQty = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtNCCName = New GUI.cmpTextbox(Me.components)
        Me.txtNCCOptRangeLowPrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCCOptRangeHighPrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCCEligibilityNormalMarket = New GUI.cmpTextbox(Me.components)
        Me.txtNCCOldToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCCAssetInstrument = New GUI.cmpTextbox(Me.components)
        Me.txtNCCUnderlyingAssetSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNCCAssetToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIntrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCCExtrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCCPurpose = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLocalUpdateTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCCSCID = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCCFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.NCCToken = New GUI.cmpLabel(Me.components)
        Me.NCCInstrumentName = New GUI.cmpLabel(Me.components)
        Me.NCCSymbol = New GUI.cmpLabel(Me.components)
        Me.NCCSeries = New GUI.cmpLabel(Me.components)
        Me.NCCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.NCCStrikePrice = New GUI.cmpLabel(Me.components)
        Me.NCCOptionType = New GUI.cmpLabel(Me.components)
        Me.NCCCALevel = New GUI.cmpLabel(Me.components)
        Me.NCCPermittedToTrade = New GUI.cmpLabel(Me.components)
        Me.NCCIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.NCCWarningPercent = New GUI.cmpLabel(Me.components)
        Me.NCCFreezePercent = New GUI.cmpLabel(Me.components)
        Me.NCCCreditRating = New GUI.cmpLabel(Me.components)
        Me.NCCNormalStatus = New GUI.cmpLabel(Me.components)
        Me.NCCOddlotStatus = New GUI.cmpLabel(Me.components)
        Me.NCCSpotStatus = New GUI.cmpLabel(Me.components)
        Me.NCCAuctionStatus = New GUI.cmpLabel(Me.components)
        Me.NCCIssueRate = New GUI.cmpLabel(Me.components)
        Me.NCCIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.NORVEVOInterestPayment = New GUI.cmpLabel(Me.components)
        Me.NCCIssueMaturityDate = New GUI.cmpLabel(Me.components)
        Me.NCCBoardLotQuantity = New GUI.cmpLabel(Me.components)
        Me.NCCTickSize = New GUI.cmpLabel(Me.components)
        Me.NCCName = New GUI.cmpLabel(Me.components)
        Me.NCCAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCCExpulsionDate = New GUI.cmpLabel(Me.components)
        Me.NCCReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCCRecordDate = New GUI.cmpLabel(Me.components)
        Me.NCCLowPriceRange = New GUI.cmpLabel(Me.components)
        Me.NCCHighPriceRange = New GUI.cmpLabel(Me.components)
        Me.NCCNoDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.NCCNoDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.NCCEligibilityIndicator = New GUI.cmpLabel(Me.components)
        Me.NCCBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.NCCBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.NCCExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.NCCExerciseEndDate = New GUI.cmpLabel(Me.components)
        Me.NCCOldToken = New GUI.cmpLabel(Me.components)
        Me.NCCAssetInstrument = New GUI.cmpLabel(Me.components)
        Me.NCCAssetName = New GUI.cmpLabel(Me.components)
        Me.NCCAssetToken = New GUI.cmpLabel(Me.components)
        Me.NCCIntrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCCExtrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCCPurpose = New GUI.cmpLabel(Me.components)
        Me.txtNCCBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCExerciseStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCExerciseEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCContractMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.TextBox2 = New GUI.cmpTextbox(Me.components)
        Me.TextBox3 = New GUI.cmpTextbox(Me.components)
        Me.TextBox4 = New GUI.cmpTextbox(Me.components)
        Me.TextBox5 = New GUI.cmpTextbox(Me.components)
        Me.TextBox6 = New GUI.cmpTextbox(Me.components)
        Me.TextBox7 = New GUI.cmpTextbox(Me.components)
        Me.TextBox8 = New GUI.cmpTextbox(Me.components)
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
        Me.tapNORVEVOContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(245, 577)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(627, 22)
        '
        'tabContract
        '
        Me.tabContract.Controls.Add(Me.tapNORVEVOContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(627, 558)
        Me.tabContract.TabIndex = 6
        '
        'tapNORVEVOContract
        '
        Me.tapNORVEVOContract.AutoScroll = True
        Me.tapNORVEVOContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNORVEVOContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCExpiryDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCIssueStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCBookClosureStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCNoDeliveryEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCNoDeliveryStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCRecordDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCReAdmissionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCExpulsionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCAdmissionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.lblMandatory)
        Me.tapNORVEVOContract.Controls.Add(Me.chkNCCEligibilityAuctionMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.chkNCCEligibilitySpotMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.chkNCCEligibilityOddLot)
        Me.tapNORVEVOContract.Controls.Add(Me.chkNCCEligibilityNormalMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCID)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTimestamp1)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCLogTime)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCContractToken)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCInstrument)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCSymbol)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCSeries)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCStrikePrice)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCOptionType)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCCALevel)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCPermittedToTrade)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCIssuedCapital)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCWarningQty)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCVolFreezeQty)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCCreditRating)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTradingStatusNormalMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTradingStatusOddLot)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTradingStatusSpotMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTradingStatusAuvtionMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCIssueRate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNORVEVOCorporatePurposeIntrestDividend)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCBoardLotQty)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCTickSize)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCName)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCOptRangeLowPrice)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCOptRangeHighPrice)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCEligibilityNormalMarket)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCOldToken)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCAssetInstrument)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCUnderlyingAssetSymbol)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCAssetToken)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCIntrinsicValue)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCExtrinsicValue)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCPurpose)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCLocalUpdateTime)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCSCID)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCCreatedBy)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCCreatedAt)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCLastUpdatedBy)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCLastUpdatedAt)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCFIELD1)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCFIELD2)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCFIELD3)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCFIELD4)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCROWSTATE)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCToken)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCInstrumentName)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCSymbol)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCSeries)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCExpiryDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCStrikePrice)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCOptionType)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCCALevel)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCPermittedToTrade)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCIssuedCapital)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCWarningPercent)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCFreezePercent)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCCreditRating)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCNormalStatus)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCOddlotStatus)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCSpotStatus)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCAuctionStatus)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCIssueRate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCIssueStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NORVEVOInterestPayment)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCIssueMaturityDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCBoardLotQuantity)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCTickSize)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCName)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCAdmissionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCExpulsionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCReAdmissionDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCRecordDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCLowPriceRange)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCHighPriceRange)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCNoDeliveryStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCNoDeliveryEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCEligibilityIndicator)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCBookClosureStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCBookClosureEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCExerciseStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCExerciseEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCOldToken)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCAssetInstrument)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCAssetName)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCAssetToken)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCIntrinsicValue)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCExtrinsicValue)
        Me.tapNORVEVOContract.Controls.Add(Me.NCCPurpose)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCBookClosureEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCExerciseStartDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCExerciseEndDate)
        Me.tapNORVEVOContract.Controls.Add(Me.txtNCCContractMaturityDate)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox2)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox3)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox4)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox5)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox6)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox7)
        Me.tapNORVEVOContract.Controls.Add(Me.TextBox8)
        Me.tapNORVEVOContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNORVEVOContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNORVEVOContract.Location = New System.Drawing.Point(4, 25)
        Me.tapNORVEVOContract.MyText = "NORVEVO Currency Contract "
        Me.tapNORVEVOContract.Name = "tapNORVEVOContract"
        Me.tapNORVEVOContract.ShowCloseButton = False
        Me.tapNORVEVOContract.Size = New System.Drawing.Size(619, 529)
        Me.tapNORVEVOContract.TabIndex = 0
        Me.tapNORVEVOContract.Text = "NORVEVO Currency Contract "
        '
        'txtNCCExpiryDate
        '
        Me.txtNCCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNCCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExpiryDate.Location = New System.Drawing.Point(128, 104)
        Me.txtNCCExpiryDate.Name = "txtNCCExpiryDate"
        Me.txtNCCExpiryDate.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCExpiryDate.TabIndex = 263
        Me.txtNCCExpiryDate.Text = ""
        '
        'txtNCCIssueStartDate
        '
        Me.txtNCCIssueStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCCIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssueStartDate.Location = New System.Drawing.Point(408, 32)
        Me.txtNCCIssueStartDate.Name = "txtNCCIssueStartDate"
        Me.txtNCCIssueStartDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCIssueStartDate.TabIndex = 262
        Me.txtNCCIssueStartDate.Text = ""
        '
        'txtNCCBookClosureStartDate
        '
        Me.txtNCCBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCCBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCBookClosureStartDate.Location = New System.Drawing.Point(408, 80)
        Me.txtNCCBookClosureStartDate.Name = "txtNCCBookClosureStartDate"
        Me.txtNCCBookClosureStartDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCBookClosureStartDate.TabIndex = 261
        Me.txtNCCBookClosureStartDate.Text = ""
        '
        'txtNCCNoDeliveryEndDate
        '
        Me.txtNCCNoDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCCNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCNoDeliveryEndDate.Location = New System.Drawing.Point(408, 272)
        Me.txtNCCNoDeliveryEndDate.Name = "txtNCCNoDeliveryEndDate"
        Me.txtNCCNoDeliveryEndDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCNoDeliveryEndDate.TabIndex = 260
        Me.txtNCCNoDeliveryEndDate.Text = ""
        '
        'txtNCCNoDeliveryStartDate
        '
        Me.txtNCCNoDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCCNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCNoDeliveryStartDate.Location = New System.Drawing.Point(408, 248)
        Me.txtNCCNoDeliveryStartDate.Name = "txtNCCNoDeliveryStartDate"
        Me.txtNCCNoDeliveryStartDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCNoDeliveryStartDate.TabIndex = 259
        Me.txtNCCNoDeliveryStartDate.Text = ""
        '
        'txtNCCRecordDate
        '
        Me.txtNCCRecordDate.BackColor = System.Drawing.Color.White
        Me.txtNCCRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCRecordDate.Location = New System.Drawing.Point(408, 128)
        Me.txtNCCRecordDate.Name = "txtNCCRecordDate"
        Me.txtNCCRecordDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCRecordDate.TabIndex = 258
        Me.txtNCCRecordDate.Text = ""
        '
        'txtNCCReAdmissionDate
        '
        Me.txtNCCReAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNCCReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCReAdmissionDate.Location = New System.Drawing.Point(408, 152)
        Me.txtNCCReAdmissionDate.Name = "txtNCCReAdmissionDate"
        Me.txtNCCReAdmissionDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCReAdmissionDate.TabIndex = 257
        Me.txtNCCReAdmissionDate.Text = ""
        '
        'txtNCCExpulsionDate
        '
        Me.txtNCCExpulsionDate.BackColor = System.Drawing.Color.White
        Me.txtNCCExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExpulsionDate.Location = New System.Drawing.Point(408, 176)
        Me.txtNCCExpulsionDate.Name = "txtNCCExpulsionDate"
        Me.txtNCCExpulsionDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCExpulsionDate.TabIndex = 256
        Me.txtNCCExpulsionDate.Text = ""
        '
        'txtNCCAdmissionDate
        '
        Me.txtNCCAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNCCAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCAdmissionDate.Location = New System.Drawing.Point(408, 344)
        Me.txtNCCAdmissionDate.Name = "txtNCCAdmissionDate"
        Me.txtNCCAdmissionDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCAdmissionDate.TabIndex = 255
        Me.txtNCCAdmissionDate.Text = ""
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 544)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'chkNCCEligibilityAuctionMarket
        '
        Me.chkNCCEligibilityAuctionMarket.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCCEligibilityAuctionMarket.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCCEligibilityAuctionMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCCEligibilityAuctionMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCCEligibilityAuctionMarket.Location = New System.Drawing.Point(16, 392)
        Me.chkNCCEligibilityAuctionMarket.Name = "chkNCCEligibilityAuctionMarket"
        Me.chkNCCEligibilityAuctionMarket.Size = New System.Drawing.Size(128, 16)
        Me.chkNCCEligibilityAuctionMarket.SkipBackColorOverride = False
        Me.chkNCCEligibilityAuctionMarket.SkipFontOverride = False
        Me.chkNCCEligibilityAuctionMarket.SkipForeColorOverride = False
        Me.chkNCCEligibilityAuctionMarket.TabIndex = 252
        Me.chkNCCEligibilityAuctionMarket.Text = "* Auction Eligibility"
        '
        'chkNCCEligibilitySpotMarket
        '
        Me.chkNCCEligibilitySpotMarket.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCCEligibilitySpotMarket.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCCEligibilitySpotMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCCEligibilitySpotMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCCEligibilitySpotMarket.Location = New System.Drawing.Point(16, 344)
        Me.chkNCCEligibilitySpotMarket.Name = "chkNCCEligibilitySpotMarket"
        Me.chkNCCEligibilitySpotMarket.Size = New System.Drawing.Size(128, 16)
        Me.chkNCCEligibilitySpotMarket.SkipBackColorOverride = False
        Me.chkNCCEligibilitySpotMarket.SkipFontOverride = False
        Me.chkNCCEligibilitySpotMarket.SkipForeColorOverride = False
        Me.chkNCCEligibilitySpotMarket.TabIndex = 251
        Me.chkNCCEligibilitySpotMarket.Text = "* Spot Eligibility"
        '
        'chkNCCEligibilityOddLot
        '
        Me.chkNCCEligibilityOddLot.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCCEligibilityOddLot.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCCEligibilityOddLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCCEligibilityOddLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCCEligibilityOddLot.Location = New System.Drawing.Point(16, 296)
        Me.chkNCCEligibilityOddLot.Name = "chkNCCEligibilityOddLot"
        Me.chkNCCEligibilityOddLot.Size = New System.Drawing.Size(128, 16)
        Me.chkNCCEligibilityOddLot.SkipBackColorOverride = False
        Me.chkNCCEligibilityOddLot.SkipFontOverride = False
        Me.chkNCCEligibilityOddLot.SkipForeColorOverride = False
        Me.chkNCCEligibilityOddLot.TabIndex = 250
        Me.chkNCCEligibilityOddLot.Text = "* Odd Lot Eligibility"
        '
        'chkNCCEligibilityNormalMarket
        '
        Me.chkNCCEligibilityNormalMarket.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCCEligibilityNormalMarket.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCCEligibilityNormalMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCCEligibilityNormalMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCCEligibilityNormalMarket.Location = New System.Drawing.Point(16, 248)
        Me.chkNCCEligibilityNormalMarket.Name = "chkNCCEligibilityNormalMarket"
        Me.chkNCCEligibilityNormalMarket.Size = New System.Drawing.Size(128, 16)
        Me.chkNCCEligibilityNormalMarket.SkipBackColorOverride = False
        Me.chkNCCEligibilityNormalMarket.SkipFontOverride = False
        Me.chkNCCEligibilityNormalMarket.SkipForeColorOverride = False
        Me.chkNCCEligibilityNormalMarket.TabIndex = 249
        Me.chkNCCEligibilityNormalMarket.Text = "* Normal Eligibility"
        '
        'txtNCCID
        '
        Me.txtNCCID.BackColor = System.Drawing.Color.White
        Me.txtNCCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCID.Location = New System.Drawing.Point(80, 680)
        Me.txtNCCID.Name = "txtNCCID"
        Me.txtNCCID.Size = New System.Drawing.Size(56, 20)
        Me.txtNCCID.TabIndex = 190
        Me.txtNCCID.Text = ""
        Me.txtNCCID.Visible = False
        '
        'txtNCCTimestamp1
        '
        Me.txtNCCTimestamp1.BackColor = System.Drawing.Color.White
        Me.txtNCCTimestamp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTimestamp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTimestamp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTimestamp1.Location = New System.Drawing.Point(80, 576)
        Me.txtNCCTimestamp1.Name = "txtNCCTimestamp1"
        Me.txtNCCTimestamp1.Size = New System.Drawing.Size(56, 20)
        Me.txtNCCTimestamp1.TabIndex = 191
        Me.txtNCCTimestamp1.Text = ""
        Me.txtNCCTimestamp1.Visible = False
        '
        'txtNCCLogTime
        '
        Me.txtNCCLogTime.BackColor = System.Drawing.Color.White
        Me.txtNCCLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLogTime.Location = New System.Drawing.Point(80, 704)
        Me.txtNCCLogTime.Name = "txtNCCLogTime"
        Me.txtNCCLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCCLogTime.TabIndex = 192
        Me.txtNCCLogTime.Text = ""
        Me.txtNCCLogTime.Visible = False
        '
        'txtNCCContractToken
        '
        Me.txtNCCContractToken.BackColor = System.Drawing.Color.White
        Me.txtNCCContractToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCContractToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCContractToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCContractToken.Location = New System.Drawing.Point(128, 8)
        Me.txtNCCContractToken.Name = "txtNCCContractToken"
        Me.txtNCCContractToken.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCContractToken.TabIndex = 193
        Me.txtNCCContractToken.Text = ""
        '
        'txtNCCInstrument
        '
        Me.txtNCCInstrument.BackColor = System.Drawing.Color.White
        Me.txtNCCInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCInstrument.Location = New System.Drawing.Point(128, 32)
        Me.txtNCCInstrument.Name = "txtNCCInstrument"
        Me.txtNCCInstrument.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCInstrument.TabIndex = 194
        Me.txtNCCInstrument.Text = ""
        '
        'txtNCCSymbol
        '
        Me.txtNCCSymbol.BackColor = System.Drawing.Color.White
        Me.txtNCCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCSymbol.Location = New System.Drawing.Point(128, 56)
        Me.txtNCCSymbol.Name = "txtNCCSymbol"
        Me.txtNCCSymbol.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCSymbol.TabIndex = 195
        Me.txtNCCSymbol.Text = ""
        '
        'txtNCCSeries
        '
        Me.txtNCCSeries.BackColor = System.Drawing.Color.White
        Me.txtNCCSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCSeries.Location = New System.Drawing.Point(128, 80)
        Me.txtNCCSeries.Name = "txtNCCSeries"
        Me.txtNCCSeries.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCSeries.TabIndex = 196
        Me.txtNCCSeries.Text = ""
        '
        'txtNCCStrikePrice
        '
        Me.txtNCCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtNCCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCStrikePrice.Location = New System.Drawing.Point(128, 128)
        Me.txtNCCStrikePrice.Name = "txtNCCStrikePrice"
        Me.txtNCCStrikePrice.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCStrikePrice.TabIndex = 197
        Me.txtNCCStrikePrice.Text = ""
        '
        'txtNCCOptionType
        '
        Me.txtNCCOptionType.BackColor = System.Drawing.Color.White
        Me.txtNCCOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCOptionType.Location = New System.Drawing.Point(128, 152)
        Me.txtNCCOptionType.Name = "txtNCCOptionType"
        Me.txtNCCOptionType.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCOptionType.TabIndex = 198
        Me.txtNCCOptionType.Text = ""
        '
        'txtNCCCALevel
        '
        Me.txtNCCCALevel.BackColor = System.Drawing.Color.White
        Me.txtNCCCALevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCALevel.Location = New System.Drawing.Point(128, 176)
        Me.txtNCCCALevel.Name = "txtNCCCALevel"
        Me.txtNCCCALevel.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCCALevel.TabIndex = 199
        Me.txtNCCCALevel.Text = ""
        '
        'txtNCCPermittedToTrade
        '
        Me.txtNCCPermittedToTrade.BackColor = System.Drawing.Color.White
        Me.txtNCCPermittedToTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCPermittedToTrade.Location = New System.Drawing.Point(488, 680)
        Me.txtNCCPermittedToTrade.Name = "txtNCCPermittedToTrade"
        Me.txtNCCPermittedToTrade.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCPermittedToTrade.TabIndex = 200
        Me.txtNCCPermittedToTrade.Text = ""
        Me.txtNCCPermittedToTrade.Visible = False
        '
        'txtNCCIssuedCapital
        '
        Me.txtNCCIssuedCapital.BackColor = System.Drawing.Color.White
        Me.txtNCCIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssuedCapital.Location = New System.Drawing.Point(128, 200)
        Me.txtNCCIssuedCapital.Name = "txtNCCIssuedCapital"
        Me.txtNCCIssuedCapital.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCIssuedCapital.TabIndex = 201
        Me.txtNCCIssuedCapital.Text = ""
        '
        'txtNCCWarningQty
        '
        Me.txtNCCWarningQty.BackColor = System.Drawing.Color.White
        Me.txtNCCWarningQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCWarningQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCWarningQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCWarningQty.Location = New System.Drawing.Point(408, 489)
        Me.txtNCCWarningQty.Name = "txtNCCWarningQty"
        Me.txtNCCWarningQty.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCWarningQty.TabIndex = 202
        Me.txtNCCWarningQty.Text = ""
        '
        'txtNCCVolFreezeQty
        '
        Me.txtNCCVolFreezeQty.BackColor = System.Drawing.Color.White
        Me.txtNCCVolFreezeQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCVolFreezeQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCVolFreezeQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCVolFreezeQty.Location = New System.Drawing.Point(408, 513)
        Me.txtNCCVolFreezeQty.Name = "txtNCCVolFreezeQty"
        Me.txtNCCVolFreezeQty.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCVolFreezeQty.TabIndex = 203
        Me.txtNCCVolFreezeQty.Text = ""
        '
        'txtNCCCreditRating
        '
        Me.txtNCCCreditRating.BackColor = System.Drawing.Color.White
        Me.txtNCCCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreditRating.Location = New System.Drawing.Point(128, 224)
        Me.txtNCCCreditRating.Name = "txtNCCCreditRating"
        Me.txtNCCCreditRating.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCCreditRating.TabIndex = 204
        Me.txtNCCCreditRating.Text = ""
        '
        'txtNCCTradingStatusNormalMarket
        '
        Me.txtNCCTradingStatusNormalMarket.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingStatusNormalMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingStatusNormalMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTradingStatusNormalMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingStatusNormalMarket.Location = New System.Drawing.Point(128, 272)
        Me.txtNCCTradingStatusNormalMarket.Name = "txtNCCTradingStatusNormalMarket"
        Me.txtNCCTradingStatusNormalMarket.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCTradingStatusNormalMarket.TabIndex = 205
        Me.txtNCCTradingStatusNormalMarket.Text = ""
        '
        'txtNCCTradingStatusOddLot
        '
        Me.txtNCCTradingStatusOddLot.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingStatusOddLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingStatusOddLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTradingStatusOddLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingStatusOddLot.Location = New System.Drawing.Point(128, 320)
        Me.txtNCCTradingStatusOddLot.Name = "txtNCCTradingStatusOddLot"
        Me.txtNCCTradingStatusOddLot.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCTradingStatusOddLot.TabIndex = 206
        Me.txtNCCTradingStatusOddLot.Text = ""
        '
        'txtNCCTradingStatusSpotMarket
        '
        Me.txtNCCTradingStatusSpotMarket.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingStatusSpotMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingStatusSpotMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTradingStatusSpotMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingStatusSpotMarket.Location = New System.Drawing.Point(128, 368)
        Me.txtNCCTradingStatusSpotMarket.Name = "txtNCCTradingStatusSpotMarket"
        Me.txtNCCTradingStatusSpotMarket.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCTradingStatusSpotMarket.TabIndex = 207
        Me.txtNCCTradingStatusSpotMarket.Text = ""
        '
        'txtNCCTradingStatusAuvtionMarket
        '
        Me.txtNCCTradingStatusAuvtionMarket.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingStatusAuvtionMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingStatusAuvtionMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTradingStatusAuvtionMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingStatusAuvtionMarket.Location = New System.Drawing.Point(128, 416)
        Me.txtNCCTradingStatusAuvtionMarket.Name = "txtNCCTradingStatusAuvtionMarket"
        Me.txtNCCTradingStatusAuvtionMarket.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCTradingStatusAuvtionMarket.TabIndex = 208
        Me.txtNCCTradingStatusAuvtionMarket.Text = ""
        '
        'txtNCCIssueRate
        '
        Me.txtNCCIssueRate.BackColor = System.Drawing.Color.White
        Me.txtNCCIssueRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssueRate.Location = New System.Drawing.Point(408, 8)
        Me.txtNCCIssueRate.Name = "txtNCCIssueRate"
        Me.txtNCCIssueRate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCIssueRate.TabIndex = 209
        Me.txtNCCIssueRate.Text = ""
        '
        'txtNORVEVOCorporatePurposeIntrestDividend
        '
        Me.txtNORVEVOCorporatePurposeIntrestDividend.BackColor = System.Drawing.Color.White
        Me.txtNORVEVOCorporatePurposeIntrestDividend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNORVEVOCorporatePurposeIntrestDividend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNORVEVOCorporatePurposeIntrestDividend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNORVEVOCorporatePurposeIntrestDividend.Location = New System.Drawing.Point(408, 320)
        Me.txtNORVEVOCorporatePurposeIntrestDividend.Name = "txtNORVEVOCorporatePurposeIntrestDividend"
        Me.txtNORVEVOCorporatePurposeIntrestDividend.Size = New System.Drawing.Size(152, 20)
        Me.txtNORVEVOCorporatePurposeIntrestDividend.TabIndex = 210
        Me.txtNORVEVOCorporatePurposeIntrestDividend.Text = ""
        '
        'txtNCCBoardLotQty
        '
        Me.txtNCCBoardLotQty.BackColor = System.Drawing.Color.White
        Me.txtNCCBoardLotQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCBoardLotQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCBoardLotQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCBoardLotQty.Location = New System.Drawing.Point(128, 440)
        Me.txtNCCBoardLotQty.Name = "txtNCCBoardLotQty"
        Me.txtNCCBoardLotQty.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCBoardLotQty.TabIndex = 211
        Me.txtNCCBoardLotQty.Text = ""
        '
        'txtNCCTickSize
        '
        Me.txtNCCTickSize.BackColor = System.Drawing.Color.White
        Me.txtNCCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTickSize.Location = New System.Drawing.Point(128, 464)
        Me.txtNCCTickSize.Name = "txtNCCTickSize"
        Me.txtNCCTickSize.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCTickSize.TabIndex = 212
        Me.txtNCCTickSize.Text = ""
        '
        'txtNCCName
        '
        Me.txtNCCName.BackColor = System.Drawing.Color.White
        Me.txtNCCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCName.Location = New System.Drawing.Point(128, 488)
        Me.txtNCCName.Name = "txtNCCName"
        Me.txtNCCName.Size = New System.Drawing.Size(144, 20)
        Me.txtNCCName.TabIndex = 213
        Me.txtNCCName.Text = ""
        '
        'txtNCCOptRangeLowPrice
        '
        Me.txtNCCOptRangeLowPrice.BackColor = System.Drawing.Color.White
        Me.txtNCCOptRangeLowPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCOptRangeLowPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCOptRangeLowPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCOptRangeLowPrice.Location = New System.Drawing.Point(408, 200)
        Me.txtNCCOptRangeLowPrice.Name = "txtNCCOptRangeLowPrice"
        Me.txtNCCOptRangeLowPrice.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCOptRangeLowPrice.TabIndex = 214
        Me.txtNCCOptRangeLowPrice.Text = ""
        '
        'txtNCCOptRangeHighPrice
        '
        Me.txtNCCOptRangeHighPrice.BackColor = System.Drawing.Color.White
        Me.txtNCCOptRangeHighPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCOptRangeHighPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCOptRangeHighPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCOptRangeHighPrice.Location = New System.Drawing.Point(408, 224)
        Me.txtNCCOptRangeHighPrice.Name = "txtNCCOptRangeHighPrice"
        Me.txtNCCOptRangeHighPrice.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCOptRangeHighPrice.TabIndex = 215
        Me.txtNCCOptRangeHighPrice.Text = ""
        '
        'txtNCCEligibilityNormalMarket
        '
        Me.txtNCCEligibilityNormalMarket.BackColor = System.Drawing.Color.White
        Me.txtNCCEligibilityNormalMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCEligibilityNormalMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCEligibilityNormalMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCEligibilityNormalMarket.Location = New System.Drawing.Point(408, 296)
        Me.txtNCCEligibilityNormalMarket.Name = "txtNCCEligibilityNormalMarket"
        Me.txtNCCEligibilityNormalMarket.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCEligibilityNormalMarket.TabIndex = 216
        Me.txtNCCEligibilityNormalMarket.Text = ""
        '
        'txtNCCOldToken
        '
        Me.txtNCCOldToken.BackColor = System.Drawing.Color.White
        Me.txtNCCOldToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCOldToken.Location = New System.Drawing.Point(520, 616)
        Me.txtNCCOldToken.Name = "txtNCCOldToken"
        Me.txtNCCOldToken.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCOldToken.TabIndex = 217
        Me.txtNCCOldToken.Text = ""
        Me.txtNCCOldToken.Visible = False
        '
        'txtNCCAssetInstrument
        '
        Me.txtNCCAssetInstrument.BackColor = System.Drawing.Color.White
        Me.txtNCCAssetInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCAssetInstrument.Location = New System.Drawing.Point(408, 417)
        Me.txtNCCAssetInstrument.Name = "txtNCCAssetInstrument"
        Me.txtNCCAssetInstrument.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCAssetInstrument.TabIndex = 218
        Me.txtNCCAssetInstrument.Text = ""
        '
        'txtNCCUnderlyingAssetSymbol
        '
        Me.txtNCCUnderlyingAssetSymbol.BackColor = System.Drawing.Color.White
        Me.txtNCCUnderlyingAssetSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCUnderlyingAssetSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCUnderlyingAssetSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCUnderlyingAssetSymbol.Location = New System.Drawing.Point(408, 441)
        Me.txtNCCUnderlyingAssetSymbol.Name = "txtNCCUnderlyingAssetSymbol"
        Me.txtNCCUnderlyingAssetSymbol.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCUnderlyingAssetSymbol.TabIndex = 219
        Me.txtNCCUnderlyingAssetSymbol.Text = ""
        '
        'txtNCCAssetToken
        '
        Me.txtNCCAssetToken.BackColor = System.Drawing.Color.White
        Me.txtNCCAssetToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCAssetToken.Location = New System.Drawing.Point(408, 465)
        Me.txtNCCAssetToken.Name = "txtNCCAssetToken"
        Me.txtNCCAssetToken.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCAssetToken.TabIndex = 220
        Me.txtNCCAssetToken.Text = ""
        '
        'txtNCCIntrinsicValue
        '
        Me.txtNCCIntrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCCIntrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIntrinsicValue.Location = New System.Drawing.Point(280, 584)
        Me.txtNCCIntrinsicValue.Name = "txtNCCIntrinsicValue"
        Me.txtNCCIntrinsicValue.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCIntrinsicValue.TabIndex = 221
        Me.txtNCCIntrinsicValue.Text = ""
        Me.txtNCCIntrinsicValue.Visible = False
        '
        'txtNCCExtrinsicValue
        '
        Me.txtNCCExtrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCCExtrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExtrinsicValue.Location = New System.Drawing.Point(280, 608)
        Me.txtNCCExtrinsicValue.Name = "txtNCCExtrinsicValue"
        Me.txtNCCExtrinsicValue.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCExtrinsicValue.TabIndex = 222
        Me.txtNCCExtrinsicValue.Text = ""
        Me.txtNCCExtrinsicValue.Visible = False
        '
        'txtNCCPurpose
        '
        Me.txtNCCPurpose.BackColor = System.Drawing.Color.White
        Me.txtNCCPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCPurpose.Location = New System.Drawing.Point(280, 648)
        Me.txtNCCPurpose.Name = "txtNCCPurpose"
        Me.txtNCCPurpose.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCPurpose.TabIndex = 223
        Me.txtNCCPurpose.Text = ""
        Me.txtNCCPurpose.Visible = False
        '
        'txtNCCLocalUpdateTime
        '
        Me.txtNCCLocalUpdateTime.BackColor = System.Drawing.Color.White
        Me.txtNCCLocalUpdateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLocalUpdateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCLocalUpdateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLocalUpdateTime.Location = New System.Drawing.Point(80, 600)
        Me.txtNCCLocalUpdateTime.Name = "txtNCCLocalUpdateTime"
        Me.txtNCCLocalUpdateTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCCLocalUpdateTime.TabIndex = 224
        Me.txtNCCLocalUpdateTime.Text = ""
        Me.txtNCCLocalUpdateTime.Visible = False
        '
        'txtNCCSCID
        '
        Me.txtNCCSCID.BackColor = System.Drawing.Color.White
        Me.txtNCCSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCSCID.Location = New System.Drawing.Point(8, 576)
        Me.txtNCCSCID.Name = "txtNCCSCID"
        Me.txtNCCSCID.Size = New System.Drawing.Size(64, 20)
        Me.txtNCCSCID.TabIndex = 225
        Me.txtNCCSCID.Text = ""
        Me.txtNCCSCID.Visible = False
        '
        'txtNCCCreatedBy
        '
        Me.txtNCCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreatedBy.Location = New System.Drawing.Point(8, 680)
        Me.txtNCCCreatedBy.Name = "txtNCCCreatedBy"
        Me.txtNCCCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCCCreatedBy.TabIndex = 226
        Me.txtNCCCreatedBy.Text = ""
        Me.txtNCCCreatedBy.Visible = False
        '
        'txtNCCCreatedAt
        '
        Me.txtNCCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreatedAt.Location = New System.Drawing.Point(8, 704)
        Me.txtNCCCreatedAt.Name = "txtNCCCreatedAt"
        Me.txtNCCCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtNCCCreatedAt.TabIndex = 227
        Me.txtNCCCreatedAt.Text = ""
        Me.txtNCCCreatedAt.Visible = False
        '
        'txtNCCLastUpdatedBy
        '
        Me.txtNCCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLastUpdatedBy.Location = New System.Drawing.Point(8, 728)
        Me.txtNCCLastUpdatedBy.Name = "txtNCCLastUpdatedBy"
        Me.txtNCCLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCCLastUpdatedBy.TabIndex = 228
        Me.txtNCCLastUpdatedBy.Text = ""
        Me.txtNCCLastUpdatedBy.Visible = False
        '
        'txtNCCLastUpdatedAt
        '
        Me.txtNCCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLastUpdatedAt.Location = New System.Drawing.Point(80, 728)
        Me.txtNCCLastUpdatedAt.Name = "txtNCCLastUpdatedAt"
        Me.txtNCCLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtNCCLastUpdatedAt.TabIndex = 229
        Me.txtNCCLastUpdatedAt.Text = ""
        Me.txtNCCLastUpdatedAt.Visible = False
        '
        'txtNCCFIELD1
        '
        Me.txtNCCFIELD1.BackColor = System.Drawing.Color.White
        Me.txtNCCFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCFIELD1.Location = New System.Drawing.Point(448, 592)
        Me.txtNCCFIELD1.Name = "txtNCCFIELD1"
        Me.txtNCCFIELD1.Size = New System.Drawing.Size(48, 20)
        Me.txtNCCFIELD1.TabIndex = 230
        Me.txtNCCFIELD1.Text = ""
        Me.txtNCCFIELD1.Visible = False
        '
        'txtNCCFIELD2
        '
        Me.txtNCCFIELD2.BackColor = System.Drawing.Color.White
        Me.txtNCCFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCFIELD2.Location = New System.Drawing.Point(448, 616)
        Me.txtNCCFIELD2.Name = "txtNCCFIELD2"
        Me.txtNCCFIELD2.Size = New System.Drawing.Size(48, 20)
        Me.txtNCCFIELD2.TabIndex = 231
        Me.txtNCCFIELD2.Text = ""
        Me.txtNCCFIELD2.Visible = False
        '
        'txtNCCFIELD3
        '
        Me.txtNCCFIELD3.BackColor = System.Drawing.Color.White
        Me.txtNCCFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCFIELD3.Location = New System.Drawing.Point(448, 640)
        Me.txtNCCFIELD3.Name = "txtNCCFIELD3"
        Me.txtNCCFIELD3.Size = New System.Drawing.Size(48, 20)
        Me.txtNCCFIELD3.TabIndex = 232
        Me.txtNCCFIELD3.Text = ""
        Me.txtNCCFIELD3.Visible = False
        '
        'txtNCCFIELD4
        '
        Me.txtNCCFIELD4.BackColor = System.Drawing.Color.White
        Me.txtNCCFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCFIELD4.Location = New System.Drawing.Point(448, 664)
        Me.txtNCCFIELD4.Name = "txtNCCFIELD4"
        Me.txtNCCFIELD4.Size = New System.Drawing.Size(48, 20)
        Me.txtNCCFIELD4.TabIndex = 233
        Me.txtNCCFIELD4.Text = ""
        Me.txtNCCFIELD4.Visible = False
        '
        'txtNCCROWSTATE
        '
        Me.txtNCCROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtNCCROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCROWSTATE.Location = New System.Drawing.Point(8, 600)
        Me.txtNCCROWSTATE.Name = "txtNCCROWSTATE"
        Me.txtNCCROWSTATE.Size = New System.Drawing.Size(64, 20)
        Me.txtNCCROWSTATE.TabIndex = 234
        Me.txtNCCROWSTATE.Text = ""
        Me.txtNCCROWSTATE.Visible = False
        '
        'NCCToken
        '
        Me.NCCToken.AutoSize = True
        Me.NCCToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCToken.Location = New System.Drawing.Point(16, 8)
        Me.NCCToken.Name = "NCCToken"
        Me.NCCToken.Size = New System.Drawing.Size(43, 16)
        Me.NCCToken.SkipBackColorOverride = False
        Me.NCCToken.SkipFontOverride = False
        Me.NCCToken.SkipForeColorOverride = False
        Me.NCCToken.TabIndex = 145
        Me.NCCToken.Text = "* Token"
        '
        'NCCInstrumentName
        '
        Me.NCCInstrumentName.AutoSize = True
        Me.NCCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.NCCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCInstrumentName.Location = New System.Drawing.Point(16, 32)
        Me.NCCInstrumentName.Name = "NCCInstrumentName"
        Me.NCCInstrumentName.Size = New System.Drawing.Size(94, 16)
        Me.NCCInstrumentName.SkipBackColorOverride = False
        Me.NCCInstrumentName.SkipFontOverride = False
        Me.NCCInstrumentName.SkipForeColorOverride = False
        Me.NCCInstrumentName.TabIndex = 146
        Me.NCCInstrumentName.Text = "  InstrumentName"
        '
        'NCCSymbol
        '
        Me.NCCSymbol.AutoSize = True
        Me.NCCSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.NCCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCSymbol.Location = New System.Drawing.Point(16, 56)
        Me.NCCSymbol.Name = "NCCSymbol"
        Me.NCCSymbol.Size = New System.Drawing.Size(48, 16)
        Me.NCCSymbol.SkipBackColorOverride = False
        Me.NCCSymbol.SkipFontOverride = False
        Me.NCCSymbol.SkipForeColorOverride = False
        Me.NCCSymbol.TabIndex = 147
        Me.NCCSymbol.Text = "  Symbol"
        '
        'NCCSeries
        '
        Me.NCCSeries.AutoSize = True
        Me.NCCSeries.BackColor = System.Drawing.SystemColors.Control
        Me.NCCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCSeries.Location = New System.Drawing.Point(16, 80)
        Me.NCCSeries.Name = "NCCSeries"
        Me.NCCSeries.Size = New System.Drawing.Size(42, 16)
        Me.NCCSeries.SkipBackColorOverride = False
        Me.NCCSeries.SkipFontOverride = False
        Me.NCCSeries.SkipForeColorOverride = False
        Me.NCCSeries.TabIndex = 148
        Me.NCCSeries.Text = "  Series"
        '
        'NCCExpiryDate
        '
        Me.NCCExpiryDate.AutoSize = True
        Me.NCCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCExpiryDate.Location = New System.Drawing.Point(16, 104)
        Me.NCCExpiryDate.Name = "NCCExpiryDate"
        Me.NCCExpiryDate.Size = New System.Drawing.Size(67, 16)
        Me.NCCExpiryDate.SkipBackColorOverride = False
        Me.NCCExpiryDate.SkipFontOverride = False
        Me.NCCExpiryDate.SkipForeColorOverride = False
        Me.NCCExpiryDate.TabIndex = 149
        Me.NCCExpiryDate.Text = "* ExpiryDate"
        '
        'NCCStrikePrice
        '
        Me.NCCStrikePrice.AutoSize = True
        Me.NCCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.NCCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCStrikePrice.Location = New System.Drawing.Point(16, 128)
        Me.NCCStrikePrice.Name = "NCCStrikePrice"
        Me.NCCStrikePrice.Size = New System.Drawing.Size(66, 16)
        Me.NCCStrikePrice.SkipBackColorOverride = False
        Me.NCCStrikePrice.SkipFontOverride = False
        Me.NCCStrikePrice.SkipForeColorOverride = False
        Me.NCCStrikePrice.TabIndex = 150
        Me.NCCStrikePrice.Text = "* StrikePrice"
        '
        'NCCOptionType
        '
        Me.NCCOptionType.AutoSize = True
        Me.NCCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.NCCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCOptionType.Location = New System.Drawing.Point(16, 152)
        Me.NCCOptionType.Name = "NCCOptionType"
        Me.NCCOptionType.Size = New System.Drawing.Size(69, 16)
        Me.NCCOptionType.SkipBackColorOverride = False
        Me.NCCOptionType.SkipFontOverride = False
        Me.NCCOptionType.SkipForeColorOverride = False
        Me.NCCOptionType.TabIndex = 151
        Me.NCCOptionType.Text = "  OptionType"
        '
        'NCCCALevel
        '
        Me.NCCCALevel.AutoSize = True
        Me.NCCCALevel.BackColor = System.Drawing.SystemColors.Control
        Me.NCCCALevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCCALevel.Location = New System.Drawing.Point(16, 176)
        Me.NCCCALevel.Name = "NCCCALevel"
        Me.NCCCALevel.Size = New System.Drawing.Size(57, 16)
        Me.NCCCALevel.SkipBackColorOverride = False
        Me.NCCCALevel.SkipFontOverride = False
        Me.NCCCALevel.SkipForeColorOverride = False
        Me.NCCCALevel.TabIndex = 152
        Me.NCCCALevel.Text = "* CA Level"
        '
        'NCCPermittedToTrade
        '
        Me.NCCPermittedToTrade.AutoSize = True
        Me.NCCPermittedToTrade.BackColor = System.Drawing.SystemColors.Control
        Me.NCCPermittedToTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCPermittedToTrade.Location = New System.Drawing.Point(376, 680)
        Me.NCCPermittedToTrade.Name = "NCCPermittedToTrade"
        Me.NCCPermittedToTrade.Size = New System.Drawing.Size(103, 16)
        Me.NCCPermittedToTrade.SkipBackColorOverride = False
        Me.NCCPermittedToTrade.SkipFontOverride = False
        Me.NCCPermittedToTrade.SkipForeColorOverride = False
        Me.NCCPermittedToTrade.TabIndex = 153
        Me.NCCPermittedToTrade.Text = "* PermittedToTrade"
        Me.NCCPermittedToTrade.Visible = False
        '
        'NCCIssuedCapital
        '
        Me.NCCIssuedCapital.AutoSize = True
        Me.NCCIssuedCapital.BackColor = System.Drawing.SystemColors.Control
        Me.NCCIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCIssuedCapital.Location = New System.Drawing.Point(16, 200)
        Me.NCCIssuedCapital.Name = "NCCIssuedCapital"
        Me.NCCIssuedCapital.Size = New System.Drawing.Size(83, 16)
        Me.NCCIssuedCapital.SkipBackColorOverride = False
        Me.NCCIssuedCapital.SkipFontOverride = False
        Me.NCCIssuedCapital.SkipForeColorOverride = False
        Me.NCCIssuedCapital.TabIndex = 154
        Me.NCCIssuedCapital.Text = "* Issued Capital"
        '
        'NCCWarningPercent
        '
        Me.NCCWarningPercent.AutoSize = True
        Me.NCCWarningPercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCCWarningPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCWarningPercent.Location = New System.Drawing.Point(280, 489)
        Me.NCCWarningPercent.Name = "NCCWarningPercent"
        Me.NCCWarningPercent.Size = New System.Drawing.Size(99, 16)
        Me.NCCWarningPercent.SkipBackColorOverride = False
        Me.NCCWarningPercent.SkipFontOverride = False
        Me.NCCWarningPercent.SkipForeColorOverride = False
        Me.NCCWarningPercent.TabIndex = 155
        Me.NCCWarningPercent.Text = "* Warning Quantity"
        '
        'NCCFreezePercent
        '
        Me.NCCFreezePercent.AutoSize = True
        Me.NCCFreezePercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCCFreezePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCFreezePercent.Location = New System.Drawing.Point(280, 513)
        Me.NCCFreezePercent.Name = "NCCFreezePercent"
        Me.NCCFreezePercent.Size = New System.Drawing.Size(92, 16)
        Me.NCCFreezePercent.SkipBackColorOverride = False
        Me.NCCFreezePercent.SkipFontOverride = False
        Me.NCCFreezePercent.SkipForeColorOverride = False
        Me.NCCFreezePercent.TabIndex = 156
        Me.NCCFreezePercent.Text = "* Freeze Quantity"
        '
        'NCCCreditRating
        '
        Me.NCCCreditRating.AutoSize = True
        Me.NCCCreditRating.BackColor = System.Drawing.SystemColors.Control
        Me.NCCCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCCreditRating.Location = New System.Drawing.Point(16, 224)
        Me.NCCCreditRating.Name = "NCCCreditRating"
        Me.NCCCreditRating.Size = New System.Drawing.Size(78, 16)
        Me.NCCCreditRating.SkipBackColorOverride = False
        Me.NCCCreditRating.SkipFontOverride = False
        Me.NCCCreditRating.SkipForeColorOverride = False
        Me.NCCCreditRating.TabIndex = 157
        Me.NCCCreditRating.Text = "* Credit Rating"
        '
        'NCCNormalStatus
        '
        Me.NCCNormalStatus.AutoSize = True
        Me.NCCNormalStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCCNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCNormalStatus.Location = New System.Drawing.Point(16, 272)
        Me.NCCNormalStatus.Name = "NCCNormalStatus"
        Me.NCCNormalStatus.Size = New System.Drawing.Size(83, 16)
        Me.NCCNormalStatus.SkipBackColorOverride = False
        Me.NCCNormalStatus.SkipFontOverride = False
        Me.NCCNormalStatus.SkipForeColorOverride = False
        Me.NCCNormalStatus.TabIndex = 158
        Me.NCCNormalStatus.Text = "* Normal Status"
        '
        'NCCOddlotStatus
        '
        Me.NCCOddlotStatus.AutoSize = True
        Me.NCCOddlotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCCOddlotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCOddlotStatus.Location = New System.Drawing.Point(16, 320)
        Me.NCCOddlotStatus.Name = "NCCOddlotStatus"
        Me.NCCOddlotStatus.Size = New System.Drawing.Size(87, 16)
        Me.NCCOddlotStatus.SkipBackColorOverride = False
        Me.NCCOddlotStatus.SkipFontOverride = False
        Me.NCCOddlotStatus.SkipForeColorOverride = False
        Me.NCCOddlotStatus.TabIndex = 159
        Me.NCCOddlotStatus.Text = "* Odd Lot Status"
        '
        'NCCSpotStatus
        '
        Me.NCCSpotStatus.AutoSize = True
        Me.NCCSpotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCCSpotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCSpotStatus.Location = New System.Drawing.Point(16, 368)
        Me.NCCSpotStatus.Name = "NCCSpotStatus"
        Me.NCCSpotStatus.Size = New System.Drawing.Size(70, 16)
        Me.NCCSpotStatus.SkipBackColorOverride = False
        Me.NCCSpotStatus.SkipFontOverride = False
        Me.NCCSpotStatus.SkipForeColorOverride = False
        Me.NCCSpotStatus.TabIndex = 160
        Me.NCCSpotStatus.Text = "* Spot Status"
        '
        'NCCAuctionStatus
        '
        Me.NCCAuctionStatus.AutoSize = True
        Me.NCCAuctionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCCAuctionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCAuctionStatus.Location = New System.Drawing.Point(16, 416)
        Me.NCCAuctionStatus.Name = "NCCAuctionStatus"
        Me.NCCAuctionStatus.Size = New System.Drawing.Size(85, 16)
        Me.NCCAuctionStatus.SkipBackColorOverride = False
        Me.NCCAuctionStatus.SkipFontOverride = False
        Me.NCCAuctionStatus.SkipForeColorOverride = False
        Me.NCCAuctionStatus.TabIndex = 161
        Me.NCCAuctionStatus.Text = "* Auction Status"
        '
        'NCCIssueRate
        '
        Me.NCCIssueRate.AutoSize = True
        Me.NCCIssueRate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCIssueRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCIssueRate.Location = New System.Drawing.Point(280, 8)
        Me.NCCIssueRate.Name = "NCCIssueRate"
        Me.NCCIssueRate.Size = New System.Drawing.Size(66, 16)
        Me.NCCIssueRate.SkipBackColorOverride = False
        Me.NCCIssueRate.SkipFontOverride = False
        Me.NCCIssueRate.SkipForeColorOverride = False
        Me.NCCIssueRate.TabIndex = 162
        Me.NCCIssueRate.Text = "* Issue Rate"
        '
        'NCCIssueStartDate
        '
        Me.NCCIssueStartDate.AutoSize = True
        Me.NCCIssueStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCIssueStartDate.Location = New System.Drawing.Point(280, 32)
        Me.NCCIssueStartDate.Name = "NCCIssueStartDate"
        Me.NCCIssueStartDate.Size = New System.Drawing.Size(93, 16)
        Me.NCCIssueStartDate.SkipBackColorOverride = False
        Me.NCCIssueStartDate.SkipFontOverride = False
        Me.NCCIssueStartDate.SkipForeColorOverride = False
        Me.NCCIssueStartDate.TabIndex = 163
        Me.NCCIssueStartDate.Text = "* Issue Start Date"
        '
        'NORVEVOInterestPayment
        '
        Me.NORVEVOInterestPayment.AutoSize = True
        Me.NORVEVOInterestPayment.BackColor = System.Drawing.SystemColors.Control
        Me.NORVEVOInterestPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NORVEVOInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NORVEVOInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NORVEVOInterestPayment.Location = New System.Drawing.Point(280, 320)
        Me.NORVEVOInterestPayment.Name = "NORVEVOInterestPayment"
        Me.NORVEVOInterestPayment.Size = New System.Drawing.Size(97, 16)
        Me.NORVEVOInterestPayment.SkipBackColorOverride = False
        Me.NORVEVOInterestPayment.SkipFontOverride = False
        Me.NORVEVOInterestPayment.SkipForeColorOverride = False
        Me.NORVEVOInterestPayment.TabIndex = 164
        Me.NORVEVOInterestPayment.Text = "* Interest Payment"
        '
        'NCCIssueMaturityDate
        '
        Me.NCCIssueMaturityDate.AutoSize = True
        Me.NCCIssueMaturityDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCIssueMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCIssueMaturityDate.Location = New System.Drawing.Point(280, 56)
        Me.NCCIssueMaturityDate.Name = "NCCIssueMaturityDate"
        Me.NCCIssueMaturityDate.Size = New System.Drawing.Size(109, 16)
        Me.NCCIssueMaturityDate.SkipBackColorOverride = False
        Me.NCCIssueMaturityDate.SkipFontOverride = False
        Me.NCCIssueMaturityDate.SkipForeColorOverride = False
        Me.NCCIssueMaturityDate.TabIndex = 165
        Me.NCCIssueMaturityDate.Text = "* Issue Maturity Date"
        '
        'NCCBoardLotQuantity
        '
        Me.NCCBoardLotQuantity.AutoSize = True
        Me.NCCBoardLotQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.NCCBoardLotQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCBoardLotQuantity.Location = New System.Drawing.Point(16, 440)
        Me.NCCBoardLotQuantity.Name = "NCCBoardLotQuantity"
        Me.NCCBoardLotQuantity.Size = New System.Drawing.Size(106, 16)
        Me.NCCBoardLotQuantity.SkipBackColorOverride = False
        Me.NCCBoardLotQuantity.SkipFontOverride = False
        Me.NCCBoardLotQuantity.SkipForeColorOverride = False
        Me.NCCBoardLotQuantity.TabIndex = 166
        Me.NCCBoardLotQuantity.Text = "* Board Lot Quantity"
        '
        'NCCTickSize
        '
        Me.NCCTickSize.AutoSize = True
        Me.NCCTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.NCCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCTickSize.Location = New System.Drawing.Point(16, 464)
        Me.NCCTickSize.Name = "NCCTickSize"
        Me.NCCTickSize.Size = New System.Drawing.Size(58, 16)
        Me.NCCTickSize.SkipBackColorOverride = False
        Me.NCCTickSize.SkipFontOverride = False
        Me.NCCTickSize.SkipForeColorOverride = False
        Me.NCCTickSize.TabIndex = 167
        Me.NCCTickSize.Text = "* Tick Size"
        '
        'NCCName
        '
        Me.NCCName.AutoSize = True
        Me.NCCName.BackColor = System.Drawing.SystemColors.Control
        Me.NCCName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCName.Location = New System.Drawing.Point(16, 488)
        Me.NCCName.Name = "NCCName"
        Me.NCCName.Size = New System.Drawing.Size(40, 16)
        Me.NCCName.SkipBackColorOverride = False
        Me.NCCName.SkipFontOverride = False
        Me.NCCName.SkipForeColorOverride = False
        Me.NCCName.TabIndex = 168
        Me.NCCName.Text = "  Name"
        '
        'NCCAdmissionDate
        '
        Me.NCCAdmissionDate.AutoSize = True
        Me.NCCAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCAdmissionDate.Location = New System.Drawing.Point(280, 344)
        Me.NCCAdmissionDate.Name = "NCCAdmissionDate"
        Me.NCCAdmissionDate.Size = New System.Drawing.Size(91, 16)
        Me.NCCAdmissionDate.SkipBackColorOverride = False
        Me.NCCAdmissionDate.SkipFontOverride = False
        Me.NCCAdmissionDate.SkipForeColorOverride = False
        Me.NCCAdmissionDate.TabIndex = 169
        Me.NCCAdmissionDate.Text = "* Admission Date"
        '
        'NCCExpulsionDate
        '
        Me.NCCExpulsionDate.AutoSize = True
        Me.NCCExpulsionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCExpulsionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCExpulsionDate.Location = New System.Drawing.Point(280, 176)
        Me.NCCExpulsionDate.Name = "NCCExpulsionDate"
        Me.NCCExpulsionDate.Size = New System.Drawing.Size(88, 16)
        Me.NCCExpulsionDate.SkipBackColorOverride = False
        Me.NCCExpulsionDate.SkipFontOverride = False
        Me.NCCExpulsionDate.SkipForeColorOverride = False
        Me.NCCExpulsionDate.TabIndex = 170
        Me.NCCExpulsionDate.Text = "* Expulsion Date"
        '
        'NCCReAdmissionDate
        '
        Me.NCCReAdmissionDate.AutoSize = True
        Me.NCCReAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCReAdmissionDate.Location = New System.Drawing.Point(280, 152)
        Me.NCCReAdmissionDate.Name = "NCCReAdmissionDate"
        Me.NCCReAdmissionDate.Size = New System.Drawing.Size(105, 16)
        Me.NCCReAdmissionDate.SkipBackColorOverride = False
        Me.NCCReAdmissionDate.SkipFontOverride = False
        Me.NCCReAdmissionDate.SkipForeColorOverride = False
        Me.NCCReAdmissionDate.TabIndex = 171
        Me.NCCReAdmissionDate.Text = "* ReAdmission Date"
        '
        'NCCRecordDate
        '
        Me.NCCRecordDate.AutoSize = True
        Me.NCCRecordDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCRecordDate.Location = New System.Drawing.Point(280, 128)
        Me.NCCRecordDate.Name = "NCCRecordDate"
        Me.NCCRecordDate.Size = New System.Drawing.Size(75, 16)
        Me.NCCRecordDate.SkipBackColorOverride = False
        Me.NCCRecordDate.SkipFontOverride = False
        Me.NCCRecordDate.SkipForeColorOverride = False
        Me.NCCRecordDate.TabIndex = 172
        Me.NCCRecordDate.Text = "* Record Date"
        '
        'NCCLowPriceRange
        '
        Me.NCCLowPriceRange.AutoSize = True
        Me.NCCLowPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCCLowPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCLowPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCLowPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCLowPriceRange.Location = New System.Drawing.Point(280, 200)
        Me.NCCLowPriceRange.Name = "NCCLowPriceRange"
        Me.NCCLowPriceRange.Size = New System.Drawing.Size(98, 16)
        Me.NCCLowPriceRange.SkipBackColorOverride = False
        Me.NCCLowPriceRange.SkipFontOverride = False
        Me.NCCLowPriceRange.SkipForeColorOverride = False
        Me.NCCLowPriceRange.TabIndex = 173
        Me.NCCLowPriceRange.Text = "* Low Price Range"
        '
        'NCCHighPriceRange
        '
        Me.NCCHighPriceRange.AutoSize = True
        Me.NCCHighPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCCHighPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCHighPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCHighPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCHighPriceRange.Location = New System.Drawing.Point(280, 224)
        Me.NCCHighPriceRange.Name = "NCCHighPriceRange"
        Me.NCCHighPriceRange.SkipBackColorOverride = False
        Me.NCCHighPriceRange.SkipFontOverride = False
        Me.NCCHighPriceRange.SkipForeColorOverride = False
        Me.NCCHighPriceRange.TabIndex = 174
        Me.NCCHighPriceRange.Text = "* High Price Range"
        '
        'NCCNoDeliveryStartDate
        '
        Me.NCCNoDeliveryStartDate.AutoSize = True
        Me.NCCNoDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCNoDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCNoDeliveryStartDate.Location = New System.Drawing.Point(280, 248)
        Me.NCCNoDeliveryStartDate.Name = "NCCNoDeliveryStartDate"
        Me.NCCNoDeliveryStartDate.Size = New System.Drawing.Size(115, 16)
        Me.NCCNoDeliveryStartDate.SkipBackColorOverride = False
        Me.NCCNoDeliveryStartDate.SkipFontOverride = False
        Me.NCCNoDeliveryStartDate.SkipForeColorOverride = False
        Me.NCCNoDeliveryStartDate.TabIndex = 176
        Me.NCCNoDeliveryStartDate.Text = "* NoDeliveryStartDate"
        '
        'NCCNoDeliveryEndDate
        '
        Me.NCCNoDeliveryEndDate.AutoSize = True
        Me.NCCNoDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCNoDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCNoDeliveryEndDate.Location = New System.Drawing.Point(280, 272)
        Me.NCCNoDeliveryEndDate.Name = "NCCNoDeliveryEndDate"
        Me.NCCNoDeliveryEndDate.Size = New System.Drawing.Size(111, 16)
        Me.NCCNoDeliveryEndDate.SkipBackColorOverride = False
        Me.NCCNoDeliveryEndDate.SkipFontOverride = False
        Me.NCCNoDeliveryEndDate.SkipForeColorOverride = False
        Me.NCCNoDeliveryEndDate.TabIndex = 177
        Me.NCCNoDeliveryEndDate.Text = "* NoDeliveryEndDate"
        '
        'NCCEligibilityIndicator
        '
        Me.NCCEligibilityIndicator.AutoSize = True
        Me.NCCEligibilityIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.NCCEligibilityIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCEligibilityIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCEligibilityIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCEligibilityIndicator.Location = New System.Drawing.Point(280, 296)
        Me.NCCEligibilityIndicator.Name = "NCCEligibilityIndicator"
        Me.NCCEligibilityIndicator.Size = New System.Drawing.Size(103, 16)
        Me.NCCEligibilityIndicator.SkipBackColorOverride = False
        Me.NCCEligibilityIndicator.SkipFontOverride = False
        Me.NCCEligibilityIndicator.SkipForeColorOverride = False
        Me.NCCEligibilityIndicator.TabIndex = 178
        Me.NCCEligibilityIndicator.Text = "* Eligibility Indicator"
        '
        'NCCBookClosureStartDate
        '
        Me.NCCBookClosureStartDate.AutoSize = True
        Me.NCCBookClosureStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCBookClosureStartDate.Location = New System.Drawing.Point(280, 80)
        Me.NCCBookClosureStartDate.Name = "NCCBookClosureStartDate"
        Me.NCCBookClosureStartDate.Size = New System.Drawing.Size(124, 16)
        Me.NCCBookClosureStartDate.SkipBackColorOverride = False
        Me.NCCBookClosureStartDate.SkipFontOverride = False
        Me.NCCBookClosureStartDate.SkipForeColorOverride = False
        Me.NCCBookClosureStartDate.TabIndex = 179
        Me.NCCBookClosureStartDate.Text = "* BookClosureStartDate"
        '
        'NCCBookClosureEndDate
        '
        Me.NCCBookClosureEndDate.AutoSize = True
        Me.NCCBookClosureEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCBookClosureEndDate.Location = New System.Drawing.Point(280, 104)
        Me.NCCBookClosureEndDate.Name = "NCCBookClosureEndDate"
        Me.NCCBookClosureEndDate.Size = New System.Drawing.Size(121, 16)
        Me.NCCBookClosureEndDate.SkipBackColorOverride = False
        Me.NCCBookClosureEndDate.SkipFontOverride = False
        Me.NCCBookClosureEndDate.SkipForeColorOverride = False
        Me.NCCBookClosureEndDate.TabIndex = 180
        Me.NCCBookClosureEndDate.Text = "* BookClosureEndDate"
        '
        'NCCExerciseStartDate
        '
        Me.NCCExerciseStartDate.AutoSize = True
        Me.NCCExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCExerciseStartDate.Location = New System.Drawing.Point(280, 368)
        Me.NCCExerciseStartDate.Name = "NCCExerciseStartDate"
        Me.NCCExerciseStartDate.Size = New System.Drawing.Size(103, 16)
        Me.NCCExerciseStartDate.SkipBackColorOverride = False
        Me.NCCExerciseStartDate.SkipFontOverride = False
        Me.NCCExerciseStartDate.SkipForeColorOverride = False
        Me.NCCExerciseStartDate.TabIndex = 181
        Me.NCCExerciseStartDate.Text = "* ExerciseStartDate"
        '
        'NCCExerciseEndDate
        '
        Me.NCCExerciseEndDate.AutoSize = True
        Me.NCCExerciseEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCCExerciseEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCExerciseEndDate.Location = New System.Drawing.Point(280, 392)
        Me.NCCExerciseEndDate.Name = "NCCExerciseEndDate"
        Me.NCCExerciseEndDate.Size = New System.Drawing.Size(99, 16)
        Me.NCCExerciseEndDate.SkipBackColorOverride = False
        Me.NCCExerciseEndDate.SkipFontOverride = False
        Me.NCCExerciseEndDate.SkipForeColorOverride = False
        Me.NCCExerciseEndDate.TabIndex = 182
        Me.NCCExerciseEndDate.Text = "* ExerciseEndDate"
        '
        'NCCOldToken
        '
        Me.NCCOldToken.AutoSize = True
        Me.NCCOldToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCCOldToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCOldToken.Location = New System.Drawing.Point(392, 616)
        Me.NCCOldToken.Name = "NCCOldToken"
        Me.NCCOldToken.Size = New System.Drawing.Size(64, 16)
        Me.NCCOldToken.SkipBackColorOverride = False
        Me.NCCOldToken.SkipFontOverride = False
        Me.NCCOldToken.SkipForeColorOverride = False
        Me.NCCOldToken.TabIndex = 183
        Me.NCCOldToken.Text = "* Old Token"
        Me.NCCOldToken.Visible = False
        '
        'NCCAssetInstrument
        '
        Me.NCCAssetInstrument.AutoSize = True
        Me.NCCAssetInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.NCCAssetInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCAssetInstrument.Location = New System.Drawing.Point(280, 417)
        Me.NCCAssetInstrument.Name = "NCCAssetInstrument"
        Me.NCCAssetInstrument.Size = New System.Drawing.Size(92, 16)
        Me.NCCAssetInstrument.SkipBackColorOverride = False
        Me.NCCAssetInstrument.SkipFontOverride = False
        Me.NCCAssetInstrument.SkipForeColorOverride = False
        Me.NCCAssetInstrument.TabIndex = 184
        Me.NCCAssetInstrument.Text = "  AssetInstrument"
        '
        'NCCAssetName
        '
        Me.NCCAssetName.AutoSize = True
        Me.NCCAssetName.BackColor = System.Drawing.SystemColors.Control
        Me.NCCAssetName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCAssetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCAssetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCAssetName.Location = New System.Drawing.Point(280, 441)
        Me.NCCAssetName.Name = "NCCAssetName"
        Me.NCCAssetName.Size = New System.Drawing.Size(69, 16)
        Me.NCCAssetName.SkipBackColorOverride = False
        Me.NCCAssetName.SkipFontOverride = False
        Me.NCCAssetName.SkipForeColorOverride = False
        Me.NCCAssetName.TabIndex = 185
        Me.NCCAssetName.Text = "  AssetName"
        '
        'NCCAssetToken
        '
        Me.NCCAssetToken.AutoSize = True
        Me.NCCAssetToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCCAssetToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCAssetToken.Location = New System.Drawing.Point(280, 465)
        Me.NCCAssetToken.Name = "NCCAssetToken"
        Me.NCCAssetToken.Size = New System.Drawing.Size(74, 16)
        Me.NCCAssetToken.SkipBackColorOverride = False
        Me.NCCAssetToken.SkipFontOverride = False
        Me.NCCAssetToken.SkipForeColorOverride = False
        Me.NCCAssetToken.TabIndex = 186
        Me.NCCAssetToken.Text = "* Asset Token"
        '
        'NCCIntrinsicValue
        '
        Me.NCCIntrinsicValue.AutoSize = True
        Me.NCCIntrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCCIntrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCIntrinsicValue.Location = New System.Drawing.Point(152, 584)
        Me.NCCIntrinsicValue.Name = "NCCIntrinsicValue"
        Me.NCCIntrinsicValue.Size = New System.Drawing.Size(83, 16)
        Me.NCCIntrinsicValue.SkipBackColorOverride = False
        Me.NCCIntrinsicValue.SkipFontOverride = False
        Me.NCCIntrinsicValue.SkipForeColorOverride = False
        Me.NCCIntrinsicValue.TabIndex = 187
        Me.NCCIntrinsicValue.Text = "* Intrinsic Value"
        Me.NCCIntrinsicValue.Visible = False
        '
        'NCCExtrinsicValue
        '
        Me.NCCExtrinsicValue.AutoSize = True
        Me.NCCExtrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCCExtrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCExtrinsicValue.Location = New System.Drawing.Point(152, 608)
        Me.NCCExtrinsicValue.Name = "NCCExtrinsicValue"
        Me.NCCExtrinsicValue.Size = New System.Drawing.Size(87, 16)
        Me.NCCExtrinsicValue.SkipBackColorOverride = False
        Me.NCCExtrinsicValue.SkipFontOverride = False
        Me.NCCExtrinsicValue.SkipForeColorOverride = False
        Me.NCCExtrinsicValue.TabIndex = 188
        Me.NCCExtrinsicValue.Text = "* Extrinsic Value"
        Me.NCCExtrinsicValue.Visible = False
        '
        'NCCPurpose
        '
        Me.NCCPurpose.AutoSize = True
        Me.NCCPurpose.BackColor = System.Drawing.SystemColors.Control
        Me.NCCPurpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCCPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCCPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCCPurpose.Location = New System.Drawing.Point(152, 656)
        Me.NCCPurpose.Name = "NCCPurpose"
        Me.NCCPurpose.Size = New System.Drawing.Size(54, 16)
        Me.NCCPurpose.SkipBackColorOverride = False
        Me.NCCPurpose.SkipFontOverride = False
        Me.NCCPurpose.SkipForeColorOverride = False
        Me.NCCPurpose.TabIndex = 189
        Me.NCCPurpose.Text = "* Purpose"
        Me.NCCPurpose.Visible = False
        '
        'txtNCCBookClosureEndDate
        '
        Me.txtNCCBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCCBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCBookClosureEndDate.Location = New System.Drawing.Point(408, 104)
        Me.txtNCCBookClosureEndDate.Name = "txtNCCBookClosureEndDate"
        Me.txtNCCBookClosureEndDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCBookClosureEndDate.TabIndex = 261
        Me.txtNCCBookClosureEndDate.Text = ""
        '
        'txtNCCExerciseStartDate
        '
        Me.txtNCCExerciseStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCCExerciseStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExerciseStartDate.Location = New System.Drawing.Point(408, 368)
        Me.txtNCCExerciseStartDate.Name = "txtNCCExerciseStartDate"
        Me.txtNCCExerciseStartDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCExerciseStartDate.TabIndex = 261
        Me.txtNCCExerciseStartDate.Text = ""
        '
        'txtNCCExerciseEndDate
        '
        Me.txtNCCExerciseEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCCExerciseEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExerciseEndDate.Location = New System.Drawing.Point(408, 392)
        Me.txtNCCExerciseEndDate.Name = "txtNCCExerciseEndDate"
        Me.txtNCCExerciseEndDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCExerciseEndDate.TabIndex = 261
        Me.txtNCCExerciseEndDate.Text = ""
        '
        'txtNCCContractMaturityDate
        '
        Me.txtNCCContractMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNCCContractMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCContractMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCCContractMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCContractMaturityDate.Location = New System.Drawing.Point(408, 56)
        Me.txtNCCContractMaturityDate.Name = "txtNCCContractMaturityDate"
        Me.txtNCCContractMaturityDate.Size = New System.Drawing.Size(152, 20)
        Me.txtNCCContractMaturityDate.TabIndex = 262
        Me.txtNCCContractMaturityDate.Text = ""
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox2.Location = New System.Drawing.Point(152, 704)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(48, 20)
        Me.TextBox2.TabIndex = 226
        Me.TextBox2.Text = ""
        Me.TextBox2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox3.Location = New System.Drawing.Point(208, 728)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(48, 20)
        Me.TextBox3.TabIndex = 190
        Me.TextBox3.Text = ""
        Me.TextBox3.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox4.Location = New System.Drawing.Point(152, 728)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 20)
        Me.TextBox4.TabIndex = 227
        Me.TextBox4.Text = ""
        Me.TextBox4.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox5.Location = New System.Drawing.Point(152, 752)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 20)
        Me.TextBox5.TabIndex = 228
        Me.TextBox5.Text = ""
        Me.TextBox5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox6.Location = New System.Drawing.Point(208, 680)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(48, 20)
        Me.TextBox6.TabIndex = 191
        Me.TextBox6.Text = ""
        Me.TextBox6.Visible = False
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox7.Location = New System.Drawing.Point(208, 752)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(48, 20)
        Me.TextBox7.TabIndex = 192
        Me.TextBox7.Text = ""
        Me.TextBox7.Visible = False
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox8.Location = New System.Drawing.Point(152, 680)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 20)
        Me.TextBox8.TabIndex = 234
        Me.TextBox8.Text = ""
        Me.TextBox8.Visible = False
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 19)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 580)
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
        Me.lstContract.Size = New System.Drawing.Size(245, 377)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 377)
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
        Me.pnlFind.Location = New System.Drawing.Point(0, 387)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 193)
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
        Me.txtOptionType.Location = New System.Drawing.Point(81, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(88, 20)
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
        Me.ctlExpiryDate.Location = New System.Drawing.Point(79, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(88, 24)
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
        Me.lblExpiryDate.Location = New System.Drawing.Point(7, 60)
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
        Me.txtSymbol.Location = New System.Drawing.Point(80, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(88, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(80, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(88, 20)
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
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 19)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(627, 558)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractNorvevoCurrency
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 599)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(880, 608)
        Me.MyText = "NORVEVOCurrency Contract"
        Me.Name = "frmContractNorvevoCurrency"
        Me.Text = "NORVEVOCurrency Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabContract.ResumeLayout(False)
        Me.tapNORVEVOContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
