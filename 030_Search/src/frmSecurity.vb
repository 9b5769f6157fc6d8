' Declares the fields of one part of the partial class frmSecurity, a form derived from
' GUI.cmpForm: the Friend WithEvents controls it hosts and the private values it keeps. Because
' all of them are instance fields, every method of the class shares them as common state for one
' form instance. Each control is declared WithEvents, so any method of the class can bind to its
' events with a Handles clause. Option Explicit On requires a declaration for every variable, and
' all these fields start as Nothing, zero or False until assigned.
Option Explicit On 
Imports System.Data.OleDb
Imports Constants.ClsConstants
Imports DataValidations
Imports GUI.cmpList
Imports GUI.MainMenu
Imports Utilities.UtilitiesHelper
Imports GetDataForStocks
Imports Utilities

Partial Public Class frmSecurity
    Inherits GUI.cmpForm


#Region " Instance Data "
    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls directly. With WithEvents,
    ''' assigning a new control to one of these fields moves any Handles-bound handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents txtNSCInterestPayment As GUI.cmpTextbox
    Friend WithEvents pnlFindSecurity As GUI.cmpPanel
    Friend WithEvents tabSecurity As GUI.cmpTabControl
    Friend WithEvents tapSecurity As GUI.cmpTabPage
    Friend WithEvents tapNORVEVOSecurity As GUI.cmpTabPage
    Friend WithEvents tapBSESecurity As GUI.cmpTabPage
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    ''' <summary>
    ''' Unlike the GUI textboxes, a DateTimePicker's Value is always a DateTime, so this picker and
    ''' the two declared further down can never report an empty entry.
    ''' </summary>
    Friend WithEvents dtpSCField2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSCField1 As GUI.cmpTextbox
    Friend WithEvents txtSCField4 As GUI.cmpTextbox
    Friend WithEvents txtSCField3 As GUI.cmpTextbox
    Friend WithEvents txtSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCBuyBack As GUI.cmpTextbox
    Friend WithEvents txtSCCompanyName As GUI.cmpTextbox
    Friend WithEvents txtCompanyName As GUI.cmpTextbox
    Friend WithEvents txtSCCorporateAction As GUI.cmpTextbox
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents chkNSCAGM As GUI.cmpCheckbox
    Friend WithEvents txtSCSymbol As GUI.cmpTextbox
    Friend WithEvents lblSCField4 As GUI.cmpLabel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents lblSCField3 As GUI.cmpLabel
    Friend WithEvents lblSCField2 As GUI.cmpLabel
    Friend WithEvents lblSCField1 As GUI.cmpLabel
    Friend WithEvents lblEndDate As GUI.cmpLabel
    Friend WithEvents lblStartDate As GUI.cmpLabel
    Friend WithEvents grpSCPermissions As GUI.cmpGroupBox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblBuyBack As GUI.cmpLabel
    Friend WithEvents lblSCSeries As GUI.cmpLabel
    Friend WithEvents lblSCSymbol As GUI.cmpLabel
    Friend WithEvents dtpSCCAEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSCCAStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSecCompanyName As GUI.cmpLabel
    Friend WithEvents btnEditSecurity As GUI.cmpButton
    Friend WithEvents btnAddSecurity As GUI.cmpButton
    Friend WithEvents chkNSCInterest As GUI.cmpCheckbox
    Friend WithEvents chkNSCBonus As GUI.cmpCheckbox
    Friend WithEvents txtNSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents chkNSCRights As GUI.cmpCheckbox
    Friend WithEvents chkNSCDividend As GUI.cmpCheckbox
    Friend WithEvents chkNSCParticipateInIndex As GUI.cmpCheckbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtNSCInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents chkNSCAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents txtNSCFaceValue As GUI.cmpTextbox
    ''' <summary>
    ''' txtSymbol is the only GUI.AutoCompleteTextBox among these fields; every other text field is
    ''' a GUI.cmpTextbox, so behaviour tied to that type belongs to this control alone.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblNSCFaceValue As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents chkNSCOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents txtBSCScriptId As GUI.cmpTextbox
    ''' <summary>
    ''' These date-named fields are textboxes, not pickers, so their contents are plain text; any
    ''' date logic has to convert and check that text itself, including empty or malformed input.
    ''' </summary>
    Friend WithEvents txtBSCNonDisclosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotStartDate As GUI.cmpTextbox
    Friend WithEvents chkNSCNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents txtBSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtBSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCNonDisclosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNSCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCListingDate As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueMaturityDate As GUI.cmpTextbox
    ''' <summary>
    ''' This textbox lacks the txt prefix that the other textboxes share, so a search by that prefix
    ''' will miss it.
    ''' </summary>
    Friend WithEvents NSCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCROWSTATE As GUI.cmpTextbox
    Friend WithEvents chkNSCDeleteFlag As GUI.cmpCheckbox
    Friend WithEvents txtSCID As GUI.cmpTextbox
    ''' <summary>
    ''' A standard Windows Forms ListView; its SelectedItems collection is empty when no row is
    ''' selected, so reading the first selected item needs a count check first.
    ''' </summary>
    Friend WithEvents lvwSecurity As System.Windows.Forms.ListView
    ''' <summary>
    ''' Despite its prefix this field is typed GUI.cmpLabel, so code using it must treat it as that
    ''' type, not as a GUI.cmpButton.
    ''' </summary>
    Friend WithEvents btnBSEMapping As GUI.cmpLabel
    Friend WithEvents chkBSCSellMarginFlag As GUI.cmpCheckbox
    Friend WithEvents txtNSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents chkBSCBuyMarginFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCBroadCast As GUI.cmpCheckbox
    Friend WithEvents chkBSCAdditionalVolatilityFlag As GUI.cmpCheckbox
    Friend WithEvents txtNSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNSCSCID As GUI.cmpTextbox
    ''' <summary>
    ''' A standard Windows Forms Splitter, which resizes the docked control next to it at run time.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents txtNSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents chkBSCNonDisclosureFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCSuspendedStatus As GUI.cmpCheckbox
    Friend WithEvents txtBSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtBSCScripCode As GUI.cmpTextbox
    Friend WithEvents txtBSCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtBSCAdditionalVolatilityBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCAdditionalVolatilitySellMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCScriptName As GUI.cmpTextbox
    Friend WithEvents txtBSCGroupName As GUI.cmpTextbox
    Friend WithEvents txtBSCBuySpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCSellSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCDividend As GUI.cmpTextbox
    Friend WithEvents txtNSCRemarks As GUI.cmpTextbox
    Friend WithEvents txtBSCBitWiseInfo As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateR As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateB As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateD As GUI.cmpTextbox
    Friend WithEvents txtBSCISIN As GUI.cmpTextbox
    Friend WithEvents txtBSCDividendFinancialYear As GUI.cmpTextbox
    Friend WithEvents txtBSCRating As GUI.cmpTextbox
    Friend WithEvents txtBSCFaceValue As GUI.cmpTextbox
    Friend WithEvents lblBSCFIELD1 As GUI.cmpLabel
    Friend WithEvents lblBSCScripCode As GUI.cmpLabel
    Friend WithEvents lblBSCBoardLot As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilityBuyMargin As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilitySellMargin As GUI.cmpLabel
    Friend WithEvents lblBSCSciptId As GUI.cmpLabel
    Friend WithEvents lblBSCScriptName As GUI.cmpLabel
    Friend WithEvents lblBSCGroupName As GUI.cmpLabel
    Friend WithEvents btnGetSelectedSecurity As GUI.cmpButton
    Friend WithEvents txtNSCEligibilityIndicators As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNSCBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNSCName As GUI.cmpTextbox
    Friend WithEvents btnCancelSecurity As GUI.cmpButton
    Friend WithEvents txtNSCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNSCFreezePercent As GUI.cmpTextbox
    Friend WithEvents chkNSCFaceValue As GUI.cmpCheckbox
    Friend WithEvents btnSaveSecurity As GUI.cmpButton
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents chkNSCEGM As GUI.cmpCheckbox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel


    ''' <summary>
    ''' Two separate RecordHelper references; nothing in these declarations links them, and each
    ''' stays Nothing until assigned, so a call through either one before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjRecordHelper1 As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Starts at 0 until assigned; as a Long it holds the full 64-bit signed range.
    ''' </summary>
    Private mlngSecurityId As Long
    Private mintselectedcol As Integer
    ''' <summary>
    ''' These helper references start as Nothing; each needs an instance before any member is called
    ''' through it.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUitlityEMS As UtilityEMS
    Private mobjUtilityScrip As UtilityScript
    ''' <summary>
    ''' Both flags start False and are independent Booleans, so their types do not stop both being
    ''' True at once; whatever code reads them decides which one wins.
    ''' </summary>
    Private flgAdd As Boolean
    Private flgEdit As Boolean
    ''' <summary>
    ''' Typed as frmSearchContracts, so calls through it are checked at compile time, unlike calls
    ''' through the Object-typed field below.
    ''' </summary>
    Private mobjFrmSecuritySearch As frmSearchContracts
    ''' <summary>
    ''' Typed Object, so any caller can be stored here; using members of the caller needs a cast
    ''' such as CType, or late binding with Option Strict off, which fails at run time if the member
    ''' is absent.
    ''' </summary>
    Private mobjCallingForm As Object
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
