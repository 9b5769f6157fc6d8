' Sets up the TradingRights user control, a GUI.cmpUserControl, and declares its state and
' on-screen controls. The constructor lets the base class initialize first and then calls
' InitializeComponent. Dispose releases the designer component container before the base cleanup
' runs. The fields hold record, search, server and utility helper objects, Long identifiers,
' Boolean mode flags and a fixed table of Y/N strings. None of these declarations contains logic,
' so each value starts at the language default or at the initializer written beside it.
Imports UserConfiguration.ListTradingRights
Imports Constants.Constants
Imports Constants.Global_Enums
Imports Utilities.Utils
Imports GUI
Imports Search
Imports Utilities.UtilitiesHelper
Imports DataForStocks

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Global declarations "
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' These Long fields stay at 0 until assigned, so 0 is the value read before any identifier,
    ''' type, level or group has been set.
    ''' </summary>
    Private mlngId As Long
    Private mobjFrmUserSearch As frmUserSearch
    Private mlngTRGType As Long
    Private mlngTRGBrokerId As Long
    Private mlngUserLevel As Long
    Private mlngSecurityGroup As Long
    Private mobjFrmProfileSearch As Search.frmProfileSearch
    ''' <summary>
    ''' Holds 26 twelve-character Y/N strings, because the bound 25 gives indices 0 to 25. Visual
    ''' Basic rejects an initializer whose element count differs from the declared bound, so adding
    ''' or removing a string also means changing 25. The first 13 strings begin with Y, and the last
    ''' 13 repeat them with that first character set to N (YYYYYNYYNYYY pairs with NYYYYNYYNYYY), so
    ''' the first position varies independently of the other eleven. Wherever the second character
    ''' is N, every later character is N as well.
    ''' </summary>
    Private arrValidCombination() As String = New String(25) {"YYYYYNYYNYYY", "YYYYNNNYYNNN", "YYNYYNNYNNNN", _
                                                              "YYNYYNYYNYYY", "YYNYNNNYYNNN", "YYNNNYNNNNNN", _
                                                              "YYYYYNNNNNNN", "YYNYYNNNNNNN", "YYYYNNNNNNNN", _
                                                              "YYNYNNNNNNNN", "YYYNNNNNNNNN", "YYNNNNNNNNNN", _
                                                              "YNNNNNNNNNNN", _
                                                               "NYYYYNYYNYYY", "NYYYNNNYYNNN", "NYNYYNNYNNNN", _
                                                               "NYNYYNYYNYYY", "NYNYNNNYYNNN", "NYNNNYNNNNNN", _
                                                               "NYYYYNNNNNNN", "NYNYYNNNNNNN", "NYYYNNNNNNNN", _
                                                               "NYNYNNNNNNNN", "NYYNNNNNNNNN", "NYNNNNNNNNNN", _
                                                               "NNNNNNNNNNNN"}

    ''' <summary>
    ''' Like the other Boolean fields here without an initializer, these flags start False and keep
    ''' their values for the life of the control.
    ''' </summary>
    Private mblnLoading As Boolean
    Private mblnFillingFromSearch As Boolean
    Private mblnFillingOnEdit As Boolean
    Private mblnMDIChild As Boolean
    Private mobjCallingForm As Form
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As Form
    Private mobjUtilityConnParameters As UtilityConnParameters
    Private mobjUtilityScript As UtilityScript
    Private mobjUtilityEMS As UtilityEMS
    Private mobjListTradingRights As ListTradingRights
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' Starts at -1, which lies outside any zero-based list index, so it cannot equal a real item
    ''' index until a valid one is stored.
    ''' </summary>
    Private mintPreviousIndex As Integer = -1
    ''' <summary>
    ''' These two flags start True, unlike the other Boolean fields in the class.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    ''' <summary>
    ''' Typed by interface, so any form that implements Search.ISearchedScriptSearchForm can be held
    ''' here.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm

#End Region

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' MyBase.New runs first so the inherited control is ready. Every control field below is
    ''' Nothing until it is assigned, so nothing should touch those fields before
    ''' InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call (disposing True) touches the components container, and on
        ' the finalizer path managed objects are left alone. The Nothing check covers a control
        ' that has no container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs in every case, after the local cleanup, so the inherited control
        ' releases its own resources last.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents, so assigning one moves any Handles-clause handlers to
    ''' the new instance, and they stop firing for the old one.
    ''' </summary>
    Friend WithEvents txtTRGUSID As GUI.cmpTextbox
    Friend WithEvents cboTRGExchange As GUI.cmpCombobox
    Friend WithEvents cboTRGSegment As GUI.cmpCombobox
    Friend WithEvents grpTRGPermissions As GUI.cmpGroupBox
    Friend WithEvents chkCancelForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtTRGFIELD4 As cmpTextbox
    Friend WithEvents txtTRGFIELD1 As cmpTextbox
    Friend WithEvents txtTRGFIELD3 As cmpTextbox
    Friend WithEvents txtTRGFIELD2 As cmpTextbox
    Friend WithEvents txtTRGOptionType As cmpTextbox
    Friend WithEvents txtTRGStrikePrice As cmpTextbox
    Friend WithEvents txtTRGInstrumentName As cmpTextbox
    Friend WithEvents txtTRGType As cmpTextbox
    Friend WithEvents txtTRGBRID As cmpTextbox
    Friend WithEvents txtTRGUserLevel As cmpTextbox
    Friend WithEvents txtTRGSecurityGroup As cmpTextbox
    Friend WithEvents lblTRGFIELD2 As cmpLabel
    Friend WithEvents lblTRGFIELD1 As cmpLabel
    Friend WithEvents lblTRGFIELD3 As cmpLabel
    Friend WithEvents lblTRGFIELD4 As cmpLabel
    Friend WithEvents lblOptionType As cmpLabel
    Friend WithEvents lblInstName As cmpLabel
    Friend WithEvents lblExpiryDate As cmpLabel
    Friend WithEvents lblStrikePrice As cmpLabel
    Friend WithEvents lblTRGType As cmpLabel
    Friend WithEvents lblTRGBRID As cmpLabel
    ''' <summary>
    ''' This field and dtpTRGValidTill use stock Windows Forms types rather than the GUI wrapper
    ''' controls used by most fields here.
    ''' </summary>
    Friend WithEvents lbxTRGOrderType As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblTRGSeries As GUI.cmpLabel
    Friend WithEvents lblCategory As GUI.cmpLabel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents btnFindContract As GUI.cmpButton
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblLevel As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents cboTRGCategory As GUI.cmpCombobox
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents chkSelectALL As GUI.cmpCheckbox
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents chkProOrdersAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBroadcastAllowed As GUI.cmpCheckbox
    Friend WithEvents lblOtherPermissions As GUI.cmpLabel
    Friend WithEvents cboUserLevel As GUI.cmpCombobox
    Friend WithEvents txtTRGPFID As GUI.cmpTextbox
    Friend WithEvents txtTRGSeries As GUI.cmpTextbox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents dtpTRGValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTRGExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblOtherUsers As GUI.cmpLabel
    Friend WithEvents lblSelf As GUI.cmpLabel
    Friend WithEvents cboTRGMarket As GUI.cmpCombobox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents txtTRGSymbol As GUI.cmpTextbox
#End Region

End Class
