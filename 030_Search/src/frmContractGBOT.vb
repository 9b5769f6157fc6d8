' Declares one part of the frmContractGBOT form, which derives from GUI.cmpForm: its labels, text
' boxes, panels, tabs, buttons, splitter and list, the form's working fields, its constructor and
' its disposal. The control fields are only declared here and are filled by the designer setup the
' constructor calls. The constructor must run InitializeComponent before
' InitializeComponentCustom, so the custom step finds the controls already built. Dispose releases
' the designer container before handing off to the base form. Option Explicit On makes every
' variable in the class need a declaration.
Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports RecordSplitter.HashConstants
Imports RecordSplitter
Imports System.ComponentModel
Imports DatabaseConnection

Imports Constants
Imports Utilities.UtilitiesHelper
Imports System.Data.Common
Imports System.Collections.Generic
Imports Utilities.BatchHelper
Imports Search.BaseClass

Partial Public Class frmContractGBOT
    Inherits GUI.cmpForm

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this class bind to these controls, and
    ''' assigning a new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblGBInstrumentName As GUI.cmpLabel
    Friend WithEvents lnlGBToken As GUI.cmpLabel
    Friend WithEvents txtGBContractCode As GUI.cmpTextbox
    Friend WithEvents txtGBToken As GUI.cmpTextbox
    Friend WithEvents tapGBOTContract As GUI.cmpTabPage
    Friend WithEvents txtGBOptionType As GUI.cmpTextbox
    Friend WithEvents lblGBExpiryDate As GUI.cmpLabel
    Friend WithEvents lblGBStrikePrice As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents lblGBOptionType As GUI.cmpLabel
    Friend WithEvents lblGBLimitPerOwn As GUI.cmpLabel
    Friend WithEvents lblGBLimitPerClient As GUI.cmpLabel
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents txtGBInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblUnderlyingAsset As GUI.cmpLabel
    Friend WithEvents txtGBUnderlyingAsset As GUI.cmpTextbox
    Friend WithEvents lblGBCommodityAsset As GUI.cmpLabel
    Friend WithEvents lblGBLimitOnlyAllOwn As GUI.cmpLabel
    Friend WithEvents txtGBCommodityAsset As GUI.cmpTextbox
    Friend WithEvents lblGBCommodityGroup As GUI.cmpLabel
    Friend WithEvents lblGBBasePrice As GUI.cmpLabel
    Friend WithEvents txtGBCommodityGroup As GUI.cmpTextbox
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents txtGBBasePrice As GUI.cmpTextbox
    Friend WithEvents txtGBContractDescription As GUI.cmpTextbox
    Friend WithEvents lblGBContractDescription As GUI.cmpLabel
    Friend WithEvents lblGBQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblGBQuotationMetric As GUI.cmpLabel
    Friend WithEvents txtGBStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblGBBoardLot As GUI.cmpLabel
    Friend WithEvents lblGBLimitOnlyAllClient As GUI.cmpLabel
    Friend WithEvents txtGBExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblGBPriceTick As GUI.cmpLabel
    Friend WithEvents lblGBLimitForAllClient As GUI.cmpLabel
    Friend WithEvents txtGBLimitForAllClient As GUI.cmpTextbox
    Friend WithEvents txtGBLimitOnlyAllClient As GUI.cmpTextbox
    Friend WithEvents txtGBQuotationUnit As GUI.cmpTextbox
    Friend WithEvents txtGBLimitOnlyAllOwn As GUI.cmpTextbox
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtGBQuotationMetric As GUI.cmpTextbox
    ''' <summary>
    ''' This is the standard Windows Forms ListView rather than a GUI wrapper type, so it has only
    ''' ListView members and none that the cmp controls add.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblGBDeliverySellMargin As GUI.cmpLabel
    Friend WithEvents lblGBDeliveryBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBTenderSellMargin As GUI.cmpLabel
    Friend WithEvents lblGBTenderBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBSpecialSellMargin As GUI.cmpLabel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtGBDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtGBDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtGBTenderEndDate As GUI.cmpTextbox
    Friend WithEvents txtGBTenderStartDate As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtGBEndDate As GUI.cmpTextbox
    Friend WithEvents txtGBStartDate As GUI.cmpTextbox
    Friend WithEvents txtGBMarginIndicator As GUI.cmpTextbox
    Friend WithEvents txtGBRegularBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBRegularSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBSpecialBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBSpecialSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBTenderBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBTenderSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBDeliveryBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBDeliverySellMargin As GUI.cmpTextbox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents LBLGBStartDate As GUI.cmpLabel
    ''' <summary>
    ''' Unlike the plain cmpTextbox fields, this symbol box is a GUI.AutoCompleteTextBox.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtGBBoardLot As GUI.cmpTextbox
    Friend WithEvents txtGBPriceTick As GUI.cmpTextbox
    Friend WithEvents lblGBEndDate As GUI.cmpLabel
    Friend WithEvents lblGBTenderStartDate As GUI.cmpLabel
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents lblGBTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblGBNearMonthContract As GUI.cmpLabel
    Friend WithEvents txtGBNearMonthContract As GUI.cmpTextbox
    Friend WithEvents txtGBFarMonthContract As GUI.cmpTextbox
    Friend WithEvents lblGBFarMonthContract As GUI.cmpLabel
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents lblGBDeliveryStartDate As GUI.cmpLabel
    ''' <summary>
    ''' The expiry date picker is a separate ExpiryDateControl type and sits apart from the
    ''' txtGBExpiryDate text box.
    ''' </summary>
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents lblGBDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblGBMarginIndicator As GUI.cmpLabel
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents lblGBSpecialBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBRegularSellMargin As GUI.cmpLabel
    Friend WithEvents lblGBRegularBuyMargin As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents lblGBContractCode As GUI.cmpLabel

    ''' <summary>
    ''' The designer container that holds components needing disposal; it can stay Nothing, which is
    ''' why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Class Level Variables"

    ''' <summary>
    ''' The working objects below are instance fields, so each open form keeps its own copies.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' A Long field starts at 0 until something assigns it.
    ''' </summary>
    Private mlngGBOTContractId As Long
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' An Integer field starts at 0 until something assigns it.
    ''' </summary>
    Private mintSelectedCol As Integer

#End Region

    ''' <summary>
    ''' If the two calls were swapped, the custom setup would run while the control fields are still
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on a finalizer pass the managed
        ' container is left alone, because it may already have been finalized.
        If disposing Then
            ' The container is disposed only when it exists, so a form whose designer created no
            ' container does not fail here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on every path, whether or not disposing is True and whether or
        ' not a container existed.
        MyBase.Dispose(disposing)
    End Sub

End Class
