' Holds the fields, designer controls and construction order of a form derived from GUI.cmpForm.
' Construction builds the designer controls and then runs the custom setup. Disposal frees the
' designer component container before the base form cleans up, and listeners can subscribe to
' AlertSaved.
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlCommand
Imports RecordSplitter
Imports ContractSelector.clsMessageFilter
Imports System.Collections
Imports Search
Imports Constants

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region " Member Variables "
    ' Member Variables
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Unlike the other object fields, this one is created at construction, after the base
    ''' constructor and before InitializeComponent runs.
    ''' </summary>
    Private mobjFrmUserSearch As New frmUserSearch
    Private mobjControlNames As Hashtable
    Private mobjSelectedPriceTypes As Hashtable
    Private mobjAssignedPriceTypes As Hashtable
    Private mobjFrmListUserAlerts As frmListUserAlerts
    Private mlngId As Long
    Private mobjRH As RecordSplitter.RecordHelper
    Private mstrIndexName As String
    Private Const UADCOUNT As Integer = 0
    Private mstrUserId As String
    Private mstrUSLoginId As String

    Public Event AlertSaved As AlertSavedEventHandler
#End Region

    Public Sub New()
        ' The base form is built first, and InitializeComponentCustom follows InitializeComponent,
        ' so the custom setup runs after the designer controls have been created.
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call, when disposing is True.
        If disposing Then
            ' components stays Nothing unless something assigns it, so it is checked before it is
            ' disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is set, so the base form always gets its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class bind to these controls' events with Handles, and
    ''' Friend lets other code in the assembly reach them.
    ''' </summary>
    Friend WithEvents lblUAExchange As GUI.cmpLabel
    Friend WithEvents lblUAMarket As GUI.cmpLabel
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents btnSelectSecurity As GUI.cmpButton
    Friend WithEvents btnSelectContract As GUI.cmpButton
    Friend WithEvents cboLTP As GUI.cmpCombobox
    Friend WithEvents cboMBPBuy As GUI.cmpCombobox
    Friend WithEvents cboMBPSell As GUI.cmpCombobox
    Friend WithEvents cboTradeVolume As GUI.cmpCombobox
    Friend WithEvents txtMBPBuy As GUI.cmpTextbox
    Friend WithEvents txtMBPSell As GUI.cmpTextbox
    Friend WithEvents txtLTP As GUI.cmpTextbox
    Friend WithEvents txtTradeVolume As GUI.cmpTextbox
    Friend WithEvents txtLowerCircuit As GUI.cmpTextbox
    Friend WithEvents txtUpperCircuit As GUI.cmpTextbox
    Friend WithEvents pnlSecurityAlert As GUI.cmpPanel
    Friend WithEvents lblValue As GUI.cmpLabel
    Friend WithEvents lblCount As GUI.cmpLabel
    Friend WithEvents lblInterval As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblValidUpTo As GUI.cmpLabel
    Friend WithEvents cboUAEXID As GUI.cmpCombobox
    Friend WithEvents cboUASegmentId As GUI.cmpCombobox
    Friend WithEvents txtUAValue As GUI.cmpTextbox

End Class
