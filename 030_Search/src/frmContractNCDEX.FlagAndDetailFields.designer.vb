Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        'NCDPriceUnit
        '
        Me.NCDPriceUnit.Text = "Price Unit"
        '
        'chkP1Allowed
        '
        Me.chkP1Allowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkP1Allowed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkP1Allowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkP1Allowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkP1Allowed.Location = New System.Drawing.Point(288, 475)
        Me.chkP1Allowed.Name = "chkP1Allowed"
        Me.chkP1Allowed.Size = New System.Drawing.Size(126, 16)
        Me.chkP1Allowed.SkipBackColorOverride = False
        Me.chkP1Allowed.SkipFontOverride = False
        Me.chkP1Allowed.SkipForeColorOverride = False
        Me.chkP1Allowed.TabIndex = 298
        Me.chkP1Allowed.Text = "P1Allowed"
        '
        'CmpCheckbox1
        '
        Me.CmpCheckbox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmpCheckbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox1.Location = New System.Drawing.Point(552, 431)
        Me.CmpCheckbox1.Name = "CmpCheckbox1"
        Me.CmpCheckbox1.Size = New System.Drawing.Size(130, 16)
        Me.CmpCheckbox1.SkipBackColorOverride = False
        Me.CmpCheckbox1.SkipFontOverride = False
        Me.CmpCheckbox1.SkipForeColorOverride = False
        Me.CmpCheckbox1.TabIndex = 297
        Me.CmpCheckbox1.Text = "DeleteFlag"
        '
        'chkIsCorporateAdjusted
        '
        Me.chkIsCorporateAdjusted.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsCorporateAdjusted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsCorporateAdjusted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsCorporateAdjusted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsCorporateAdjusted.Location = New System.Drawing.Point(536, 453)
        Me.chkIsCorporateAdjusted.Name = "chkIsCorporateAdjusted"
        Me.chkIsCorporateAdjusted.Size = New System.Drawing.Size(146, 17)
        Me.chkIsCorporateAdjusted.SkipBackColorOverride = False
        Me.chkIsCorporateAdjusted.SkipFontOverride = False
        Me.chkIsCorporateAdjusted.SkipForeColorOverride = False
        Me.chkIsCorporateAdjusted.TabIndex = 296
        Me.chkIsCorporateAdjusted.Text = "IsCorporateAdjusted"
        Me.chkIsCorporateAdjusted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkExRejectionAllowed
        '
        Me.chkExRejectionAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkExRejectionAllowed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExRejectionAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExRejectionAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExRejectionAllowed.Location = New System.Drawing.Point(16, 498)
        Me.chkExRejectionAllowed.Name = "chkExRejectionAllowed"
        Me.chkExRejectionAllowed.Size = New System.Drawing.Size(122, 15)
        Me.chkExRejectionAllowed.SkipBackColorOverride = False
        Me.chkExRejectionAllowed.SkipFontOverride = False
        Me.chkExRejectionAllowed.SkipForeColorOverride = False
        Me.chkExRejectionAllowed.TabIndex = 295
        Me.chkExRejectionAllowed.Text = "ExRejectionAllowed"
        '
        'chkExAllowed
        '
        Me.chkExAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkExAllowed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExAllowed.Location = New System.Drawing.Point(288, 527)
        Me.chkExAllowed.Name = "chkExAllowed"
        Me.chkExAllowed.Size = New System.Drawing.Size(124, 16)
        Me.chkExAllowed.SkipBackColorOverride = False
        Me.chkExAllowed.SkipFontOverride = False
        Me.chkExAllowed.SkipForeColorOverride = False
        Me.chkExAllowed.TabIndex = 294
        Me.chkExAllowed.Text = "ExAllowed"
        '
        'NCDCheckSum
        '
        Me.NCDCheckSum.AutoSize = True
        Me.NCDCheckSum.BackColor = System.Drawing.SystemColors.Control
        Me.NCDCheckSum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDCheckSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDCheckSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDCheckSum.Location = New System.Drawing.Point(552, 149)
        Me.NCDCheckSum.Name = "NCDCheckSum"
        Me.NCDCheckSum.Size = New System.Drawing.Size(60, 16)
        Me.NCDCheckSum.SkipBackColorOverride = False
        Me.NCDCheckSum.SkipFontOverride = False
        Me.NCDCheckSum.SkipForeColorOverride = False
        Me.NCDCheckSum.TabIndex = 291
        Me.NCDCheckSum.Text = "CheckSum"
        '
        'NCDEXStyle
        '
        Me.NCDEXStyle.AutoSize = True
        Me.NCDEXStyle.BackColor = System.Drawing.SystemColors.Control
        Me.NCDEXStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDEXStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDEXStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDEXStyle.Location = New System.Drawing.Point(16, 520)
        Me.NCDEXStyle.Name = "NCDEXStyle"
        Me.NCDEXStyle.Size = New System.Drawing.Size(48, 16)
        Me.NCDEXStyle.SkipBackColorOverride = False
        Me.NCDEXStyle.SkipFontOverride = False
        Me.NCDEXStyle.SkipForeColorOverride = False
        Me.NCDEXStyle.TabIndex = 287
        Me.NCDEXStyle.Text = "EX Style"
        '
        'NCDBestPrice
        '
        Me.NCDBestPrice.AutoSize = True
        Me.NCDBestPrice.BackColor = System.Drawing.SystemColors.Control
        Me.NCDBestPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDBestPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDBestPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDBestPrice.Location = New System.Drawing.Point(552, 186)
        Me.NCDBestPrice.Name = "NCDBestPrice"
        Me.NCDBestPrice.Size = New System.Drawing.Size(59, 16)
        Me.NCDBestPrice.SkipBackColorOverride = False
        Me.NCDBestPrice.SkipFontOverride = False
        Me.NCDBestPrice.SkipForeColorOverride = False
        Me.NCDBestPrice.TabIndex = 286
        Me.NCDBestPrice.Text = "Base Price"
        '
        'NCDMFAON
        '
        Me.NCDMFAON.AutoSize = True
        Me.NCDMFAON.BackColor = System.Drawing.SystemColors.Control
        Me.NCDMFAON.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDMFAON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDMFAON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDMFAON.Location = New System.Drawing.Point(552, 475)
        Me.NCDMFAON.Name = "NCDMFAON"
        Me.NCDMFAON.Size = New System.Drawing.Size(45, 16)
        Me.NCDMFAON.SkipBackColorOverride = False
        Me.NCDMFAON.SkipFontOverride = False
        Me.NCDMFAON.SkipForeColorOverride = False
        Me.NCDMFAON.TabIndex = 285
        Me.NCDMFAON.Text = "MFAON"
        Me.NCDMFAON.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NCDRightBonus
        '
        Me.NCDRightBonus.AutoSize = True
        Me.NCDRightBonus.BackColor = System.Drawing.SystemColors.Control
        Me.NCDRightBonus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDRightBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDRightBonus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDRightBonus.Location = New System.Drawing.Point(552, 163)
        Me.NCDRightBonus.Name = "NCDRightBonus"
        Me.NCDRightBonus.Size = New System.Drawing.Size(66, 16)
        Me.NCDRightBonus.SkipBackColorOverride = False
        Me.NCDRightBonus.SkipFontOverride = False
        Me.NCDRightBonus.SkipForeColorOverride = False
        Me.NCDRightBonus.TabIndex = 284
        Me.NCDRightBonus.Text = "Right Bonus"
        Me.NCDRightBonus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NCDInterestDivident
        '
        Me.NCDInterestDivident.AutoSize = True
        Me.NCDInterestDivident.BackColor = System.Drawing.SystemColors.Control
        Me.NCDInterestDivident.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDInterestDivident.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDInterestDivident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDInterestDivident.Location = New System.Drawing.Point(288, 498)
        Me.NCDInterestDivident.Name = "NCDInterestDivident"
        Me.NCDInterestDivident.Size = New System.Drawing.Size(86, 16)
        Me.NCDInterestDivident.SkipBackColorOverride = False
        Me.NCDInterestDivident.SkipFontOverride = False
        Me.NCDInterestDivident.SkipForeColorOverride = False
        Me.NCDInterestDivident.TabIndex = 283
        Me.NCDInterestDivident.Text = "Interest Divident"
        '
        'NCDEGMAGM
        '
        Me.NCDEGMAGM.AutoSize = True
        Me.NCDEGMAGM.BackColor = System.Drawing.SystemColors.Control
        Me.NCDEGMAGM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDEGMAGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDEGMAGM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDEGMAGM.Location = New System.Drawing.Point(552, 119)
        Me.NCDEGMAGM.Name = "NCDEGMAGM"
        Me.NCDEGMAGM.Size = New System.Drawing.Size(56, 16)
        Me.NCDEGMAGM.SkipBackColorOverride = False
        Me.NCDEGMAGM.SkipFontOverride = False
        Me.NCDEGMAGM.SkipForeColorOverride = False
        Me.NCDEGMAGM.TabIndex = 282
        Me.NCDEGMAGM.Text = "EGMAGM"
        Me.NCDEGMAGM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NCDTickerSelection
        '
        Me.NCDTickerSelection.AutoSize = True
        Me.NCDTickerSelection.BackColor = System.Drawing.SystemColors.Control
        Me.NCDTickerSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDTickerSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDTickerSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDTickerSelection.Location = New System.Drawing.Point(552, 52)
        Me.NCDTickerSelection.Name = "NCDTickerSelection"
        Me.NCDTickerSelection.Size = New System.Drawing.Size(85, 16)
        Me.NCDTickerSelection.SkipBackColorOverride = False
        Me.NCDTickerSelection.SkipFontOverride = False
        Me.NCDTickerSelection.SkipForeColorOverride = False
        Me.NCDTickerSelection.TabIndex = 281
        Me.NCDTickerSelection.Text = "Ticker Selection"
        '
        'NCDMinimumLotQty
        '
        Me.NCDMinimumLotQty.AutoSize = True
        Me.NCDMinimumLotQty.BackColor = System.Drawing.SystemColors.Control
        Me.NCDMinimumLotQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDMinimumLotQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDMinimumLotQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDMinimumLotQty.Location = New System.Drawing.Point(552, 97)
        Me.NCDMinimumLotQty.Name = "NCDMinimumLotQty"
        Me.NCDMinimumLotQty.Size = New System.Drawing.Size(84, 16)
        Me.NCDMinimumLotQty.SkipBackColorOverride = False
        Me.NCDMinimumLotQty.SkipFontOverride = False
        Me.NCDMinimumLotQty.SkipForeColorOverride = False
        Me.NCDMinimumLotQty.TabIndex = 280
        Me.NCDMinimumLotQty.Text = "MinimumLotQty"
        '
        'NCDMarginPercentage
        '
        Me.NCDMarginPercentage.AutoSize = True
        Me.NCDMarginPercentage.BackColor = System.Drawing.SystemColors.Control
        Me.NCDMarginPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDMarginPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDMarginPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDMarginPercentage.Location = New System.Drawing.Point(552, 74)
        Me.NCDMarginPercentage.Name = "NCDMarginPercentage"
        Me.NCDMarginPercentage.SkipBackColorOverride = False
        Me.NCDMarginPercentage.SkipFontOverride = False
        Me.NCDMarginPercentage.SkipForeColorOverride = False
        Me.NCDMarginPercentage.TabIndex = 279
        Me.NCDMarginPercentage.Text = "Margin Percentage"
        '
        'txtNCDBasePrice
        '
        Me.txtNCDBasePrice.BackColor = System.Drawing.Color.White
        Me.txtNCDBasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBasePrice.Location = New System.Drawing.Point(668, 186)
        Me.txtNCDBasePrice.Name = "txtNCDBasePrice"
        Me.txtNCDBasePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBasePrice.TabIndex = 277
        Me.txtNCDBasePrice.Text = ""
        '
        'txtNCDCheckSum
        '
        Me.txtNCDCheckSum.BackColor = System.Drawing.Color.White
        Me.txtNCDCheckSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDCheckSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDCheckSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDCheckSum.Location = New System.Drawing.Point(668, 141)
        Me.txtNCDCheckSum.Name = "txtNCDCheckSum"
        Me.txtNCDCheckSum.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDCheckSum.TabIndex = 275
        Me.txtNCDCheckSum.Text = ""
        '
        'txtNCDEXstyle
        '
        Me.txtNCDEXstyle.BackColor = System.Drawing.Color.White
        Me.txtNCDEXstyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDEXstyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDEXstyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDEXstyle.Location = New System.Drawing.Point(125, 520)
        Me.txtNCDEXstyle.Name = "txtNCDEXstyle"
        Me.txtNCDEXstyle.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDEXstyle.TabIndex = 271
        Me.txtNCDEXstyle.Text = ""
        '
        'txtNCDMFAON
        '
        Me.txtNCDMFAON.BackColor = System.Drawing.Color.White
        Me.txtNCDMFAON.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDMFAON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDMFAON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDMFAON.Location = New System.Drawing.Point(668, 475)
        Me.txtNCDMFAON.Name = "txtNCDMFAON"
        Me.txtNCDMFAON.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDMFAON.TabIndex = 270
        Me.txtNCDMFAON.Text = ""
        '
        'txtNCDRightBonus
        '
        Me.txtNCDRightBonus.BackColor = System.Drawing.Color.White
        Me.txtNCDRightBonus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDRightBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDRightBonus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDRightBonus.Location = New System.Drawing.Point(668, 163)
        Me.txtNCDRightBonus.Name = "txtNCDRightBonus"
        Me.txtNCDRightBonus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDRightBonus.TabIndex = 269
        Me.txtNCDRightBonus.Text = ""
        '
        'txtNCDInterestDivident
        '
        Me.txtNCDInterestDivident.BackColor = System.Drawing.Color.White
        Me.txtNCDInterestDivident.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDInterestDivident.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDInterestDivident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDInterestDivident.Location = New System.Drawing.Point(400, 498)
        Me.txtNCDInterestDivident.Name = "txtNCDInterestDivident"
        Me.txtNCDInterestDivident.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDInterestDivident.TabIndex = 268
        Me.txtNCDInterestDivident.Text = ""
        '
        'txtNCDEGMAGM
        '
        Me.txtNCDEGMAGM.BackColor = System.Drawing.Color.White
        Me.txtNCDEGMAGM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDEGMAGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDEGMAGM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDEGMAGM.Location = New System.Drawing.Point(668, 119)
        Me.txtNCDEGMAGM.Name = "txtNCDEGMAGM"
        Me.txtNCDEGMAGM.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDEGMAGM.TabIndex = 267
        Me.txtNCDEGMAGM.Text = ""
        '
        'txtNCDTickerSelection
        '
        Me.txtNCDTickerSelection.BackColor = System.Drawing.Color.White
        Me.txtNCDTickerSelection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDTickerSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDTickerSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDTickerSelection.Location = New System.Drawing.Point(668, 52)
        Me.txtNCDTickerSelection.Name = "txtNCDTickerSelection"
        Me.txtNCDTickerSelection.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDTickerSelection.TabIndex = 266
        Me.txtNCDTickerSelection.Text = ""
        '
        'txtNCDMinimumLotQty
        '
        Me.txtNCDMinimumLotQty.BackColor = System.Drawing.Color.White
        Me.txtNCDMinimumLotQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDMinimumLotQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDMinimumLotQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDMinimumLotQty.Location = New System.Drawing.Point(668, 97)
        Me.txtNCDMinimumLotQty.Name = "txtNCDMinimumLotQty"
        Me.txtNCDMinimumLotQty.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDMinimumLotQty.TabIndex = 265
        Me.txtNCDMinimumLotQty.Text = ""
        '
        'txtNCDMarginPercentage
        '
        Me.txtNCDMarginPercentage.BackColor = System.Drawing.Color.White
        Me.txtNCDMarginPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDMarginPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDMarginPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDMarginPercentage.Location = New System.Drawing.Point(668, 74)
        Me.txtNCDMarginPercentage.Name = "txtNCDMarginPercentage"
        Me.txtNCDMarginPercentage.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDMarginPercentage.TabIndex = 264
        Me.txtNCDMarginPercentage.Text = ""
        '
        'txtNCDExpiryDate
        '
        Me.txtNCDExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExpiryDate.Location = New System.Drawing.Point(125, 97)
        Me.txtNCDExpiryDate.Name = "txtNCDExpiryDate"
        Me.txtNCDExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExpiryDate.TabIndex = 263
        Me.txtNCDExpiryDate.Text = ""
        '
        'txtNCDIssueStartDate
        '
        Me.txtNCDIssueStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDIssueStartDate.Location = New System.Drawing.Point(401, 30)
        Me.txtNCDIssueStartDate.Name = "txtNCDIssueStartDate"
        Me.txtNCDIssueStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDIssueStartDate.TabIndex = 262
        Me.txtNCDIssueStartDate.Text = ""
        '
        'txtNCDBookClosureStartDate
        '
        Me.txtNCDBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBookClosureStartDate.Location = New System.Drawing.Point(401, 297)
        Me.txtNCDBookClosureStartDate.Name = "txtNCDBookClosureStartDate"
        Me.txtNCDBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBookClosureStartDate.TabIndex = 261
        Me.txtNCDBookClosureStartDate.Text = ""
        '
        'txtNCDNoDeliveryEndDate
        '
        Me.txtNCDNoDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDNoDeliveryEndDate.Location = New System.Drawing.Point(401, 253)
        Me.txtNCDNoDeliveryEndDate.Name = "txtNCDNoDeliveryEndDate"
        Me.txtNCDNoDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDNoDeliveryEndDate.TabIndex = 260
        Me.txtNCDNoDeliveryEndDate.Text = ""
        '
        'txtNCDNoDeliveryStartDate
        '
        Me.txtNCDNoDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDNoDeliveryStartDate.Location = New System.Drawing.Point(401, 230)
        Me.txtNCDNoDeliveryStartDate.Name = "txtNCDNoDeliveryStartDate"
        Me.txtNCDNoDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDNoDeliveryStartDate.TabIndex = 259
        Me.txtNCDNoDeliveryStartDate.Text = ""
        '
        'txtNCDRecordDate
        '
        Me.txtNCDRecordDate.BackColor = System.Drawing.Color.White
        Me.txtNCDRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDRecordDate.Location = New System.Drawing.Point(401, 163)
        Me.txtNCDRecordDate.Name = "txtNCDRecordDate"
        Me.txtNCDRecordDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDRecordDate.TabIndex = 258
        Me.txtNCDRecordDate.Text = ""
        '
        'txtNCDReAdmissionDate
        '
        Me.txtNCDReAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNCDReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDReAdmissionDate.Location = New System.Drawing.Point(400, 141)
        Me.txtNCDReAdmissionDate.Name = "txtNCDReAdmissionDate"
        Me.txtNCDReAdmissionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDReAdmissionDate.TabIndex = 257
        Me.txtNCDReAdmissionDate.Text = ""
        '
        'txtNCDExpulsionDate
        '
        Me.txtNCDExpulsionDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExpulsionDate.Location = New System.Drawing.Point(401, 119)
        Me.txtNCDExpulsionDate.Name = "txtNCDExpulsionDate"
        Me.txtNCDExpulsionDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExpulsionDate.TabIndex = 256
        Me.txtNCDExpulsionDate.Text = ""
        '
        'txtNCDListingDate
        '
        Me.txtNCDListingDate.BackColor = System.Drawing.Color.White
        Me.txtNCDListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDListingDate.Location = New System.Drawing.Point(401, 97)
        Me.txtNCDListingDate.Name = "txtNCDListingDate"
        Me.txtNCDListingDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDListingDate.TabIndex = 255
        Me.txtNCDListingDate.Text = ""
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 552)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        Me.lblMandatory.Visible = False
        '
        'chkNCDAuctionEligibility
        '
        Me.chkNCDAuctionEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCDAuctionEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCDAuctionEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCDAuctionEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCDAuctionEligibility.Location = New System.Drawing.Point(16, 386)
        Me.chkNCDAuctionEligibility.Name = "chkNCDAuctionEligibility"
        Me.chkNCDAuctionEligibility.Size = New System.Drawing.Size(123, 16)
        Me.chkNCDAuctionEligibility.SkipBackColorOverride = False
        Me.chkNCDAuctionEligibility.SkipFontOverride = False
        Me.chkNCDAuctionEligibility.SkipForeColorOverride = False
        Me.chkNCDAuctionEligibility.TabIndex = 252
        Me.chkNCDAuctionEligibility.Text = "* Auction Eligibility"
        '
        'chkNCDSpotEligibility
        '
        Me.chkNCDSpotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCDSpotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCDSpotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCDSpotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCDSpotEligibility.Location = New System.Drawing.Point(16, 342)
        Me.chkNCDSpotEligibility.Name = "chkNCDSpotEligibility"
        Me.chkNCDSpotEligibility.Size = New System.Drawing.Size(123, 16)
        Me.chkNCDSpotEligibility.SkipBackColorOverride = False
        Me.chkNCDSpotEligibility.SkipFontOverride = False
        Me.chkNCDSpotEligibility.SkipForeColorOverride = False
        Me.chkNCDSpotEligibility.TabIndex = 251
        Me.chkNCDSpotEligibility.Text = "* Spot Eligibility"
        '
        'chkNCDOddlotEligibility
        '
        Me.chkNCDOddlotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCDOddlotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCDOddlotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCDOddlotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCDOddlotEligibility.Location = New System.Drawing.Point(16, 297)
        Me.chkNCDOddlotEligibility.Name = "chkNCDOddlotEligibility"
        Me.chkNCDOddlotEligibility.Size = New System.Drawing.Size(122, 16)
        Me.chkNCDOddlotEligibility.SkipBackColorOverride = False
        Me.chkNCDOddlotEligibility.SkipFontOverride = False
        Me.chkNCDOddlotEligibility.SkipForeColorOverride = False
        Me.chkNCDOddlotEligibility.TabIndex = 250
        Me.chkNCDOddlotEligibility.Text = "* Odd Lot Eligibility"
        '
        'chkNCDNormalEligibility
        '
        Me.chkNCDNormalEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCDNormalEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNCDNormalEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNCDNormalEligibility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCDNormalEligibility.Location = New System.Drawing.Point(16, 253)
        Me.chkNCDNormalEligibility.Name = "chkNCDNormalEligibility"
        Me.chkNCDNormalEligibility.Size = New System.Drawing.Size(123, 15)
        Me.chkNCDNormalEligibility.SkipBackColorOverride = False
        Me.chkNCDNormalEligibility.SkipFontOverride = False
        Me.chkNCDNormalEligibility.SkipForeColorOverride = False
        Me.chkNCDNormalEligibility.TabIndex = 249
        Me.chkNCDNormalEligibility.Text = "* Normal Eligibility"
        '
        'txtNCDID
        '
        Me.txtNCDID.BackColor = System.Drawing.Color.White
        Me.txtNCDID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDID.Location = New System.Drawing.Point(80, 952)
        Me.txtNCDID.Name = "txtNCDID"
        Me.txtNCDID.Size = New System.Drawing.Size(56, 20)
        Me.txtNCDID.TabIndex = 190
        Me.txtNCDID.Text = ""
        Me.txtNCDID.Visible = False
        '
        'txtNCDTimestamp1
        '
        Me.txtNCDTimestamp1.BackColor = System.Drawing.Color.White
        Me.txtNCDTimestamp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDTimestamp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDTimestamp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDTimestamp1.Location = New System.Drawing.Point(80, 848)
        Me.txtNCDTimestamp1.Name = "txtNCDTimestamp1"
        Me.txtNCDTimestamp1.Size = New System.Drawing.Size(56, 20)
        Me.txtNCDTimestamp1.TabIndex = 191
        Me.txtNCDTimestamp1.Text = ""
        Me.txtNCDTimestamp1.Visible = False
        '
        'txtNCDLogTime
        '
        Me.txtNCDLogTime.BackColor = System.Drawing.Color.White
        Me.txtNCDLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDLogTime.Location = New System.Drawing.Point(80, 976)
        Me.txtNCDLogTime.Name = "txtNCDLogTime"
        Me.txtNCDLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCDLogTime.TabIndex = 192
        Me.txtNCDLogTime.Text = ""
        Me.txtNCDLogTime.Visible = False
        '
        'txtNCDToken
        '
        Me.txtNCDToken.BackColor = System.Drawing.Color.White
        Me.txtNCDToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDToken.Location = New System.Drawing.Point(125, 8)
        Me.txtNCDToken.Name = "txtNCDToken"
        Me.txtNCDToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDToken.TabIndex = 193
        Me.txtNCDToken.Text = ""
        '
        'txtNCDInstrumentName
        '
        Me.txtNCDInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtNCDInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDInstrumentName.Location = New System.Drawing.Point(125, 30)
        Me.txtNCDInstrumentName.Name = "txtNCDInstrumentName"
        Me.txtNCDInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDInstrumentName.TabIndex = 194
        Me.txtNCDInstrumentName.Text = ""
        '
        'txtNCDSymbol
        '
        Me.txtNCDSymbol.BackColor = System.Drawing.Color.White
        Me.txtNCDSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSymbol.Location = New System.Drawing.Point(125, 52)
        Me.txtNCDSymbol.Name = "txtNCDSymbol"
        Me.txtNCDSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDSymbol.TabIndex = 195
        Me.txtNCDSymbol.Text = ""
        '
        'txtNCDSeries
        '
        Me.txtNCDSeries.BackColor = System.Drawing.Color.White
        Me.txtNCDSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSeries.Location = New System.Drawing.Point(125, 74)
        Me.txtNCDSeries.Name = "txtNCDSeries"
        Me.txtNCDSeries.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDSeries.TabIndex = 196
        Me.txtNCDSeries.Text = ""
        '
        'txtNCDStrikePrice
        '
        Me.txtNCDStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtNCDStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDStrikePrice.Location = New System.Drawing.Point(125, 119)
        Me.txtNCDStrikePrice.Name = "txtNCDStrikePrice"
        Me.txtNCDStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDStrikePrice.TabIndex = 197
        Me.txtNCDStrikePrice.Text = ""
        '
        'txtNCDOptionType
        '
        Me.txtNCDOptionType.BackColor = System.Drawing.Color.White
        Me.txtNCDOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDOptionType.Location = New System.Drawing.Point(125, 141)
        Me.txtNCDOptionType.Name = "txtNCDOptionType"
        Me.txtNCDOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDOptionType.TabIndex = 198
        Me.txtNCDOptionType.Text = ""
        '
        'txtNCDCALevel
        '
        Me.txtNCDCALevel.BackColor = System.Drawing.Color.White
        Me.txtNCDCALevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDCALevel.Location = New System.Drawing.Point(125, 163)
        Me.txtNCDCALevel.Name = "txtNCDCALevel"
        Me.txtNCDCALevel.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDCALevel.TabIndex = 199
        Me.txtNCDCALevel.Text = ""
        '
        'txtNCDPermittedToTrade
        '
        Me.txtNCDPermittedToTrade.BackColor = System.Drawing.Color.White
        Me.txtNCDPermittedToTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDPermittedToTrade.Location = New System.Drawing.Point(125, 186)
        Me.txtNCDPermittedToTrade.Name = "txtNCDPermittedToTrade"
        Me.txtNCDPermittedToTrade.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDPermittedToTrade.TabIndex = 200
        Me.txtNCDPermittedToTrade.Text = ""
        '
        'txtNCDIssuedCapital
        '
        Me.txtNCDIssuedCapital.BackColor = System.Drawing.Color.White
        Me.txtNCDIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDIssuedCapital.Location = New System.Drawing.Point(125, 208)
        Me.txtNCDIssuedCapital.Name = "txtNCDIssuedCapital"
        Me.txtNCDIssuedCapital.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDIssuedCapital.TabIndex = 201
        Me.txtNCDIssuedCapital.Text = ""
        '
        'txtNCDWarningPercent
        '
        Me.txtNCDWarningPercent.BackColor = System.Drawing.Color.White
        Me.txtNCDWarningPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDWarningPercent.Location = New System.Drawing.Point(668, 7)
        Me.txtNCDWarningPercent.Name = "txtNCDWarningPercent"
        Me.txtNCDWarningPercent.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDWarningPercent.TabIndex = 202
        Me.txtNCDWarningPercent.Text = ""
        '
        'txtNCDFreezePercent
        '
        Me.txtNCDFreezePercent.BackColor = System.Drawing.Color.White
        Me.txtNCDFreezePercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDFreezePercent.Location = New System.Drawing.Point(668, 30)
        Me.txtNCDFreezePercent.Name = "txtNCDFreezePercent"
        Me.txtNCDFreezePercent.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDFreezePercent.TabIndex = 203
        Me.txtNCDFreezePercent.Text = ""
        '
        'txtNCDCreditRating
        '
        Me.txtNCDCreditRating.BackColor = System.Drawing.Color.White
        Me.txtNCDCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDCreditRating.Location = New System.Drawing.Point(125, 230)
        Me.txtNCDCreditRating.Name = "txtNCDCreditRating"
        Me.txtNCDCreditRating.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDCreditRating.TabIndex = 204
        Me.txtNCDCreditRating.Text = ""
        '
        'txtNCDNormalStatus
        '
        Me.txtNCDNormalStatus.BackColor = System.Drawing.Color.White
        Me.txtNCDNormalStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDNormalStatus.Location = New System.Drawing.Point(125, 275)
        Me.txtNCDNormalStatus.Name = "txtNCDNormalStatus"
        Me.txtNCDNormalStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDNormalStatus.TabIndex = 205
        Me.txtNCDNormalStatus.Text = ""
        '
        'txtNCDOddlotStatus
        '
        Me.txtNCDOddlotStatus.BackColor = System.Drawing.Color.White
        Me.txtNCDOddlotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDOddlotStatus.Location = New System.Drawing.Point(125, 319)
        Me.txtNCDOddlotStatus.Name = "txtNCDOddlotStatus"
        Me.txtNCDOddlotStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDOddlotStatus.TabIndex = 206

    End Sub

End Class
