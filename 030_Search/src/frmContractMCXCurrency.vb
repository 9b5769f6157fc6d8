#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
#End Region

Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtMCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtOptionType As GUI.cmpTextbox

#Region "Component Designer generated code"
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer
#End Region

#Region " Class Member Declarations "
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' A Long field starts at 0 until it is assigned, so any read before then sees 0.
    ''' </summary>
    Private mlngMCXContractId As Long
    ''' <summary>
    ''' Like the field above, this starts at 0 until assigned.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
#End Region

#Region "Constructor and Dispose"

    ''' <summary>
    ''' InitializeComponentCustom runs second, so it sees whatever state InitializeComponent has
    ''' left. Swapping the two calls changes what each one finds.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned managed objects are released only when disposing is True, which is the call made
        ' through Dispose(). On the finalizer path (False) they may already have been finalized,
        ' so they must not be touched.
        If disposing Then
            ' components stays Nothing unless something assigned it. Without this check, disposing
            ' such a form would throw a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This call sits outside the If, so the base form does its own cleanup on both the Dispose
        ' and the finalizer path. Leaving it out would skip cmpForm's disposal entirely.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
