Partial Class frmContractNorvevoCurrency
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNORVEVOContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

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
    Friend WithEvents tapNORVEVOContract As GUI.cmpTabPage
    Friend WithEvents txtNCCID As GUI.cmpTextbox
    Friend WithEvents txtNCCTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCCSeries As GUI.cmpTextbox
    Friend WithEvents txtNCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtNCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCCSCID As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCCROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtNCCLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents NCCToken As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNCCPurpose As GUI.cmpTextbox
    Friend WithEvents txtNCCExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCCIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCCAssetToken As GUI.cmpTextbox
    Friend WithEvents txtNCCAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCCOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCCName As GUI.cmpTextbox
    Friend WithEvents NCCInstrumentName As GUI.cmpLabel
    Friend WithEvents NCCSymbol As GUI.cmpLabel
    Friend WithEvents NCCSeries As GUI.cmpLabel
    Friend WithEvents NCCExpiryDate As GUI.cmpLabel
    Friend WithEvents NCCStrikePrice As GUI.cmpLabel
    Friend WithEvents NCCOptionType As GUI.cmpLabel
    Friend WithEvents NCCCALevel As GUI.cmpLabel
    Friend WithEvents NCCPermittedToTrade As GUI.cmpLabel
    Friend WithEvents txtNCCTickSize As GUI.cmpTextbox
    Friend WithEvents NCCIssuedCapital As GUI.cmpLabel
    Friend WithEvents NCCWarningPercent As GUI.cmpLabel
    Friend WithEvents NCCFreezePercent As GUI.cmpLabel
    Friend WithEvents NCCCreditRating As GUI.cmpLabel
    Friend WithEvents NCCNormalStatus As GUI.cmpLabel
    Friend WithEvents NCCOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCCSpotStatus As GUI.cmpLabel
    Friend WithEvents NCCAuctionStatus As GUI.cmpLabel
    Friend WithEvents txtNCCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNCCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents NCCIssueRate As GUI.cmpLabel
    Friend WithEvents NCCIssueStartDate As GUI.cmpLabel
    Friend WithEvents NCCIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCCBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCCTickSize As GUI.cmpLabel
    Friend WithEvents NCCName As GUI.cmpLabel
    Friend WithEvents NCCExpulsionDate As GUI.cmpLabel
    Friend WithEvents txtNCCCALevel As GUI.cmpTextbox
    Friend WithEvents NCCReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCCRecordDate As GUI.cmpLabel
    Friend WithEvents NCCLowPriceRange As GUI.cmpLabel
    Friend WithEvents NCCHighPriceRange As GUI.cmpLabel
    Friend WithEvents NCCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCCEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCCExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCCExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCCOldToken As GUI.cmpLabel
    Friend WithEvents txtNCCOptionType As GUI.cmpTextbox
    Friend WithEvents NCCAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCCAssetName As GUI.cmpLabel
    Friend WithEvents NCCAssetToken As GUI.cmpLabel
    Friend WithEvents NCCIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCCExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCCPurpose As GUI.cmpLabel
    Friend WithEvents txtNCCExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNCCContractToken As GUI.cmpTextbox
    Friend WithEvents txtNCCInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCCContractMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCCOptRangeLowPrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptRangeHighPrice As GUI.cmpTextbox
    Friend WithEvents chkNCCEligibilityAuctionMarket As GUI.cmpCheckbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents NORVEVOInterestPayment As GUI.cmpLabel
    Friend WithEvents chkNCCEligibilitySpotMarket As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityOddLot As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityNormalMarket As GUI.cmpCheckbox
    Friend WithEvents txtNCCTradingStatusNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusOddLot As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusSpotMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusAuvtionMarket As GUI.cmpTextbox
    Friend WithEvents txtNORVEVOCorporatePurposeIntrestDividend As GUI.cmpTextbox
    Friend WithEvents txtNCCEligibilityNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCWarningQty As GUI.cmpTextbox
    Friend WithEvents txtNCCVolFreezeQty As GUI.cmpTextbox
    Friend WithEvents txtNCCBoardLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCCUnderlyingAssetSymbol As GUI.cmpTextbox
    Friend WithEvents NCCAdmissionDate As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD1 As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
End Class
