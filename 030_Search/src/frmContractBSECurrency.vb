' Declares a Windows form, derived from GUI.cmpForm, for searching and viewing currency contracts.
' A find panel holds symbol, instrument name, expiry date, option type and token inputs with find
' and clear buttons, and a list view shows contracts. A tab page holds text boxes for one
' contract's fields, such as the token, strike price, tick size, series codes and audit columns.
' Construction runs the designer setup and then a custom setup. Private fields keep a record
' helper, a contract id, a selected column index and three helper objects that the form reuses.
Imports System.Data.SqlClient
Imports Constants
Imports System.Math
Imports RecordSplitter.RecordHelper


Partial Public Class frmContractBSECurrency
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The designer call runs first so that the controls exist before InitializeComponentCustom
    ''' runs; calling the custom setup first would leave the WithEvents fields Nothing while it
    ''' runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call (disposing True); on the
        ' finalizer path other managed objects may already be finalized, so they are left alone.
        If disposing Then
            ' The components container can be Nothing when the designer added no non-visual
            ' components, so it is checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths so that its window handle and child controls are
        ' released whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls, and assigning a new
    ''' instance to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabBSECurrency As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' The txtBCC text boxes below make up the contract detail tab, one box per stored contract
    ''' field, including creation and last-update audit values.
    ''' </summary>
    Friend WithEvents txtBCCID As GUI.cmpTextbox
    Friend WithEvents txtBCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtBCCToken As GUI.cmpTextbox
    Friend WithEvents txtBCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents BCCToken As GUI.cmpLabel
    Friend WithEvents BCCInstrumentName As GUI.cmpLabel
    Friend WithEvents BCCSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtBCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tabBSECurrencyContract As GUI.cmpTabPage
    Friend WithEvents txtBCCSeriesCode As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetCode As GUI.cmpTextbox
    Friend WithEvents lblProductId As GUI.cmpLabel
    Friend WithEvents txtBCCProductId As GUI.cmpTextbox
    Friend WithEvents txtBCCProductType As GUI.cmpTextbox
    Friend WithEvents lblAssetType As GUI.cmpLabel
    Friend WithEvents lblProductCode As GUI.cmpLabel
    Friend WithEvents lblBCCAssetCode As GUI.cmpLabel
    Friend WithEvents lblProductType As GUI.cmpLabel
    Friend WithEvents lblAssetId As GUI.cmpLabel
    Friend WithEvents txtBCCOptionStyle As GUI.cmpTextbox
    Friend WithEvents txtBCCField1 As GUI.cmpTextbox
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtBCCField2 As GUI.cmpTextbox
    Friend WithEvents txtBCCField3 As GUI.cmpTextbox
    Friend WithEvents lblBCCStrikePrice As GUI.cmpLabel
    Friend WithEvents txtBCCField4 As GUI.cmpTextbox
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents lblBCCOptionType As GUI.cmpLabel
    Friend WithEvents txtBCCStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCSequenceId As GUI.cmpTextbox
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblBCCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblContractMonth As GUI.cmpLabel
    Friend WithEvents txtBCCTradingUnit As GUI.cmpTextbox
    Friend WithEvents txtBCCPQFactor As GUI.cmpTextbox
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents txtBCCSettlementType As GUI.cmpTextbox
    Friend WithEvents lblNearMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblBCCTickSize As GUI.cmpLabel
    Friend WithEvents txtBCCDecimalLocator As GUI.cmpTextbox
    Friend WithEvents lblFarMonthSeriesId As GUI.cmpLabel
    Friend WithEvents txtBCCContractMonth As GUI.cmpTextbox
    Friend WithEvents lblBCCExerciseStartDate As GUI.cmpLabel
    Friend WithEvents lblDecimalLocator As GUI.cmpLabel
    Friend WithEvents txtBCCFarMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents txtBCCNearMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents lblPriceQuotationFactor As GUI.cmpLabel
    Friend WithEvents txtBCCCallPut As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents txtBCCInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtBCBCCultiplier As GUI.cmpTextbox
    Friend WithEvents txtBCCSeriesName As GUI.cmpTextbox
    Friend WithEvents txtBCCMarketLot As GUI.cmpTextbox
    Friend WithEvents txtBCCSeriesType As GUI.cmpTextbox
    Friend WithEvents txtBCCScriptId As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetType As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetId As GUI.cmpTextbox
    Friend WithEvents txtBCCProductCode As GUI.cmpTextbox
    Friend WithEvents lblBCBCCarketLot As GUI.cmpLabel
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents txtBSEilingDepth As GUI.cmpTextbox
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblSeriesType As GUI.cmpLabel

    ''' <summary>
    ''' Together with the RecordSplitter.RecordHelper import, which lets its shared members be
    ''' called without qualification, this instance gives the form access to that helper's record
    ''' members.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' A Long field starts at 0 and stays 0 until a contract id is stored in it.
    ''' </summary>
    Private mlngBSECurrencyContractId As Long
    ''' <summary>
    ''' Starts at 0, the first column index, until it is assigned.
    ''' </summary>
    Private mintSelectedCol As Integer

    ''' <summary>
    ''' None of the three helper objects is created in this class's code shown here, so each stays
    ''' Nothing until assigned, and calling a member on one before that raises a
    ''' NullReferenceException.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

End Class
