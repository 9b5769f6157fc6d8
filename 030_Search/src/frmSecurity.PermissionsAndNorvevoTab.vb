Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.grpSCPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpSCPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSCPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSCPermissions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSCPermissions.Location = New System.Drawing.Point(312, 8)
        Me.grpSCPermissions.Name = "grpSCPermissions"
        Me.grpSCPermissions.Size = New System.Drawing.Size(184, 152)
        Me.grpSCPermissions.SkipBackColorOverride = False
        Me.grpSCPermissions.SkipFontOverride = False
        Me.grpSCPermissions.SkipForeColorOverride = False
        Me.grpSCPermissions.TabIndex = 34
        Me.grpSCPermissions.TabStop = False
        Me.grpSCPermissions.Text = "* Permissions"
        '
        'chkModificationAllowed
        '
        Me.chkModificationAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkModificationAllowed.Location = New System.Drawing.Point(16, 96)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Size = New System.Drawing.Size(152, 24)
        Me.chkModificationAllowed.SkipBackColorOverride = False
        Me.chkModificationAllowed.SkipFontOverride = False
        Me.chkModificationAllowed.SkipForeColorOverride = False
        Me.chkModificationAllowed.TabIndex = 3
        Me.chkModificationAllowed.Text = "Modification Allowed"
        '
        'chkSquareOffAllowed
        '
        Me.chkSquareOffAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(16, 72)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Size = New System.Drawing.Size(152, 24)
        Me.chkSquareOffAllowed.SkipBackColorOverride = False
        Me.chkSquareOffAllowed.SkipFontOverride = False
        Me.chkSquareOffAllowed.SkipForeColorOverride = False
        Me.chkSquareOffAllowed.TabIndex = 2
        Me.chkSquareOffAllowed.Text = "Square-Off Allowed"
        '
        'chkSellAllowed
        '
        Me.chkSellAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSellAllowed.Location = New System.Drawing.Point(16, 48)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Size = New System.Drawing.Size(152, 24)
        Me.chkSellAllowed.SkipBackColorOverride = False
        Me.chkSellAllowed.SkipFontOverride = False
        Me.chkSellAllowed.SkipForeColorOverride = False
        Me.chkSellAllowed.TabIndex = 1
        Me.chkSellAllowed.Text = "Sell Allowed"
        '
        'chkBuyAllowed
        '
        Me.chkBuyAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBuyAllowed.Location = New System.Drawing.Point(16, 24)
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Size = New System.Drawing.Size(152, 24)
        Me.chkBuyAllowed.SkipBackColorOverride = False
        Me.chkBuyAllowed.SkipFontOverride = False
        Me.chkBuyAllowed.SkipForeColorOverride = False
        Me.chkBuyAllowed.TabIndex = 0
        Me.chkBuyAllowed.Text = "Buy Allowed"
        '
        'chkCancellationAllowed
        '
        Me.chkCancellationAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCancellationAllowed.Location = New System.Drawing.Point(16, 120)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Size = New System.Drawing.Size(152, 24)
        Me.chkCancellationAllowed.SkipBackColorOverride = False
        Me.chkCancellationAllowed.SkipFontOverride = False
        Me.chkCancellationAllowed.SkipForeColorOverride = False
        Me.chkCancellationAllowed.TabIndex = 4
        Me.chkCancellationAllowed.Text = "Cancellation Allowed "
        '
        'lblBuyBack
        '
        Me.lblBuyBack.AutoSize = True
        Me.lblBuyBack.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyBack.Location = New System.Drawing.Point(8, 112)
        Me.lblBuyBack.Name = "lblBuyBack"
        Me.lblBuyBack.Size = New System.Drawing.Size(59, 16)
        Me.lblBuyBack.SkipBackColorOverride = False
        Me.lblBuyBack.SkipFontOverride = False
        Me.lblBuyBack.SkipForeColorOverride = False
        Me.lblBuyBack.TabIndex = 39
        Me.lblBuyBack.Text = "* Buy Back"
        '
        'lblCorporateAction
        '
        Me.lblCorporateAction.AutoSize = True
        Me.lblCorporateAction.BackColor = System.Drawing.SystemColors.Control
        Me.lblCorporateAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCorporateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCorporateAction.Location = New System.Drawing.Point(8, 16)
        Me.lblCorporateAction.Name = "lblCorporateAction"
        Me.lblCorporateAction.Size = New System.Drawing.Size(95, 16)
        Me.lblCorporateAction.SkipBackColorOverride = False
        Me.lblCorporateAction.SkipFontOverride = False
        Me.lblCorporateAction.SkipForeColorOverride = False
        Me.lblCorporateAction.TabIndex = 38
        Me.lblCorporateAction.Text = "  Corporate Action"
        '
        'lblSecCompanyName
        '
        Me.lblSecCompanyName.AutoSize = True
        Me.lblSecCompanyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSecCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecCompanyName.Location = New System.Drawing.Point(8, 88)
        Me.lblSecCompanyName.Name = "lblSecCompanyName"
        Me.lblSecCompanyName.Size = New System.Drawing.Size(93, 16)
        Me.lblSecCompanyName.SkipBackColorOverride = False
        Me.lblSecCompanyName.SkipFontOverride = False
        Me.lblSecCompanyName.SkipForeColorOverride = False
        Me.lblSecCompanyName.TabIndex = 37
        Me.lblSecCompanyName.Text = "* Company Name"
        '
        'lblSCSeries
        '
        Me.lblSCSeries.AutoSize = True
        Me.lblSCSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCSeries.Location = New System.Drawing.Point(8, 64)
        Me.lblSCSeries.Name = "lblSCSeries"
        Me.lblSCSeries.Size = New System.Drawing.Size(88, 16)
        Me.lblSCSeries.SkipBackColorOverride = False
        Me.lblSCSeries.SkipFontOverride = False
        Me.lblSCSeries.SkipForeColorOverride = False
        Me.lblSCSeries.TabIndex = 36
        Me.lblSCSeries.Text = "* Security Series"
        '
        'lblSCSymbol
        '
        Me.lblSCSymbol.AutoSize = True
        Me.lblSCSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCSymbol.Location = New System.Drawing.Point(8, 40)
        Me.lblSCSymbol.Name = "lblSCSymbol"
        Me.lblSCSymbol.Size = New System.Drawing.Size(93, 16)
        Me.lblSCSymbol.SkipBackColorOverride = False
        Me.lblSCSymbol.SkipFontOverride = False
        Me.lblSCSymbol.SkipForeColorOverride = False
        Me.lblSCSymbol.TabIndex = 35
        Me.lblSCSymbol.Text = "* Security Symbol"
        '
        'dtpSCCAEndDate
        '
        Me.dtpSCCAEndDate.Checked = False
        Me.dtpSCCAEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSCCAEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpSCCAEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSCCAEndDate.Location = New System.Drawing.Point(464, 288)
        Me.dtpSCCAEndDate.Name = "dtpSCCAEndDate"
        Me.dtpSCCAEndDate.ShowCheckBox = True
        Me.dtpSCCAEndDate.Size = New System.Drawing.Size(125, 20)
        Me.dtpSCCAEndDate.TabIndex = 7
        Me.dtpSCCAEndDate.Visible = False
        '
        'dtpSCCAStartDate
        '
        Me.dtpSCCAStartDate.Checked = False
        Me.dtpSCCAStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSCCAStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpSCCAStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSCCAStartDate.Location = New System.Drawing.Point(464, 264)
        Me.dtpSCCAStartDate.Name = "dtpSCCAStartDate"
        Me.dtpSCCAStartDate.ShowCheckBox = True
        Me.dtpSCCAStartDate.Size = New System.Drawing.Size(125, 20)
        Me.dtpSCCAStartDate.TabIndex = 6
        Me.dtpSCCAStartDate.Visible = False
        '
        'tapNORVEVOSecurity
        '
        Me.tapNORVEVOSecurity.AutoScroll = True
        Me.tapNORVEVOSecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tapNORVEVOSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCInstrumentType)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFaceValue)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFaceValue)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCExpulsionDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCRecordDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCNoDeliveryStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCBookClosureEndDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCBookClosureStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCNoDeliveryEndDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCExpiryDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCReAdmissionDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCListingDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCIssueMaturityDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.NSCIssueStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFIELD2)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCFaceValue)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCEGM)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCAGM)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCInterest)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCBonus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCRights)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCDividend)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCParticipateInIndex)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCAuctionEligibility)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCSpotEligibility)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCOddlotEligibility)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCNormalEligibility)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCDeleteFlag)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFIELD1)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFIELD3)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCSCID)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFIELD4)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCRemarks)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCEligibilityIndicators)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCIssueRate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCInterestPayment)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCBoardLotQuantity)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCName)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCIssuedCapital)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCFreezePercent)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCAuctionStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCTickSize)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCCreditRating)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCNormalStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCSymbol)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCOddlotStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCSpotStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCPurpose)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCWarningPercent)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCSeries)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCPermittedToTrade)
        Me.tapNORVEVOSecurity.Controls.Add(Me.txtNSCToken)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCMinimumFill)
        Me.tapNORVEVOSecurity.Controls.Add(Me.chkNSCAON)
        Me.tapNORVEVOSecurity.Controls.Add(Me.cboNSCInstrumentType)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCPurpose)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCToken)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCSymbol)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCSeries)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCInstrumentType)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCPermittedToTrade)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCIssuedCapital)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCWarningPercent)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFreezePercent)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCCreditRating)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCNormalStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCOddlotStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCSpotStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCAuctionStatus)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCIssueRate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCIssueStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCInterestPayment)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCIssueMaturityDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCBoardLotQuantity)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCTickSize)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCName)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCListingDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCExpulsionDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCReAdmissionDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCRecordDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCExpiryDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCNoDeliveryStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCNoDeliveryEndDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCEligibilityIndicators)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCBookClosureStartDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCBookClosureEndDate)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCRemarks)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCSCID)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFIELD1)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFIELD2)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFIELD3)
        Me.tapNORVEVOSecurity.Controls.Add(Me.lblNSCFIELD4)
        Me.tapNORVEVOSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNORVEVOSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNORVEVOSecurity.Location = New System.Drawing.Point(4, 25)
        Me.tapNORVEVOSecurity.MyText = "NORVEVO Security "
        Me.tapNORVEVOSecurity.Name = "tapNORVEVOSecurity"
        Me.tapNORVEVOSecurity.ShowCloseButton = False
        Me.tapNORVEVOSecurity.Size = New System.Drawing.Size(579, 395)
        Me.tapNORVEVOSecurity.TabIndex = 1
        Me.tapNORVEVOSecurity.Text = "NORVEVO Security "
        '
        'txtNSCInstrumentType
        '
        Me.txtNSCInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtNSCInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCInstrumentType.Location = New System.Drawing.Point(470, 67)
        Me.txtNSCInstrumentType.Name = "txtNSCInstrumentType"
        Me.txtNSCInstrumentType.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCInstrumentType.TabIndex = 169
        Me.txtNSCInstrumentType.Text = ""
        '
        'txtNSCFaceValue
        '
        Me.txtNSCFaceValue.BackColor = System.Drawing.Color.White
        Me.txtNSCFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFaceValue.Location = New System.Drawing.Point(158, 178)
        Me.txtNSCFaceValue.Name = "txtNSCFaceValue"
        Me.txtNSCFaceValue.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFaceValue.TabIndex = 168
        Me.txtNSCFaceValue.Text = ""
        '
        'lblNSCFaceValue
        '
        Me.lblNSCFaceValue.AutoSize = True
        Me.lblNSCFaceValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblNSCFaceValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFaceValue.Location = New System.Drawing.Point(8, 178)
        Me.lblNSCFaceValue.Name = "lblNSCFaceValue"
        Me.lblNSCFaceValue.Size = New System.Drawing.Size(61, 16)
        Me.lblNSCFaceValue.SkipBackColorOverride = False
        Me.lblNSCFaceValue.SkipFontOverride = False
        Me.lblNSCFaceValue.SkipForeColorOverride = False
        Me.lblNSCFaceValue.TabIndex = 167
        Me.lblNSCFaceValue.Text = "Face Value"
        '
        'txtNSCExpulsionDate
        '
        Me.txtNSCExpulsionDate.BackColor = System.Drawing.Color.White
        Me.txtNSCExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCExpulsionDate.Location = New System.Drawing.Point(158, 401)
        Me.txtNSCExpulsionDate.Name = "txtNSCExpulsionDate"
        Me.txtNSCExpulsionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCExpulsionDate.TabIndex = 166
        Me.txtNSCExpulsionDate.Text = ""
        '
        'txtNSCRecordDate
        '
        Me.txtNSCRecordDate.BackColor = System.Drawing.Color.White
        Me.txtNSCRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCRecordDate.Location = New System.Drawing.Point(158, 312)
        Me.txtNSCRecordDate.Name = "txtNSCRecordDate"
        Me.txtNSCRecordDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCRecordDate.TabIndex = 165
        Me.txtNSCRecordDate.Text = ""
        '
        'txtNSCNoDeliveryStartDate
        '
        Me.txtNSCNoDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNSCNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCNoDeliveryStartDate.Location = New System.Drawing.Point(470, 423)
        Me.txtNSCNoDeliveryStartDate.Name = "txtNSCNoDeliveryStartDate"
        Me.txtNSCNoDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNoDeliveryStartDate.TabIndex = 164
        Me.txtNSCNoDeliveryStartDate.Text = ""
        '
        'txtNSCBookClosureEndDate
        '
        Me.txtNSCBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNSCBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCBookClosureEndDate.Location = New System.Drawing.Point(470, 111)
        Me.txtNSCBookClosureEndDate.Name = "txtNSCBookClosureEndDate"
        Me.txtNSCBookClosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCBookClosureEndDate.TabIndex = 163
        Me.txtNSCBookClosureEndDate.Text = ""
        '
        'txtNSCBookClosureStartDate
        '
        Me.txtNSCBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtNSCBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCBookClosureStartDate.Location = New System.Drawing.Point(158, 111)
        Me.txtNSCBookClosureStartDate.Name = "txtNSCBookClosureStartDate"
        Me.txtNSCBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCBookClosureStartDate.TabIndex = 162
        Me.txtNSCBookClosureStartDate.Text = ""
        '
        'txtNSCNoDeliveryEndDate
        '
        Me.txtNSCNoDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNSCNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCNoDeliveryEndDate.Location = New System.Drawing.Point(158, 423)
        Me.txtNSCNoDeliveryEndDate.Name = "txtNSCNoDeliveryEndDate"
        Me.txtNSCNoDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNoDeliveryEndDate.TabIndex = 161
        Me.txtNSCNoDeliveryEndDate.Text = ""
        '
        'txtNSCExpiryDate
        '
        Me.txtNSCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNSCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCExpiryDate.Location = New System.Drawing.Point(158, 290)
        Me.txtNSCExpiryDate.Name = "txtNSCExpiryDate"
        Me.txtNSCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCExpiryDate.TabIndex = 160
        Me.txtNSCExpiryDate.Text = ""
        '
        'txtNSCReAdmissionDate
        '
        Me.txtNSCReAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNSCReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCReAdmissionDate.Location = New System.Drawing.Point(470, 401)
        Me.txtNSCReAdmissionDate.Name = "txtNSCReAdmissionDate"
        Me.txtNSCReAdmissionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCReAdmissionDate.TabIndex = 159
        Me.txtNSCReAdmissionDate.Text = ""
        '
        'txtNSCListingDate
        '
        Me.txtNSCListingDate.BackColor = System.Drawing.Color.White
        Me.txtNSCListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCListingDate.Location = New System.Drawing.Point(158, 379)
        Me.txtNSCListingDate.Name = "txtNSCListingDate"
        Me.txtNSCListingDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCListingDate.TabIndex = 158
        Me.txtNSCListingDate.Text = ""
        '
        'txtNSCIssueMaturityDate
        '
        Me.txtNSCIssueMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNSCIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCIssueMaturityDate.Location = New System.Drawing.Point(158, 357)
        Me.txtNSCIssueMaturityDate.Name = "txtNSCIssueMaturityDate"
        Me.txtNSCIssueMaturityDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCIssueMaturityDate.TabIndex = 157
        Me.txtNSCIssueMaturityDate.Text = ""
        '
        'NSCIssueStartDate
        '
        Me.NSCIssueStartDate.BackColor = System.Drawing.Color.White
        Me.NSCIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NSCIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NSCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NSCIssueStartDate.Location = New System.Drawing.Point(158, 334)
        Me.NSCIssueStartDate.Name = "NSCIssueStartDate"
        Me.NSCIssueStartDate.Size = New System.Drawing.Size(125, 20)
        Me.NSCIssueStartDate.TabIndex = 156
        Me.NSCIssueStartDate.Text = ""
        '
        'txtNSCFIELD2
        '
        Me.txtNSCFIELD2.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD2.Location = New System.Drawing.Point(152, 624)
        Me.txtNSCFIELD2.Name = "txtNSCFIELD2"
        Me.txtNSCFIELD2.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFIELD2.TabIndex = 154
        Me.txtNSCFIELD2.Text = ""
        Me.txtNSCFIELD2.Visible = False
        '
        'chkNSCFaceValue
        '
        Me.chkNSCFaceValue.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCFaceValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCFaceValue.Location = New System.Drawing.Point(320, 579)
        Me.chkNSCFaceValue.Name = "chkNSCFaceValue"
        Me.chkNSCFaceValue.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCFaceValue.SkipBackColorOverride = False
        Me.chkNSCFaceValue.SkipFontOverride = False
        Me.chkNSCFaceValue.SkipForeColorOverride = False
        Me.chkNSCFaceValue.TabIndex = 153
        Me.chkNSCFaceValue.Text = "FaceValue"
        Me.chkNSCFaceValue.Visible = False
        '
        'chkNSCEGM
        '
        Me.chkNSCEGM.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCEGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCEGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCEGM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCEGM.Location = New System.Drawing.Point(8, 542)
        Me.chkNSCEGM.Name = "chkNSCEGM"
        Me.chkNSCEGM.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCEGM.SkipBackColorOverride = False
        Me.chkNSCEGM.SkipFontOverride = False
        Me.chkNSCEGM.SkipForeColorOverride = False
        Me.chkNSCEGM.TabIndex = 152
        Me.chkNSCEGM.Text = "EGM"
        '
        'chkNSCAGM
        '
        Me.chkNSCAGM.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCAGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCAGM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCAGM.Location = New System.Drawing.Point(320, 513)
        Me.chkNSCAGM.Name = "chkNSCAGM"
        Me.chkNSCAGM.Size = New System.Drawing.Size(163, 16)
        Me.chkNSCAGM.SkipBackColorOverride = False
        Me.chkNSCAGM.SkipFontOverride = False
        Me.chkNSCAGM.SkipForeColorOverride = False
        Me.chkNSCAGM.TabIndex = 151
        Me.chkNSCAGM.Text = "AGM"
        '
        'chkNSCInterest
        '
        Me.chkNSCInterest.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCInterest.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCInterest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCInterest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCInterest.Location = New System.Drawing.Point(8, 513)
        Me.chkNSCInterest.Name = "chkNSCInterest"
        Me.chkNSCInterest.Size = New System.Drawing.Size(163, 16)
        Me.chkNSCInterest.SkipBackColorOverride = False
        Me.chkNSCInterest.SkipFontOverride = False
        Me.chkNSCInterest.SkipForeColorOverride = False
        Me.chkNSCInterest.TabIndex = 150
        Me.chkNSCInterest.Text = "Interest"
        '
        'chkNSCBonus
        '
        Me.chkNSCBonus.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCBonus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCBonus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCBonus.Location = New System.Drawing.Point(320, 290)
        Me.chkNSCBonus.Name = "chkNSCBonus"
        Me.chkNSCBonus.Size = New System.Drawing.Size(163, 16)
        Me.chkNSCBonus.SkipBackColorOverride = False
        Me.chkNSCBonus.SkipFontOverride = False
        Me.chkNSCBonus.SkipForeColorOverride = False
        Me.chkNSCBonus.TabIndex = 149
        Me.chkNSCBonus.Text = "Bonus"
        '
        'chkNSCRights
        '
        Me.chkNSCRights.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCRights.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCRights.Location = New System.Drawing.Point(320, 312)
        Me.chkNSCRights.Name = "chkNSCRights"
        Me.chkNSCRights.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCRights.SkipBackColorOverride = False
        Me.chkNSCRights.SkipFontOverride = False
        Me.chkNSCRights.SkipForeColorOverride = False
        Me.chkNSCRights.TabIndex = 148
        Me.chkNSCRights.Text = "Rights"
        '
        'chkNSCDividend
        '
        Me.chkNSCDividend.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCDividend.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDividend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCDividend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCDividend.Location = New System.Drawing.Point(320, 490)
        Me.chkNSCDividend.Name = "chkNSCDividend"
        Me.chkNSCDividend.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCDividend.SkipBackColorOverride = False
        Me.chkNSCDividend.SkipFontOverride = False
        Me.chkNSCDividend.SkipForeColorOverride = False
        Me.chkNSCDividend.TabIndex = 147
        Me.chkNSCDividend.Text = "Dividend"
        '
        'chkNSCParticipateInIndex
        '
        Me.chkNSCParticipateInIndex.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCParticipateInIndex.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCParticipateInIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCParticipateInIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCParticipateInIndex.Location = New System.Drawing.Point(8, 468)
        Me.chkNSCParticipateInIndex.Name = "chkNSCParticipateInIndex"
        Me.chkNSCParticipateInIndex.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCParticipateInIndex.SkipBackColorOverride = False
        Me.chkNSCParticipateInIndex.SkipFontOverride = False
        Me.chkNSCParticipateInIndex.SkipForeColorOverride = False
        Me.chkNSCParticipateInIndex.TabIndex = 146
        Me.chkNSCParticipateInIndex.Text = "Participate In Index"
        '
        'chkNSCAuctionEligibility
        '
        Me.chkNSCAuctionEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCAuctionEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAuctionEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCAuctionEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCAuctionEligibility.Location = New System.Drawing.Point(320, 267)
        Me.chkNSCAuctionEligibility.Name = "chkNSCAuctionEligibility"
        Me.chkNSCAuctionEligibility.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCAuctionEligibility.SkipBackColorOverride = False
        Me.chkNSCAuctionEligibility.SkipFontOverride = False
        Me.chkNSCAuctionEligibility.SkipForeColorOverride = False
        Me.chkNSCAuctionEligibility.TabIndex = 145
        Me.chkNSCAuctionEligibility.Text = "Auction Eligibility"
        '
        'chkNSCSpotEligibility
        '
        Me.chkNSCSpotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCSpotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCSpotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCSpotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCSpotEligibility.Location = New System.Drawing.Point(320, 245)
        Me.chkNSCSpotEligibility.Name = "chkNSCSpotEligibility"
        Me.chkNSCSpotEligibility.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCSpotEligibility.SkipBackColorOverride = False
        Me.chkNSCSpotEligibility.SkipFontOverride = False
        Me.chkNSCSpotEligibility.SkipForeColorOverride = False
        Me.chkNSCSpotEligibility.TabIndex = 144
        Me.chkNSCSpotEligibility.Text = "Spot Eligibility"
        '
        'chkNSCOddlotEligibility
        '
        Me.chkNSCOddlotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCOddlotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCOddlotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCOddlotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCOddlotEligibility.Location = New System.Drawing.Point(320, 223)
        Me.chkNSCOddlotEligibility.Name = "chkNSCOddlotEligibility"
        Me.chkNSCOddlotEligibility.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCOddlotEligibility.SkipBackColorOverride = False
        Me.chkNSCOddlotEligibility.SkipFontOverride = False
        Me.chkNSCOddlotEligibility.SkipForeColorOverride = False
        Me.chkNSCOddlotEligibility.TabIndex = 143
        Me.chkNSCOddlotEligibility.Text = "Oddlot Eligibility"
        '
        'chkNSCNormalEligibility
        '
        Me.chkNSCNormalEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCNormalEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCNormalEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCNormalEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCNormalEligibility.Location = New System.Drawing.Point(320, 201)
        Me.chkNSCNormalEligibility.Name = "chkNSCNormalEligibility"
        Me.chkNSCNormalEligibility.Size = New System.Drawing.Size(163, 16)
        Me.chkNSCNormalEligibility.SkipBackColorOverride = False
        Me.chkNSCNormalEligibility.SkipFontOverride = False
        Me.chkNSCNormalEligibility.SkipForeColorOverride = False
        Me.chkNSCNormalEligibility.TabIndex = 142
        Me.chkNSCNormalEligibility.Text = "Normal Eligibility"
        '
        'chkNSCDeleteFlag
        '
        Me.chkNSCDeleteFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCDeleteFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDeleteFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCDeleteFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSCDeleteFlag.Location = New System.Drawing.Point(320, 542)
        Me.chkNSCDeleteFlag.Name = "chkNSCDeleteFlag"
        Me.chkNSCDeleteFlag.Size = New System.Drawing.Size(163, 17)
        Me.chkNSCDeleteFlag.SkipBackColorOverride = False
        Me.chkNSCDeleteFlag.SkipFontOverride = False
        Me.chkNSCDeleteFlag.SkipForeColorOverride = False
        Me.chkNSCDeleteFlag.TabIndex = 137
        Me.chkNSCDeleteFlag.Text = "Delete Flag"
        '
        'txtNSCFIELD1
        '
        Me.txtNSCFIELD1.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD1.Location = New System.Drawing.Point(152, 602)
        Me.txtNSCFIELD1.Name = "txtNSCFIELD1"
        Me.txtNSCFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFIELD1.TabIndex = 136
        Me.txtNSCFIELD1.Text = ""
        Me.txtNSCFIELD1.Visible = False
        '
        'txtNSCFIELD3
        '
        Me.txtNSCFIELD3.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD3.Location = New System.Drawing.Point(152, 646)
        Me.txtNSCFIELD3.Name = "txtNSCFIELD3"
        Me.txtNSCFIELD3.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFIELD3.TabIndex = 141
        Me.txtNSCFIELD3.Text = ""
        Me.txtNSCFIELD3.Visible = False
        '
        'txtNSCSCID
        '
        Me.txtNSCSCID.BackColor = System.Drawing.Color.White
        Me.txtNSCSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCSCID.Location = New System.Drawing.Point(320, 624)
    End Sub

End Class
