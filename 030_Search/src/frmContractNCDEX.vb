' Holds the controls and private state of an NCDEX contract form derived from GUI.cmpForm. It
' declares the labels, text boxes, check boxes, buttons, panels, tab control, list view, splitter
' and expiry-date control that make up the screen, plus private fields for a contract id, a
' selected column, a fixed name string and three helper objects. The constructor fixes the setup
' order: the base form first, then the designer's InitializeComponent, then
' InitializeComponentCustom. Disposal releases the component container only when disposing is
' True, and always passes on to the base form afterwards.
Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each control field is declared WithEvents, so any Handles-bound handlers move with the
    ''' field: assigning a new control detaches them from the old instance and attaches them to the
    ''' new one. Friend access lets other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents NCDExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCDBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCDBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCDOldToken As GUI.cmpLabel
    Friend WithEvents NCDEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCDNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCDNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCDAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCDAssetName As GUI.cmpLabel
    Friend WithEvents NCDAssetToken As GUI.cmpLabel
    Friend WithEvents NCDIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCDExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCDPurpose As GUI.cmpLabel
    Friend WithEvents txtNCDListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExpulsionDate As GUI.cmpTextbox
    ''' <summary>
    ''' A plain Windows Forms Splitter rather than a GUI library wrapper, so it has only the
    ''' standard Splitter members.
    ''' </summary>
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents NCDHighPriceRange As GUI.cmpLabel
    Friend WithEvents txtNCDReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents txtNCDRecordDate As GUI.cmpTextbox
    ''' <summary>
    ''' The expiry date has its own ExpiryDateControl, separate from the plain txtNCDExpiryDate text
    ''' box declared further down, so the two are distinct controls that do not share a value.
    ''' </summary>
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtNCDNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents txtNCDNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtNCDBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents NCDLowPriceRange As GUI.cmpLabel
    Friend WithEvents txtNCDIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExpiryDate As GUI.cmpTextbox
    Friend WithEvents NCDRecordDate As GUI.cmpLabel
    Friend WithEvents NCDReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCDExpulsionDate As GUI.cmpLabel
    Friend WithEvents NCDListingDate As GUI.cmpLabel
    Friend WithEvents NCDName As GUI.cmpLabel
    Friend WithEvents tapNCDEXContract As GUI.cmpTabPage
    Friend WithEvents txtNCDMarginPercentage As GUI.cmpTextbox
    Friend WithEvents NCDMarginPercentage As GUI.cmpLabel
    Friend WithEvents NCDMinimumLotQty As GUI.cmpLabel
    Friend WithEvents NCDTickSize As GUI.cmpLabel
    Friend WithEvents NCDBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCDIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCDInterestPayment As GUI.cmpLabel
    Friend WithEvents NCDIssueStartDate As GUI.cmpLabel
    Friend WithEvents NCDIssueRate As GUI.cmpLabel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents NCDTickerSelection As GUI.cmpLabel
    Friend WithEvents NCDEGMAGM As GUI.cmpLabel
    Friend WithEvents NCDInterestDivident As GUI.cmpLabel
    Friend WithEvents NCDAuctionStatus As GUI.cmpLabel
    Friend WithEvents NCDSpotStatus As GUI.cmpLabel
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents NCDOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCDNormalStatus As GUI.cmpLabel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents NCDCreditRating As GUI.cmpLabel
    Friend WithEvents NCDFreezePercent As GUI.cmpLabel
    Friend WithEvents NCDWarningPercent As GUI.cmpLabel
    Friend WithEvents NCDRightBonus As GUI.cmpLabel
    Friend WithEvents NCDIssuedCapital As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents NCDMFAON As GUI.cmpLabel
    Friend WithEvents NCDPermittedToTrade As GUI.cmpLabel
    Friend WithEvents NCDCALevel As GUI.cmpLabel
    Friend WithEvents NCDOptionType As GUI.cmpLabel
    Friend WithEvents NCDStrikePrice As GUI.cmpLabel
    Friend WithEvents NCDExpiryDate As GUI.cmpLabel
    Friend WithEvents NCDSeries As GUI.cmpLabel
    Friend WithEvents NCDSymbol As GUI.cmpLabel
    Friend WithEvents NCDInstrumentName As GUI.cmpLabel
    Friend WithEvents NCDToken As GUI.cmpLabel
    Friend WithEvents txtNCDROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD3 As GUI.cmpTextbox
    Friend WithEvents NCDBestPrice As GUI.cmpLabel
    Friend WithEvents NCDEXStyle As GUI.cmpLabel
    Friend WithEvents NCDCheckSum As GUI.cmpLabel
    Friend WithEvents chkExAllowed As GUI.cmpCheckbox
    Friend WithEvents chkExRejectionAllowed As GUI.cmpCheckbox
    Friend WithEvents chkIsCorporateAdjusted As GUI.cmpCheckbox
    Friend WithEvents chkP1Allowed As GUI.cmpCheckbox
    Friend WithEvents txtNCDMinimumLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCDBasePrice As GUI.cmpTextbox
    Friend WithEvents txtNCDCheckSum As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNCDLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCDLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCDCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCDCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCDSCID As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents NCDExerciseEndDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents chkNCDAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents txtNCDLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents txtNCDID As GUI.cmpTextbox
    ''' <summary>
    ''' lstContract is a standard Windows Forms ListView rather than a GUI wrapper, so only ListView
    ''' members and events are available on it.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents txtNCDTimestamp1 As GUI.cmpTextbox
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtNCDLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCDPurpose As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNCDExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCDToken As GUI.cmpTextbox
    Friend WithEvents txtNCDIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetToken As GUI.cmpTextbox
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetName As GUI.cmpTextbox
    Friend WithEvents txtNCDInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCDSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCDOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCDEligibilityIndicator As GUI.cmpTextbox
    Friend WithEvents txtNCDHighPriceRange As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents txtNCDLowPriceRange As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents txtNCDName As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents txtNCDTickSize As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents txtNCDBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNCDIssueRate As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents txtNCDAuctionStatus As GUI.cmpTextbox
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents txtNCDSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCDFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNCDWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNCDSeries As GUI.cmpTextbox
    Friend WithEvents txtNCDStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtNCDOptionType As GUI.cmpTextbox
    ''' <summary>
    ''' txtSymbol is the only AutoCompleteTextBox here; every other text input on the form is a
    ''' cmpTextbox.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtNCDCALevel As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtNCDPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCDIssuedCapital As GUI.cmpTextbox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts as Nothing and is not created in the constructor, so it must be assigned before any
    ''' member is called on it.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    ' Data members
    Private mlngNCDEXContractId As Long 'It should be unique, and equal to the valueatstart record
    ''' <summary>
    ''' As an Integer it starts at 0, which is the index of the first column until another value is
    ''' stored.
    ''' </summary>
    Private mintSelectedCol As Integer ' selected column in pnlFindContract.
    ''' <summary>
    ''' The only field here given an initial value, the fixed text NCDEX Contract; nothing in this
    ''' class changes it.
    ''' </summary>
    Private mstrFormNameUse As String = "NCDEX Contract"
    ''' <summary>
    ''' Like the record helper, this starts as Nothing and the constructor does not create it, so it
    ''' must be assigned before use.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks ' object for get Parameter from DB 
    ''' <summary>
    ''' Also Nothing after construction; calls through it need it to be assigned first.
    ''' </summary>
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript ' object to call utility script fun

    ''' <summary>
    ''' The order matters: MyBase.New sets up the cmpForm base, InitializeComponent then runs the
    ''' designer setup, and InitializeComponentCustom comes last. Running the custom step last lets
    ''' it rely on what the designer step has already set up, and the designer step cannot overwrite
    ''' its changes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when Dispose is called explicitly and False when called from the
        ' finalizer. Managed components are released only in the True case, because during
        ' finalization they may already have been finalized themselves.
        If disposing Then
            ' components stays Nothing when nothing was placed in the container, so this check
            ' keeps Dispose from calling a method on a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Placed outside the If so that the base form's own cleanup runs on both the explicit and
        ' the finalizer path.
        MyBase.Dispose(disposing)
    End Sub
End Class
