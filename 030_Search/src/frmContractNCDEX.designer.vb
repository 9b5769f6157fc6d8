Imports GUI
Partial Class frmContractNCDEX
    Inherits GUI.cmpForm

    Friend WithEvents txtNCDEXstyle As GUI.cmpTextbox
    Friend WithEvents txtNCDMFAON As GUI.cmpTextbox
    Friend WithEvents txtNCDRightBonus As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestDivident As GUI.cmpTextbox
    Friend WithEvents txtNCDEGMAGM As GUI.cmpTextbox
    Friend WithEvents txtNCDTickerSelection As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCDPriceUnit As GUI.cmpTextbox
    Friend WithEvents NCDPriceUnit As GUI.cmpLabel
    Friend WithEvents NCDQuantityUnit As GUI.cmpLabel
    Friend WithEvents txtNCDQuantityUnit As GUI.cmpTextbox
    Friend WithEvents txtNCDDeliveryUnit As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryUnit As GUI.cmpLabel
    Friend WithEvents txtNCDMarketName1 As GUI.cmpTextbox
    Friend WithEvents NCDMarketName1 As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryType As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryType As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents txtNCDAssetGradeSpec As GUI.cmpTextbox
    Friend WithEvents NCDAssetGradeSpec As GUI.cmpLabel
    Friend WithEvents NCDAssetLocation As GUI.cmpLabel
    Friend WithEvents NCDSalesTaxIncluded As GUI.cmpLabel
    Friend WithEvents txtNCDAssetLocation As GUI.cmpTextbox
    Friend WithEvents txtNCDSalesTaxIncluded As GUI.cmpTextbox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NCDExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.NCDBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.NCDBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.NCDOldToken = New GUI.cmpLabel(Me.components)
        Me.NCDEligibilityIndicator = New GUI.cmpLabel(Me.components)
        Me.NCDNoDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.NCDNoDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.NCDAssetInstrument = New GUI.cmpLabel(Me.components)
        Me.NCDAssetName = New GUI.cmpLabel(Me.components)
        Me.NCDAssetToken = New GUI.cmpLabel(Me.components)
        Me.NCDIntrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCDExtrinsicValue = New GUI.cmpLabel(Me.components)
        Me.NCDPurpose = New GUI.cmpLabel(Me.components)
        Me.txtNCDListingDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDExpulsionDate = New GUI.cmpTextbox(Me.components)
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.NCDHighPriceRange = New GUI.cmpLabel(Me.components)
        Me.txtNCDReAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.txtNCDRecordDate = New GUI.cmpTextbox(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.txtNCDNoDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.txtNCDNoDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.txtNCDBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDExerciseStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDExerciseEndDate = New GUI.cmpTextbox(Me.components)
        Me.NCDLowPriceRange = New GUI.cmpLabel(Me.components)
        Me.txtNCDIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDIssueMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCDExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.NCDRecordDate = New GUI.cmpLabel(Me.components)
        Me.NCDReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCDExpulsionDate = New GUI.cmpLabel(Me.components)
        Me.NCDListingDate = New GUI.cmpLabel(Me.components)
        Me.NCDName = New GUI.cmpLabel(Me.components)
        Me.tapNCDEXContract = New GUI.cmpTabPage(Me.components)
        Me.txtNCDMarginPercentage = New GUI.cmpTextbox(Me.components)
        Me.NCDMarginPercentage = New GUI.cmpLabel(Me.components)
        Me.NCDMinimumLotQty = New GUI.cmpLabel(Me.components)
        Me.NCDTickSize = New GUI.cmpLabel(Me.components)
        Me.NCDBoardLotQuantity = New GUI.cmpLabel(Me.components)
        Me.NCDIssueMaturityDate = New GUI.cmpLabel(Me.components)
        Me.NCDInterestPayment = New GUI.cmpLabel(Me.components)
        Me.NCDIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.NCDIssueRate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.NCDTickerSelection = New GUI.cmpLabel(Me.components)
        Me.NCDEGMAGM = New GUI.cmpLabel(Me.components)
        Me.NCDInterestDivident = New GUI.cmpLabel(Me.components)
        Me.NCDAuctionStatus = New GUI.cmpLabel(Me.components)
        Me.NCDSpotStatus = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.NCDOddlotStatus = New GUI.cmpLabel(Me.components)
        Me.NCDNormalStatus = New GUI.cmpLabel(Me.components)
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.NCDCreditRating = New GUI.cmpLabel(Me.components)
        Me.NCDFreezePercent = New GUI.cmpLabel(Me.components)
        Me.NCDWarningPercent = New GUI.cmpLabel(Me.components)
        Me.NCDRightBonus = New GUI.cmpLabel(Me.components)
        Me.NCDIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.NCDMFAON = New GUI.cmpLabel(Me.components)
        Me.NCDPermittedToTrade = New GUI.cmpLabel(Me.components)
        Me.NCDCALevel = New GUI.cmpLabel(Me.components)
        Me.NCDOptionType = New GUI.cmpLabel(Me.components)
        Me.NCDStrikePrice = New GUI.cmpLabel(Me.components)
        Me.NCDExpiryDate = New GUI.cmpLabel(Me.components)
        Me.NCDSeries = New GUI.cmpLabel(Me.components)
        Me.NCDSymbol = New GUI.cmpLabel(Me.components)
        Me.NCDInstrumentName = New GUI.cmpLabel(Me.components)
        Me.NCDToken = New GUI.cmpLabel(Me.components)
        Me.txtNCDROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.txtNCDFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.NCDBestPrice = New GUI.cmpLabel(Me.components)
        Me.NCDEXStyle = New GUI.cmpLabel(Me.components)
        Me.NCDCheckSum = New GUI.cmpLabel(Me.components)
        Me.chkExAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkExRejectionAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkIsCorporateAdjusted = New GUI.cmpCheckbox(Me.components)
        Me.chkP1Allowed = New GUI.cmpCheckbox(Me.components)
        Me.txtNCDMinimumLotQty = New GUI.cmpTextbox(Me.components)
        Me.txtNCDFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDBasePrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCDCheckSum = New GUI.cmpTextbox(Me.components)
        Me.txtNCDFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCDLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCDCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCDCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCDSCID = New GUI.cmpTextbox(Me.components)
        Me.CmpCheckbox1 = New GUI.cmpCheckbox(Me.components)
        Me.NCDExerciseEndDate = New GUI.cmpLabel(Me.components)
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.chkNCDAuctionEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCDSpotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCDOddlotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNCDNormalEligibility = New GUI.cmpCheckbox(Me.components)
        Me.txtNCDLocalUpdateTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCDID = New GUI.cmpTextbox(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.txtNCDTimestamp1 = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.txtNCDLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtNCDPurpose = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtNCDExtrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCDToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCDIntrinsicValue = New GUI.cmpTextbox(Me.components)
        Me.txtNCDAssetToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtNCDAssetName = New GUI.cmpTextbox(Me.components)
        Me.txtNCDInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtNCDAssetInstrument = New GUI.cmpTextbox(Me.components)
        Me.txtNCDSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNCDOldToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCDEligibilityIndicator = New GUI.cmpTextbox(Me.components)
        Me.txtNCDHighPriceRange = New GUI.cmpTextbox(Me.components)
        Me.TextBox8 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDLowPriceRange = New GUI.cmpTextbox(Me.components)
        Me.TextBox7 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDName = New GUI.cmpTextbox(Me.components)
        Me.TextBox6 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDTickSize = New GUI.cmpTextbox(Me.components)
        Me.TextBox5 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDBoardLotQuantity = New GUI.cmpTextbox(Me.components)
        Me.TextBox4 = New GUI.cmpTextbox(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCDIssueRate = New GUI.cmpTextbox(Me.components)
        Me.TextBox3 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDAuctionStatus = New GUI.cmpTextbox(Me.components)
        Me.TextBox2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCDSpotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCDOddlotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCDNormalStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNCDCreditRating = New GUI.cmpTextbox(Me.components)
        Me.txtNCDFreezePercent = New GUI.cmpTextbox(Me.components)
        Me.txtNCDWarningPercent = New GUI.cmpTextbox(Me.components)
        Me.txtNCDSeries = New GUI.cmpTextbox(Me.components)
        Me.txtNCDStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtNCDOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtNCDCALevel = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.txtNCDPermittedToTrade = New GUI.cmpTextbox(Me.components)
        Me.txtNCDIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNCDEXstyle = New GUI.cmpTextbox(Me.components)
        Me.txtNCDMFAON = New GUI.cmpTextbox(Me.components)
        Me.txtNCDRightBonus = New GUI.cmpTextbox(Me.components)
        Me.txtNCDInterestDivident = New GUI.cmpTextbox(Me.components)
        Me.txtNCDEGMAGM = New GUI.cmpTextbox(Me.components)
        Me.txtNCDTickerSelection = New GUI.cmpTextbox(Me.components)
        Me.txtNCDInterestPayment = New GUI.cmpTextbox(Me.components)
        Me.txtNCDPriceUnit = New GUI.cmpTextbox(Me.components)
        Me.NCDPriceUnit = New GUI.cmpLabel(Me.components)
        Me.NCDQuantityUnit = New GUI.cmpLabel(Me.components)
        Me.txtNCDQuantityUnit = New GUI.cmpTextbox(Me.components)
        Me.txtNCDDeliveryUnit = New GUI.cmpTextbox(Me.components)
        Me.NCDDeliveryUnit = New GUI.cmpLabel(Me.components)
        Me.txtNCDMarketName1 = New GUI.cmpTextbox(Me.components)
        Me.NCDMarketName1 = New GUI.cmpLabel(Me.components)
        Me.txtNCDDeliveryType = New GUI.cmpTextbox(Me.components)
        Me.NCDDeliveryType = New GUI.cmpLabel(Me.components)
        Me.txtNCDDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.NCDDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.txtNCDDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.NCDDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.txtNCDAssetGradeSpec = New GUI.cmpTextbox(Me.components)
        Me.NCDAssetGradeSpec = New GUI.cmpLabel(Me.components)
        Me.NCDAssetLocation = New GUI.cmpLabel(Me.components)
        Me.NCDSalesTaxIncluded = New GUI.cmpLabel(Me.components)
        Me.txtNCDAssetLocation = New GUI.cmpTextbox(Me.components)
        Me.txtNCDSalesTaxIncluded = New GUI.cmpTextbox(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabContract.SuspendLayout()
        Me.tapNCDEXContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabContract.Controls.Add(Me.tapNCDEXContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(723, 558)
        Me.tabContract.TabIndex = 6
        '
        'tapNCDEXContract
        '
        Me.tapNCDEXContract.AutoScroll = True
        Me.tapNCDEXContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOldToken)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEligibilityIndicator)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetInstrument)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetName)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetToken)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIntrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExtrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPurpose)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDListingDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpulsionDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDHighPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDReAdmissionDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRecordDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDLowPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueMaturityDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpiryDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDRecordDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDReAdmissionDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpulsionDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDListingDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarginPercentage)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarginPercentage)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMinimumLotQty)
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickSize)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBoardLotQuantity)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueMaturityDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestPayment)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueRate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickerSelection)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEGMAGM)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestDivident)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAuctionStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSpotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOddlotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNormalStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCreditRating)
        Me.tapNCDEXContract.Controls.Add(Me.NCDFreezePercent)
        Me.tapNCDEXContract.Controls.Add(Me.NCDWarningPercent)
        Me.tapNCDEXContract.Controls.Add(Me.NCDRightBonus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssuedCapital)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMFAON)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPermittedToTrade)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCALevel)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOptionType)
        Me.tapNCDEXContract.Controls.Add(Me.NCDStrikePrice)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpiryDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSeries)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSymbol)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInstrumentName)
        Me.tapNCDEXContract.Controls.Add(Me.NCDToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDROWSTATE)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD4)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD3)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBestPrice)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEXStyle)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCheckSum)
        Me.tapNCDEXContract.Controls.Add(Me.chkExAllowed)
        Me.tapNCDEXContract.Controls.Add(Me.chkExRejectionAllowed)
        Me.tapNCDEXContract.Controls.Add(Me.chkIsCorporateAdjusted)
        Me.tapNCDEXContract.Controls.Add(Me.chkP1Allowed)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMinimumLotQty)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD2)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBasePrice)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCheckSum)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedAt)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedBy)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedAt)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedBy)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSCID)
        Me.tapNCDEXContract.Controls.Add(Me.CmpCheckbox1)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDAuctionEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDSpotEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDOddlotEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDNormalEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLocalUpdateTime)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDID)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTimestamp1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLogTime)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPurpose)
        Me.tapNCDEXContract.Controls.Add(Me.lblMandatory)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExtrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIntrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInstrumentName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetInstrument)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSymbol)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOldToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEligibilityIndicator)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDHighPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox8)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLowPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox7)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDName)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox6)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickSize)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox5)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBoardLotQuantity)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox4)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueRate)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox3)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAuctionStatus)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox2)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSpotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOddlotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNormalStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreditRating)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFreezePercent)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDWarningPercent)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSeries)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDStrikePrice)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOptionType)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCALevel)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPermittedToTrade)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssuedCapital)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEXstyle)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMFAON)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRightBonus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestDivident)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEGMAGM)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickerSelection)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestPayment)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPriceUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPriceUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDQuantityUnit)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDQuantityUnit)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryUnit)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarketName1)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarketName1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryType)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryType)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetGradeSpec)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetGradeSpec)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetLocation)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSalesTaxIncluded)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetLocation)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSalesTaxIncluded)
        Me.tapNCDEXContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNCDEXContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNCDEXContract.Location = New System.Drawing.Point(4, 25)
        Me.tapNCDEXContract.MyText = "NCDEX Contract "
        Me.tapNCDEXContract.Name = "tapNCDEXContract"
        Me.tapNCDEXContract.Size = New System.Drawing.Size(715, 529)
        Me.tapNCDEXContract.TabIndex = 0
        Me.tapNCDEXContract.Text = "NCDEX Contract "
        '
        'txtNCDBookClosureEndDate
        '
        Me.txtNCDBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBookClosureEndDate.Location = New System.Drawing.Point(401, 319)
        Me.txtNCDBookClosureEndDate.Name = "txtNCDBookClosureEndDate"
        Me.txtNCDBookClosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBookClosureEndDate.Text = ""
        '
        'txtNCDExerciseStartDate
        '
        Me.txtNCDExerciseStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExerciseStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExerciseStartDate.Location = New System.Drawing.Point(401, 342)
        Me.txtNCDExerciseStartDate.Name = "txtNCDExerciseStartDate"
        Me.txtNCDExerciseStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExerciseStartDate.Text = ""
        '
        'txtNCDExerciseEndDate
        '
        Me.txtNCDExerciseEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExerciseEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExerciseEndDate.Location = New System.Drawing.Point(401, 364)
        Me.txtNCDExerciseEndDate.Name = "txtNCDExerciseEndDate"
        Me.txtNCDExerciseEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExerciseEndDate.Text = ""
        '
        'txtNCDBoardLotQuantity
        '
        Me.txtNCDBoardLotQuantity.BackColor = System.Drawing.Color.White
        Me.txtNCDBoardLotQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBoardLotQuantity.Location = New System.Drawing.Point(125, 431)
        Me.txtNCDBoardLotQuantity.Name = "txtNCDBoardLotQuantity"
        Me.txtNCDBoardLotQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBoardLotQuantity.Text = ""
        '
        'NCDPriceUnit
        '
        Me.NCDPriceUnit.AutoSize = True
        Me.NCDPriceUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDPriceUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDPriceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDPriceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDPriceUnit.Location = New System.Drawing.Point(552, 208)
        Me.NCDPriceUnit.Name = "NCDPriceUnit"
        Me.NCDPriceUnit.Size = New System.Drawing.Size(105, 16)
        Me.NCDPriceUnit.SkipBackColorOverride = False
        Me.NCDPriceUnit.SkipFontOverride = False
        Me.NCDPriceUnit.SkipForeColorOverride = False
        '
        'txtNCDPriceUnit
        '
        Me.txtNCDPriceUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDPriceUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDPriceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDPriceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDPriceUnit.Location = New System.Drawing.Point(668, 208)
        Me.txtNCDPriceUnit.Name = "txtNCDPriceUnit"
        Me.txtNCDPriceUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDPriceUnit.Text = ""
        '
        'NCDQuantityUnit
        '
        Me.NCDQuantityUnit.AutoSize = True
        Me.NCDQuantityUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDQuantityUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDQuantityUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDQuantityUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDQuantityUnit.Location = New System.Drawing.Point(552, 230)
        Me.NCDQuantityUnit.Name = "NCDQuantityUnit"
        Me.NCDQuantityUnit.Size = New System.Drawing.Size(105, 16)
        Me.NCDQuantityUnit.SkipBackColorOverride = False
        Me.NCDQuantityUnit.SkipFontOverride = False
        Me.NCDQuantityUnit.SkipForeColorOverride = False
        Me.NCDQuantityUnit.Text = "Quantity Unit"
        '
        'txtNCDQuantityUnit
        '
        Me.txtNCDQuantityUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDQuantityUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDQuantityUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDQuantityUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDQuantityUnit.Location = New System.Drawing.Point(668, 230)
        Me.txtNCDQuantityUnit.Name = "txtNCDQuantityUnit"
        Me.txtNCDQuantityUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDQuantityUnit.Text = ""
        '
        'NCDDeliveryUnit
        '
        Me.NCDDeliveryUnit.AutoSize = True
        Me.NCDDeliveryUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryUnit.Location = New System.Drawing.Point(552, 253)
        Me.NCDDeliveryUnit.Name = "NCDDeliveryUnit"
        Me.NCDDeliveryUnit.Size = New System.Drawing.Size(105, 16)
        Me.NCDDeliveryUnit.SkipBackColorOverride = False
        Me.NCDDeliveryUnit.SkipFontOverride = False
        Me.NCDDeliveryUnit.SkipForeColorOverride = False
        Me.NCDDeliveryUnit.Text = "Delivery Unit"
        '
        'txtNCDDeliveryUnit
        '
        Me.txtNCDDeliveryUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryUnit.Location = New System.Drawing.Point(668, 253)
        Me.txtNCDDeliveryUnit.Name = "txtNCDDeliveryUnit"
        Me.txtNCDDeliveryUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryUnit.Text = ""
        '
        'NCDMarketName1
        '
        Me.NCDMarketName1.AutoSize = True
        Me.NCDMarketName1.BackColor = System.Drawing.SystemColors.Control
        Me.NCDMarketName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDMarketName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDMarketName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDMarketName1.Location = New System.Drawing.Point(552, 275)
        Me.NCDMarketName1.Name = "NCDMarketName1"
        Me.NCDMarketName1.Size = New System.Drawing.Size(105, 16)
        Me.NCDMarketName1.SkipBackColorOverride = False
        Me.NCDMarketName1.SkipFontOverride = False
        Me.NCDMarketName1.SkipForeColorOverride = False
        Me.NCDMarketName1.Text = "Market Name"
        '
        'txtNCDMarketName1
        '
        Me.txtNCDMarketName1.BackColor = System.Drawing.Color.White
        Me.txtNCDMarketName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDMarketName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDMarketName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDMarketName1.Location = New System.Drawing.Point(668, 275)
        Me.txtNCDMarketName1.Name = "txtNCDMarketName1"
        Me.txtNCDMarketName1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDMarketName1.Text = ""
        '
        'NCDDeliveryType
        '
        Me.NCDDeliveryType.AutoSize = True
        Me.NCDDeliveryType.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryType.Location = New System.Drawing.Point(552, 297)
        Me.NCDDeliveryType.Name = "NCDDeliveryType"
        Me.NCDDeliveryType.Size = New System.Drawing.Size(105, 16)
        Me.NCDDeliveryType.SkipBackColorOverride = False
        Me.NCDDeliveryType.SkipFontOverride = False
        Me.NCDDeliveryType.SkipForeColorOverride = False
        Me.NCDDeliveryType.Text = "Delivery Type"
        '
        'txtNCDDeliveryType
        '
        Me.txtNCDDeliveryType.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryType.Location = New System.Drawing.Point(668, 297)
        Me.txtNCDDeliveryType.Name = "txtNCDDeliveryType"
        Me.txtNCDDeliveryType.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryType.Text = ""
        '
        'NCDDeliveryStartDate
        '
        Me.NCDDeliveryStartDate.AutoSize = True
        Me.NCDDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryStartDate.Location = New System.Drawing.Point(552, 319)
        Me.NCDDeliveryStartDate.Name = "NCDDeliveryStartDate"
        Me.NCDDeliveryStartDate.Size = New System.Drawing.Size(105, 16)
        Me.NCDDeliveryStartDate.SkipBackColorOverride = False
        Me.NCDDeliveryStartDate.SkipFontOverride = False
        Me.NCDDeliveryStartDate.SkipForeColorOverride = False
        Me.NCDDeliveryStartDate.Text = "Delivery Start Date"
        '
        'txtNCDDeliveryStartDate
        '
        Me.txtNCDDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryStartDate.Location = New System.Drawing.Point(668, 319)
        Me.txtNCDDeliveryStartDate.Name = "txtNCDDeliveryStartDate"
        Me.txtNCDDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryStartDate.Text = ""
        '
        'NCDDeliveryEndDate
        '
        Me.NCDDeliveryEndDate.AutoSize = True
        Me.NCDDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryEndDate.Location = New System.Drawing.Point(552, 342)
        Me.NCDDeliveryEndDate.Name = "NCDDeliveryEndDate"
        Me.NCDDeliveryEndDate.Size = New System.Drawing.Size(105, 16)
        Me.NCDDeliveryEndDate.SkipBackColorOverride = False
        Me.NCDDeliveryEndDate.SkipFontOverride = False
        Me.NCDDeliveryEndDate.SkipForeColorOverride = False
        Me.NCDDeliveryEndDate.Text = "Delivery End Date"
        '
        'txtNCDDeliveryEndDate
        '
        Me.txtNCDDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryEndDate.Location = New System.Drawing.Point(668, 342)
        Me.txtNCDDeliveryEndDate.Name = "txtNCDDeliveryEndDate"
        Me.txtNCDDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryEndDate.Text = ""
        '
        'NCDAssetGradeSpec
        '
        Me.NCDAssetGradeSpec.AutoSize = True
        Me.NCDAssetGradeSpec.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetGradeSpec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetGradeSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetGradeSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetGradeSpec.Location = New System.Drawing.Point(552, 364)
        Me.NCDAssetGradeSpec.Name = "NCDAssetGradeSpec"
        Me.NCDAssetGradeSpec.Size = New System.Drawing.Size(105, 16)
        Me.NCDAssetGradeSpec.SkipBackColorOverride = False
        Me.NCDAssetGradeSpec.SkipFontOverride = False
        Me.NCDAssetGradeSpec.SkipForeColorOverride = False
        Me.NCDAssetGradeSpec.Text = "Asset Grade Spec"
        '
        'txtNCDAssetGradeSpec
        '
        Me.txtNCDAssetGradeSpec.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetGradeSpec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetGradeSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetGradeSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetGradeSpec.Location = New System.Drawing.Point(668, 364)
        Me.txtNCDAssetGradeSpec.Name = "txtNCDAssetGradeSpec"
        Me.txtNCDAssetGradeSpec.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetGradeSpec.Text = ""
        '
        'NCDAssetLocation
        '
        Me.NCDAssetLocation.AutoSize = True
        Me.NCDAssetLocation.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetLocation.Location = New System.Drawing.Point(552, 386)
        Me.NCDAssetLocation.Name = "NCDAssetLocation"
        Me.NCDAssetLocation.Size = New System.Drawing.Size(105, 16)
        Me.NCDAssetLocation.SkipBackColorOverride = False
        Me.NCDAssetLocation.SkipFontOverride = False
        Me.NCDAssetLocation.SkipForeColorOverride = False
        Me.NCDAssetLocation.Text = "Asset Location"
        '
        'txtNCDAssetLocation
        '
        Me.txtNCDAssetLocation.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetLocation.Location = New System.Drawing.Point(668, 386)
        Me.txtNCDAssetLocation.Name = "txtNCDAssetLocation"
        Me.txtNCDAssetLocation.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetLocation.Text = ""
        '
        'NCDSalesTaxIncluded
        '
        Me.NCDSalesTaxIncluded.AutoSize = True
        Me.NCDSalesTaxIncluded.BackColor = System.Drawing.SystemColors.Control
        Me.NCDSalesTaxIncluded.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDSalesTaxIncluded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDSalesTaxIncluded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDSalesTaxIncluded.Location = New System.Drawing.Point(552, 409)
        Me.NCDSalesTaxIncluded.Name = "NCDSalesTaxIncluded"
        Me.NCDSalesTaxIncluded.Size = New System.Drawing.Size(105, 16)
        Me.NCDSalesTaxIncluded.SkipBackColorOverride = False
        Me.NCDSalesTaxIncluded.SkipFontOverride = False
        Me.NCDSalesTaxIncluded.SkipForeColorOverride = False
        Me.NCDSalesTaxIncluded.Text = "Sales Tax Included"
        '
        'txtNCDSalesTaxIncluded
        '
        Me.txtNCDSalesTaxIncluded.BackColor = System.Drawing.Color.White
        Me.txtNCDSalesTaxIncluded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSalesTaxIncluded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSalesTaxIncluded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSalesTaxIncluded.Location = New System.Drawing.Point(668, 409)
        Me.txtNCDSalesTaxIncluded.Name = "txtNCDSalesTaxIncluded"
        Me.txtNCDSalesTaxIncluded.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDSalesTaxIncluded.Text = ""
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
