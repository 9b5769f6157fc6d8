' Declares the controls, native interop and working fields of a Windows Forms screen, built on
' cmpForm, that lists net positions. The screen combines a search control, an inherited list, a
' report-type combo, check boxes for brought-forward, day and carry-forward positions, square-off
' buttons, two timers and status bar panels for net MTM and profit. Many fields hold one row's
' quantities, values and profit figures, matching column indexes and running totals. The
' constructor creates the controls through InitializeComponent, and Dispose frees the component
' container before the base form cleans up.
#Region "Imports and NameSpace"

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports GUI.Constants
Imports GUI.MagicLibrary
Imports GUI.ReadIndices
Imports GUI.MultiLegMW
Imports Microsoft.VisualBasic
Imports SearchControl.Caption
Imports SearchControl.Value
Imports SearchControl.Filter
Imports SearchControl.Parameter
Imports SearchControl.SearchControl

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Inherited Methods"
    ''' <summary>
    ''' The column structure is passed ByRef so the native call can both read and fill it, as the
    ''' column get and set messages below need. SetLastError lets Marshal.GetLastWin32Error report
    ''' why a call failed.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
#End Region

    'Windows Form Designer generated code

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. On the finalizer path (disposing
        ' False) those managed objects may already be finalized, so they are left alone.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always does its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents btnSquareoffAll As GUI.cmpButton
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents chkBroughtForward As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaysPosition As System.Windows.Forms.CheckBox
    Friend WithEvents chkCarryForward As System.Windows.Forms.CheckBox
    Friend WithEvents cboReportType As GUI.cmpCombobox
    Friend WithEvents lblReportType As GUI.cmpLabel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Private WithEvents sbpNetMTM As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpNetProfit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    ''' <summary>
    ''' The two timers are kept apart so the square-off-all and square-off-selected actions each
    ''' have their own timer.
    ''' </summary>
    Friend WithEvents SquareOffALLDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents SquareOffSelectedDisableTimer As System.Windows.Forms.Timer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnPartialSquareOff As GUI.cmpButton

#Region "Declarations"

#Region "Declaration of Variables"

    ''' <summary>
    ''' VB array bounds are upper indexes, so each of these holds 19 entries (0 to 18). Names and
    ''' values are paired by index.
    ''' </summary>
    Private mstrNameParameters(18) As String
    Private mstrValueParameters(18) As String
    ''' <summary>
    ''' This is a field, not a constant, so the column count can be changed at run time. It starts
    ''' at 25.
    ''' </summary>
    Private NUMBER_OF_COLUMNS As Integer = 25
    Private mblnAggregateData As Boolean
    Private mobjNetPositionScreen As LocalDb.ScreenSQL
    Private mblnRefreshNetPosOnCheckBoxClick As Boolean
    Private mblnLoadCompleted As Boolean
    Private mobjNetPosLocationMap As Hashtable
    Private mobjNetPosColHeaders As String()
    Private mblnIsColResized As Boolean = True
    ''' <summary>
    ''' Holds four entries, indexes 0 to 3.
    ''' </summary>
    Private mstrFilterParam(3) As String
    Private mblnDockpnlstate As Boolean
    Private mblnIsServletRefresh As Boolean = False

    ''' <summary>
    ''' One array keeps the original column widths and the other the widths to apply.
    ''' </summary>
    Private mintOriginalColumnWidths As Integer()
    Private mintColumnWidthsToSet As Integer()

    ''' <summary>
    ''' Created with the form, so it is never Nothing when first read. mobjTokenColl below is only
    ''' declared and stays Nothing until it is assigned.
    ''' </summary>
    Private mobjHideColList As ArrayList = New ArrayList

    Private mintExchId As String = ""
    Private mintMktId As String = ""
    Private mstrSegName As String = ""
    Private mstrTokenVal As String = ""
    Private mstrDelIntra As String = ""
    Private mstrDelIntraDescp As String = ""
    Private mlngBuyQty As Long = 0
    Private mlngSellQty As Long = 0
    Private mdblBuyVal As Double = 0
    Private mdblSellVal As Double = 0
    Private mdblAvgBprice As Double = 0
    Private mdblAvgSPrice As Double = 0
    Private mlngBroadLot As Long = 0
    Private mstruserID As String
    Private mMPCnid As Short
    Private mSDvalue As LDB.StartOfDayPositions.SDvalues
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long
    Private mdblPL As Double = 0
    Private mSdNetAmnt As Long = 0
    Private mSdNetQty As Long = 0
    Private mdblCFVal As Double = 0
    Private mdblCfApr As Double = 0
    Private mlngCfQty As Long = 0

#End Region

#Region "Column Index Vairables"

    ''' <summary>
    ''' Every index starts at 0. Until one is assigned it points at the first list column, not at an
    ''' invalid position.
    ''' </summary>
    Private lintTokenColIndx As Short = 0
    Private lintExchColIndx As Short = 0
    Private lintMktColIndx As Short = 0
    Private lintUsIdColIndx As Short = 0
    Private lintDelIntrColIndx As Short = 0
    Private lintBQTYColIndx As Short = 0
    Private lintBVALColIndx As Short = 0
    Private lintSQTYColIndx As Short = 0
    Private lintSVALColIndx As Short = 0
    Private lintCFQTYColIndx As Short = 0
    Private lintCFVALColIndx As Short = 0
    Private lintCFAPRColIndx As Short = 0
    Private lintPLIndex As Short = 0
    Private lintMTMPLIndex As Short = 0
    Private lintMTMndex As Short = 0
    Private lintBFQtyColIndx As Short = 0
    Private lintBFValColIndx As Short = 0
    Private lintBFAPRColIndx As Short = 0
    Private lintCMPColIndx As Short = 0

#End Region

    Private lstrExch As String = ""
    Private lstrToken As System.Text.StringBuilder
    Private lstrUsId As String = ""
    Private lstrDelIntra As String = ""
    Private lintBQTY As Integer = 0
    Private ldblBVAL As Double = 0
    Private lintSQTY As Integer = 0
    Private ldblSVAL As Double = 0
    Private lintCFQTY As Integer
    Private ldblCFVAL As Integer
    Private lDblPL As Double = 0
    Private ldblMTM As Double = 0
    Private ldblMTMPL As Double = 0
    ''' <summary>
    ''' Quantity totals are Integer and value and profit totals are Double, so values keep their
    ''' fractions while quantities are whole counts.
    ''' </summary>
    Private lintTotalBQTY As Integer = 0
    Private ldblTotalBVAL As Double = 0
    Private lintTotalSQTY As Integer = 0
    Private ldblTotalSVAL As Double = 0
    Private ldblTotalPL As Double = 0
    Private ldblTotalMTM As Double = 0
    Private ldblTotalMTMPL As Double = 0
    Private lintTotalCFQTY As Integer = 0
    Private ldblTotalCFVAL As Double = 0
    Private lintCnt As Integer = 0
    Private lvitem As Windows.Forms.ListViewItem

    Private lstrFirstItem As String
    Private lstrMPIdinList As String = ""
    Private lblnFound As Boolean = False
    Private lintItemPos As Short

    Private lintMPIDColIndx As Short
    Private lintActualRecCnt As Short
    Private lstrSearchKey As System.Text.StringBuilder
    Private lobjBroadRefRecordHelper As RecordSplitter.RecordHelper
    Private mintPartialSquareOffQty As Integer

    ''' <summary>
    ''' 4096 is 0x1000, the standard list view message base. 4191 is base + 95 and 4192 is base +
    ''' 96, the Unicode get-column and set-column messages. These match CharSet.Auto, which marshals
    ''' strings as Unicode on current Windows.
    ''' </summary>
    Private Const LVM_FIRST As Integer = 4096
    Private Const LVM_GETCOLUMN As Integer = 4191
    Private Const LVM_SETCOLUMN As Integer = 4192

    Private mobjTokenColl As ArrayList
    ''' <summary>
    ''' Created up front, unlike mobjTokenColl, so code can add refresh tokens without a null check.
    ''' </summary>
    Private mobjRefreshTokenColl As ArrayList = New ArrayList
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection

#End Region

End Class
