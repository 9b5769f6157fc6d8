Partial Class RightsLimits
    Inherits GUI.cmpUserControl

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngId As Long = -1
    Private mstrCallerName As String
    Private mintLevel As Integer
    Private mobjFrmUserSearch As Search.frmUserSearch
    Private mobjFrmProfileSearch As Search.frmProfileSearch
    Private mblnLoaded As Boolean
    Private mblnFillingFromSearch As Boolean
    Private mblnMDIChild As Boolean
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjListRightLimits As ListRightLimits
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mblnProfileVisible As Boolean
    Private mintPreviousIndex As Integer = -1
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm
    Private mblnFillingOnEdit As Boolean

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblRLType As GUI.cmpLabel
    Friend WithEvents lblRLBRID As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents txtRLType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtRLUserLevel As GUI.cmpTextbox
    Friend WithEvents txtRLBRID As GUI.cmpTextbox
    Friend WithEvents txtRLInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtRLStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtRLOptionType As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD2 As GUI.cmpTextbox
    Friend WithEvents lblRLFIELD2 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD1 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD3 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD4 As GUI.cmpLabel
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents txtRLSellOutstandingAmount As GUI.cmpTextbox
    Friend WithEvents cboRLCategory As GUI.cmpCombobox
    Friend WithEvents pnlRightsControls As GUI.cmpPanel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents btnSelectContract As GUI.cmpButton
    Friend WithEvents lblRLPercentage As GUI.cmpLabel
    Friend WithEvents lblRLLimitPercentage As GUI.cmpLabel
    Friend WithEvents chkRLSellOutstandingAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTotalSellAmount As GUI.cmpCheckbox
    Friend WithEvents txtRLTotalBuyAmount As GUI.cmpTextbox
    Friend WithEvents pnlSecurity As GUI.cmpPanel
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents chkRLTotalBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLNetExposure As GUI.cmpCheckbox
    Friend WithEvents txtRLBuyOutstandingAmount As GUI.cmpTextbox
    Friend WithEvents chkRLGrossExposur As GUI.cmpCheckbox
    Friend WithEvents chkRLTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyOutStandingAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLSellAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTradeNetExposure As GUI.cmpCheckbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents chkRLTradeGrossExposure As GUI.cmpCheckbox
    Friend WithEvents txtRLSellAmount As GUI.cmpTextbox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents txtRLTotalSellAmount As GUI.cmpTextbox
    Friend WithEvents chkRLTradeTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents txtRLBuyAmount As GUI.cmpTextbox
    Friend WithEvents txtRLMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents dtpRLValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRLPFID As GUI.cmpTextbox
    Friend WithEvents lbxRLOrderType As System.Windows.Forms.ListBox
    Friend WithEvents lblRLMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblRLMarket As GUI.cmpLabel
    Friend WithEvents cboRLMarket As GUI.cmpCombobox
    Friend WithEvents txtRLTradeNetExposure As GUI.cmpTextbox
    Friend WithEvents txtRLUSID As GUI.cmpTextbox
    Friend WithEvents chkDefault As GUI.cmpCheckbox
    Friend WithEvents txtRLMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtRLGrossExposure As GUI.cmpTextbox
    Friend WithEvents optUserGroup As GUI.cmpRadioButton
    Friend WithEvents optUser As GUI.cmpRadioButton
    Friend WithEvents txtRLTradeTurnoverLimit As GUI.cmpTextbox
    Friend WithEvents lblTradeNetExposure As GUI.cmpLabel
    Friend WithEvents grpLevel As GUI.cmpGroupBox
    Friend WithEvents lblGrossExposure As GUI.cmpLabel
    Friend WithEvents grpRLPermissions As GUI.cmpGroupBox
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents cboUserProfileLevel As GUI.cmpCombobox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents lblCategory As GUI.cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents txtRLExpiryDate As GUI.cmpTextbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents txtRLSecurityGroup As GUI.cmpTextbox
    Friend WithEvents txtRLSymbol As GUI.cmpTextbox
    Friend WithEvents txtRLSeries As GUI.cmpTextbox
    Friend WithEvents lblRLBuyAmount As GUI.cmpLabel
    Friend WithEvents lblRLNetExposure As GUI.cmpLabel
    Friend WithEvents lblRLTurnoverLimit As GUI.cmpLabel
    Friend WithEvents lblTradeGrossExposure As GUI.cmpLabel
    Friend WithEvents cboRLExchange As GUI.cmpCombobox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblRLTradeTurnoverLimit As GUI.cmpLabel
    Friend WithEvents lblRLMaxOrderQuantity As GUI.cmpLabel
    Friend WithEvents lblRLSellAmount As GUI.cmpLabel
    Friend WithEvents lblRLTotalSellAmount As GUI.cmpLabel
    Friend WithEvents lblRLTotalBuyAmount As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents lblRLSellOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents txtRLNetExposure As GUI.cmpTextbox
    Friend WithEvents txtRLTradeGrossExposure As GUI.cmpTextbox
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents cboRLSegment As GUI.cmpCombobox
    Friend WithEvents txtRLTurnoverLimit As GUI.cmpTextbox
    Friend WithEvents chkCancelForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationForOtherAllowed As GUI.cmpCheckbox
End Class
