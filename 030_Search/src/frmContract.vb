' A contract search form built on the shared GUI.cmpForm base, declaring the tab, panel, list,
' label, textbox, checkbox and button controls it shows, plus a few private helper and state
' fields. Construction runs the base form constructor, then InitializeComponent, then
' InitializeComponentCustom, so the custom setup always follows the designer setup. Dispose
' releases the designer component container before handing off to the base form.
Partial Public Class frmContract
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' Visual Basic requires the base constructor call to be the first statement, and placing
        ' InitializeComponentCustom after InitializeComponent keeps the custom setup running
        ' second.
        MyBase.New()

        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which is the explicit
        ' Dispose path; on the finalizer path other managed objects may already be finalized and
        ' must not be touched.
        If disposing Then
            ' components stays Nothing when nothing was added to the container, so this check
            ' avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether disposing is True or False, so the form still releases its
        ' own resources on both paths.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtNCNTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCNLogTime As GUI.cmpTextbox
    Friend WithEvents chkNCNNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents chkNCNOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents chkNCNAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents tapNORVEVOContract As GUI.cmpTabPage
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtNCNID As GUI.cmpTextbox
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents NCNBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCNBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCNExerciseStartDate As GUI.cmpLabel
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents NCNExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCNOldToken As GUI.cmpLabel
    Friend WithEvents NCNAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCNAssetName As GUI.cmpLabel
    Friend WithEvents NCNAssetToken As GUI.cmpLabel
    Friend WithEvents NCNIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNPurpose As GUI.cmpLabel
    ''' <summary>
    ''' This list uses the plain Windows Forms ListView rather than a GUI wrapper type.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtNCNListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtNCNExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents txtNCNIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpiryDate As GUI.cmpTextbox
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region


#Region "Variables"
    ''' <summary>
    ''' The reference fields start as Nothing, and the Long and Integer fields start at 0, until
    ''' code assigns them.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNORVEVOContractId As Long
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtiliytScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mintSelectedCol As Integer
#End Region

End Class
