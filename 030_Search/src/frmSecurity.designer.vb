Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    Friend WithEvents txtNSCAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNSCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNSCNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNSCOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCPurpose As GUI.cmpTextbox
    Friend WithEvents txtNSCWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNSCToken As GUI.cmpTextbox

    Friend WithEvents chkNSCMinimumFill As GUI.cmpCheckbox
    Friend WithEvents chkNSCAON As GUI.cmpCheckbox

    Friend WithEvents cboNSCInstrumentType As GUI.cmpButton

    Friend WithEvents lblNSCPurpose As GUI.cmpLabel
    Friend WithEvents lblNSCToken As GUI.cmpLabel
    Friend WithEvents lblNSCSymbol As GUI.cmpLabel
    Friend WithEvents lblNSCSeries As GUI.cmpLabel
    Friend WithEvents lblNSCInstrumentType As GUI.cmpLabel
    Friend WithEvents lblNSCPermittedToTrade As GUI.cmpLabel
    Friend WithEvents lblNSCIssuedCapital As GUI.cmpLabel
    Friend WithEvents lblNSCWarningPercent As GUI.cmpLabel
    Friend WithEvents lblNSCFreezePercent As GUI.cmpLabel
    Friend WithEvents lblNSCCreditRating As GUI.cmpLabel
    Friend WithEvents lblNSCNormalStatus As GUI.cmpLabel
    Friend WithEvents lblNSCOddlotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCSpotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCAuctionStatus As GUI.cmpLabel
    Friend WithEvents lblNSCIssueRate As GUI.cmpLabel
    Friend WithEvents lblNSCIssueStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCInterestPayment As GUI.cmpLabel
    Friend WithEvents lblNSCIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents lblNSCBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents lblNSCTickSize As GUI.cmpLabel
    Friend WithEvents lblNSCName As GUI.cmpLabel
    Friend WithEvents lblNSCListingDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpulsionDate As GUI.cmpLabel
    Friend WithEvents lblNSCReAdmissionDate As GUI.cmpLabel
    Friend WithEvents lblNSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCEligibilityIndicators As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCRemarks As GUI.cmpLabel
    Friend WithEvents lblNSCSCID As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD1 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD4 As GUI.cmpLabel

    Friend WithEvents lblBSCSpotEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCSpotStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureStartDate As GUI.cmpLabel
    Friend WithEvents txtBSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents lblBSCFIELD4 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblBSCFaceValue As GUI.cmpLabel
    Friend WithEvents lblBSCRating As GUI.cmpLabel
    Friend WithEvents lblBSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCDividendFinancialYear As GUI.cmpLabel
    Friend WithEvents lblBSCISIN As GUI.cmpLabel
    Friend WithEvents lblBSCExDateD As GUI.cmpLabel
    Friend WithEvents lblBSCExDateB As GUI.cmpLabel
    Friend WithEvents lblBSCExDateR As GUI.cmpLabel
    Friend WithEvents lblBSCBitWiseInfo As GUI.cmpLabel
    Friend WithEvents lblBSCSellSpecificationMargin As GUI.cmpLabel
    Friend WithEvents lblBSCBuySpecificationMargin As GUI.cmpLabel
End Class
