' Declares the state, the public event and the designer-created controls of a form derived from
' GUI.cmpForm. The constructor runs the base constructor and then InitializeComponent, which
' builds the WithEvents controls listed at the end. Dispose frees the designer's component
' container only on an explicit dispose and always hands off to the base form. The fields sit at
' class scope, so any member of this partial class can read or replace them.
Option Strict Off
Option Explicit On 

Imports Utilities.UtilitiesHelper
Imports GUI.Constants
Imports System.Net.Sockets
Imports RecordSplitter

Partial Public Class frmMypf
    Inherits GUI.cmpForm

#Region "Variables"

    Dim mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Starts as Nothing, so code must assign it before reading from it.
    ''' </summary>
    Private mobjSecureServletList As Hashtable = Nothing
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' These strings and arrays start as Nothing, and the arrays have no elements until something
    ''' assigns them.
    ''' </summary>
    Dim tokenstring As String
    Dim splittoken() As String
    Dim series As String
    Dim splitseries() As String
    Dim curtotalqty() As String
    Dim totalqty() As String


    Private mblnFillingFromSearch As Boolean

    ''' <summary>
    ''' An upper bound of 7 gives eight slots, indices 0 to 7. The value array below has the same
    ''' bounds, so the same index can address a name and its value.
    ''' </summary>
    Private mstrNameParameters(7) As String
    Private mstrValueParameters(7) As String

    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm

#End Region

#Region "Events"

    ''' <summary>
    ''' Subscribers must match the signature of the PlaceOrderEventEventHandler delegate.
    ''' </summary>
    Public Event PlaceOrderEvent As PlaceOrderEventEventHandler
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the controls declared below, so they stay Nothing until this
    ''' constructor has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as on the finalizer path, other managed objects may already be
        ' finalized, so only the base call runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are declared WithEvents, assigning a new control detaches Handles-clause
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lblMyPF As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents lblPFType As GUI.cmpLabel
    Friend WithEvents cmbPFType As GUI.cmpCombobox
    Friend WithEvents lblCc As GUI.cmpLabel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblFrmdate As GUI.cmpLabel
    Friend WithEvents lblTodate As GUI.cmpLabel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents frmdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents todate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnMbp As GUI.cmpButton
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents pnlAdd As GUI.cmpPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents btnSecuritySearch As System.Windows.Forms.Button
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents lblDate As GUI.cmpLabel
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As GUI.AutoCompleteTextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQty As GUI.cmpPanel
    Friend WithEvents txtQty As GUI.AutoCompleteTextBox
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents pnlBuySell As GUI.cmpPanel
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents cboSeries As GUI.cmpCombobox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboBUYSELL As GUI.cmpCombobox
    Friend WithEvents txtSaudaDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnPnlclose As GUI.cmpButton
    Friend WithEvents btnScriptadd As GUI.cmpButton
#End Region

End Class
