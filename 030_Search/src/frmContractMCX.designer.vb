Partial Class frmContractMCX
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngMCXContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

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
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtMCExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtMCStrikePrice As GUI.cmpTextbox

    Friend WithEvents txtMCDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCTenderEndDate As GUI.cmpTextbox
    Friend WithEvents lblMCTenderBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCTenderSellMargin As GUI.cmpLabel
    Friend WithEvents txtMCTenderStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCEndDate As GUI.cmpTextbox
    Friend WithEvents lblMCDeliveryBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCDeliverySellMargin As GUI.cmpLabel
    Friend WithEvents txtMCLimitOnlyAllOwn As GUI.cmpTextbox
    Friend WithEvents txtMCLimitOnlyAllClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitForAllClient As GUI.cmpTextbox
    Friend WithEvents txtMCStartDate As GUI.cmpTextbox
    Friend WithEvents lblMCLimitForAllClient As GUI.cmpLabel
    Friend WithEvents txtMCMarginIndicator As GUI.cmpTextbox
    Friend WithEvents lblMCLimitOnlyAllClient As GUI.cmpLabel
    Friend WithEvents txtMCRegularBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCRegularSellMargin As GUI.cmpTextbox
    Friend WithEvents lblMCLimitOnlyAllOwn As GUI.cmpLabel
    Friend WithEvents txtMCSpecialBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCSpecialSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCDeliverySellMargin As GUI.cmpTextbox
    Friend WithEvents LBLMCStartDate As GUI.cmpLabel
    Friend WithEvents lblMCEndDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderStartDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerOwn As GUI.cmpLabel
    Friend WithEvents txtMCLimitPerClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitPerOwn As GUI.cmpTextbox
    Friend WithEvents chkMCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblMCDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents txtMCRemarks As GUI.cmpTextbox
    Friend WithEvents txtMCID As GUI.cmpTextbox
    Friend WithEvents txtMCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtMCRowState As GUI.cmpTextbox
    Friend WithEvents txtMCField4 As GUI.cmpTextbox
    Friend WithEvents txtMCField3 As GUI.cmpTextbox
    Friend WithEvents txtMCField2 As GUI.cmpTextbox
    Friend WithEvents lblMCMarginIndicator As GUI.cmpLabel
    Friend WithEvents lblMCRegularBuyMargin As GUI.cmpLabel
    Friend WithEvents txtMCField1 As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMCRegularSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCSpecialBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCFarMonthContract As GUI.cmpLabel
    Friend WithEvents txtMCFarMonthContract As GUI.cmpTextbox
    Friend WithEvents txtMCNearMonthContract As GUI.cmpTextbox
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblMCNearMonthContract As GUI.cmpLabel
    Friend WithEvents txtMCPriceTick As GUI.cmpTextbox
    Friend WithEvents txtMCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtMCQuotationMetric As GUI.cmpTextbox
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtMCQuotationUnit As GUI.cmpTextbox
    Friend WithEvents txtMCSpecification As GUI.cmpTextbox
    Friend WithEvents lblMCPriceTick As GUI.cmpLabel
    Friend WithEvents txtMCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents txtMCMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents lblMCBoardLot As GUI.cmpLabel
    Friend WithEvents lblMCQuotationMetric As GUI.cmpLabel
    Friend WithEvents lblMCQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblMCContractDescription As GUI.cmpLabel
    Friend WithEvents txtMCContractDescription As GUI.cmpTextbox
    Friend WithEvents txtMCBasePrice As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents txtMCCommodityGroup As GUI.cmpTextbox
    Friend WithEvents txtMCMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents txtMCPriceDenominator As GUI.cmpTextbox
    Friend WithEvents lblMCBasePrice As GUI.cmpLabel
    Friend WithEvents lblMCCommodityGroup As GUI.cmpLabel
    Friend WithEvents txtMCCommodityAsset As GUI.cmpTextbox
    Friend WithEvents lblMCCommodityAsset As GUI.cmpLabel
    Friend WithEvents txtMCUnderlyingAsset As GUI.cmpTextbox
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents txtMCInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblUnderlyingAsset As GUI.cmpLabel
    Friend WithEvents lblMCOptionType As GUI.cmpLabel
    Friend WithEvents lblMCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents lblMCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblMCContractCode As GUI.cmpLabel
    Friend WithEvents lblMCInstrumentName As GUI.cmpLabel
    Friend WithEvents txtMCPriceNumerator As GUI.cmpTextbox
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblMCBandhaniRange As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents lnlMCToken As GUI.cmpLabel
    Friend WithEvents txtMCContractCode As GUI.cmpTextbox
    Friend WithEvents txtMCToken As GUI.cmpTextbox
    Friend WithEvents tapMCXContract As GUI.cmpTabPage
    Friend WithEvents txtMCBandhaniRange As GUI.cmpTextbox
    Friend WithEvents lblMCSpecialSellMargin As GUI.cmpLabel
    Friend WithEvents txtMCOptionType As GUI.cmpTextbox

End Class
