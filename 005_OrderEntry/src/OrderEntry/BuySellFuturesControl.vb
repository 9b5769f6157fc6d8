' Holds the declarations, events and designer-created child controls of a Windows Forms user
' control for entering futures buy and sell orders. It builds on BuySellControlBase and implements
' IBuySellControl. Shared fields hold settings common to every instance, while private fields hold
' per-instance order state. The constructor must run InitializeComponent before any of the child
' controls declared at the end can be used.
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Declarations"
    Private mstrTitle As String = gstrMyTitle
    Private mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' A fresh DerivativesOrderEntry is created for each control instance when the control is
    ''' constructed.
    ''' </summary>
    Private mobjOrderEntry As DerivativesOrderEntry = New DerivativesOrderEntry()
    Private mobjOldOrderEntry As ChangedOrderDetails
    ''' <summary>
    ''' VB array bounds are upper bounds, so this holds 34 slots (indexes 0 to 33), each starting as
    ''' Nothing.
    ''' </summary>
    Private mobjControls As Object() = New Object(33) {}

    Private mblnInstitutionalClient As Boolean


    ''' <summary>
    ''' These Shared fields have one value for the whole process, so changing one on any control
    ''' instance changes it for every instance.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String
    Public Shared PRO_CLIENT_INDICATOR As Boolean

    ''' <summary>
    ''' An upper bound of 14 gives 15 elements each, so the names and values arrays have the same
    ''' length and any index valid in one is valid in the other.
    ''' </summary>
    Private mobjParameterNames(14) As String
    Private mobjParameterValues(14) As String

    Private mobjOrderDetails As frmOrderDetails
    Private mstrCurrentKey As String
    ''' <summary>
    ''' Every new instance starts with this flag set to True.
    ''' </summary>
    Private mblnLoadedFirst As Boolean = True

    Private mlbnOrderEntered As Boolean
    Private mblnClearingControls As Boolean

    'Win API function to set focus to control
    Private Declare Function PutFocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr


    'used to assign a BackOfficeId to an order if entered with BackOfficeId control but neither
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""

    Public Shared mstrTempBackOfficeId As String = ""

#End Region

#Region "Events"

    ''' <summary>
    ''' The Implements clauses let callers that hold only an IBuySellControl reference subscribe to
    ''' these two events, while the other events are reachable only through this class type.
    ''' </summary>
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged
    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler

    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler


    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

#End Region


#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The base constructor runs before InitializeComponent, so base-class state exists before
        ' the child controls are created.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Control overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True,
            ' and not during finalization.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Catch ex As Exception

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these controls once InitializeComponent
    ''' assigns them.
    ''' </summary>
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlTriggerPrice As GUI.cmpPanel
    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents cboGoodTillCancel As GUI.cmpCombobox
    Friend WithEvents btnSaveModifiedOrder As System.Windows.Forms.Button
    Friend WithEvents btnSaveOrder As System.Windows.Forms.Button
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents pnlProClient As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents pnlParticipantCode As GUI.cmpPanel
    Friend WithEvents txtParticipantCode As GUI.cmpTextbox
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents pnlBookType As GUI.cmpPanel
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox

#End Region

End Class
End Namespace
