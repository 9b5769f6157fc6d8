' Declares the fields of the main parent form: its menu items, ticker and index panels, message
' board and status bar, plus the queues, worker threads, mutex and flags it keeps as state. It
' also holds two Win32 imports and the standard low-level mouse hook and message constants. Option
' Strict Off permits late binding and implicit narrowing conversions across the whole file.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports Ticker
Imports CRONApplication
Imports System.reflection
Imports GUI

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Custom Events"

    'Custom refresh event for changing Trade Book according to TRADEBOOKS refresh heading

#End Region

#Region " Controls "

    ''' <summary>
    ''' Every control is declared WithEvents, so handlers can attach through Handles clauses, and
    ''' Friend, so other code in the same assembly can reach it.
    ''' </summary>
    Friend WithEvents tabIndianIndices As GUI.cmpTabPage
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents mntInstitutionalTrades As GUI.cmpMenuItem
    Friend WithEvents mntExchangeReport As GUI.cmpMenuItem
    Friend WithEvents mntListBlockedMTMUsers As GUI.cmpMenuItem
    Friend WithEvents mntUserAlertMessages As GUI.cmpMenuItem
    Friend WithEvents mntMarketAlerts As GUI.cmpMenuItem
    Friend WithEvents mntMCXCurrencyContracts As GUI.cmpMenuItem
    Friend WithEvents mntUserAlertDetails As GUI.cmpMenuItem
    Friend WithEvents mntCharts As GUI.cmpMenuItem
    Friend WithEvents lblBroadcast As System.Windows.Forms.Label
    Friend WithEvents mntPortfolio As GUI.cmpMenuItem
    Friend WithEvents mntRemoveUsefullLink As GUI.cmpMenuItem
    Friend WithEvents mntAddUsefullLink As GUI.cmpMenuItem
    Friend WithEvents mntCorporateInformation As GUI.cmpMenuItem
    Friend WithEvents mnuUseFullLinks As GUI.cmpMenuItem
    Friend WithEvents mntGroupUsers As GUI.cmpMenuItem
    Friend WithEvents mntUserLicence As GUI.cmpMenuItem
    Friend WithEvents mntDownloadServerMW As GUI.cmpMenuItem
    Friend WithEvents mntELRANIXStocks As GUI.cmpMenuItem
    Friend WithEvents mntELRANIXFund As GUI.cmpMenuItem
    Friend WithEvents mntDownloadOrders As GUI.cmpMenuItem
    Friend WithEvents mntAddDMatAccountNumber As GUI.cmpMenuItem
    Friend WithEvents lbllstLoginTmVal As System.Windows.Forms.Label
    Friend WithEvents lblLoginNmval As System.Windows.Forms.Label
    Friend WithEvents mntDefaultGBOT As GUI.cmpMenuItem
    Friend WithEvents mntGBOTContracts As GUI.cmpMenuItem
    Friend WithEvents mntAddGBOTContracts As GUI.cmpMenuItem
    Friend WithEvents mntEmployeeUserExchangeIdentifier As GUI.cmpMenuItem
    Friend WithEvents mntEmployeeTradingRight As GUI.cmpMenuItem
    Friend WithEvents pnlToolbar As GUI.cmpPanel
    Friend WithEvents pnlmsgbar As GUI.cmpPanel
    ''' <summary>
    ''' Two IndexInfoControl instances; both are declared with the same type, so any handler written
    ''' for one can serve the other.
    ''' </summary>
    Friend WithEvents ctlNifty As IndexInfoControl
    Friend WithEvents ctlSensex As IndexInfoControl
    Friend WithEvents btnAddIndices As GUI.cmpButton
    Friend WithEvents lblBSE As GUI.cmpLabel
    ''' <summary>
    ''' Two separate Ticker.Ticker controls, each with a label and a panel of its own; the matching
    ''' thread fields are declared further down.
    ''' </summary>
    Friend WithEvents ctlBSETicker As Ticker.Ticker
    Friend WithEvents pnlTickerBSE As GUI.cmpPanel
    Friend WithEvents lblNORVEVO As GUI.cmpLabel
    Friend WithEvents ctlTicker As Ticker.Ticker
    Friend WithEvents pnlTickerNORVEVO As GUI.cmpPanel
    Friend WithEvents pnlTicker As GUI.cmpPanel
    Friend WithEvents pnlTickerHolder As System.Windows.Forms.Panel
    Friend WithEvents mntSpanmargin As GUI.cmpMenuItem
    Friend WithEvents TabMenu As GUI.cmpTabControl
    Friend WithEvents Splitterpnlmsg As System.Windows.Forms.Splitter
    Friend WithEvents pnlUsIndicesContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlAsiaIndicesContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlIndicesContainer As System.Windows.Forms.Panel
    Friend WithEvents lblAddIndianIndices As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlindices As GUI.cmpPanel
    Friend WithEvents lbxMsgAll As GUI.MyRichTextBox
    Friend WithEvents tabUSIndices As GUI.cmpTabPage
    Friend WithEvents tabAsiaIndices As GUI.cmpTabPage
    Friend WithEvents tabOtherIndicesBoard As GUI.cmpTabControl
    Friend WithEvents tabOtherIndices As GUI.cmpTabPage
    Friend WithEvents tabIndicesBoard As GUI.cmpTabControl
    Friend WithEvents TabPageAllMessages As GUI.cmpTabPage
    Friend WithEvents Tabmsgboard As GUI.cmpTabControl
    Friend WithEvents mntClientMastersAdmin As GUI.cmpMenuItem
    Friend WithEvents mntClientMastersEmployee As GUI.cmpMenuItem
    Friend WithEvents mntAddBSECurrencyContract As GUI.cmpMenuItem
    Friend WithEvents mntAddNORVEVOCurrencyContract As GUI.cmpMenuItem
    Friend WithEvents mntBSECurrencyContracts As GUI.cmpMenuItem
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents mnuShowTradeTicker As GUI.cmpMenuItem
    Friend WithEvents mnuShowNormalStatus As GUI.cmpMenuItem
    ''' <summary>
    ''' A single context menu holds the two menu items declared just above, while two distinct
    ''' status bars are declared, sbarTradeTicker here and sbarStatus below.
    ''' </summary>
    Friend WithEvents ctmStatus As System.Windows.Forms.ContextMenu
    Friend WithEvents sbarTradeTicker As System.Windows.Forms.StatusBar
    Friend WithEvents mntListSpotPrice As GUI.cmpMenuItem
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents mntNorvevoCurrencyContracts As GUI.cmpMenuItem
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents mntDownloadUserPayoutTransation As GUI.cmpMenuItem
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents mntDownloadClientMaster As GUI.cmpMenuItem
    Friend WithEvents mntBSEContracts As GUI.cmpMenuItem
    Friend WithEvents mntListUserBankOfficeDetails As GUI.cmpMenuItem
    Friend WithEvents mntEmpSendMessages As GUI.cmpMenuItem
    ''' <summary>
    ''' StatusBarPanel fields only show text when they are added to a StatusBar whose ShowPanels is
    ''' True.
    ''' </summary>
    Friend WithEvents sbpLoginId As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mntHelp As GUI.cmpMenuItem
    Friend WithEvents mnuMinimize As GUI.cmpMenuItem
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents mntDpTransfer As GUI.cmpMenuItem
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents mtnMostActiveByValue As GUI.cmpMenuItem
    Friend WithEvents mntMostActiveByVolume As GUI.cmpMenuItem
    Friend WithEvents mntMarket As GUI.cmpMenuItem
    Friend WithEvents mntBroadcastMessages As GUI.cmpMenuItem
    Friend WithEvents pnlOrders As System.Windows.Forms.Panel
    Friend WithEvents sbpHeartBeat As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpInteractive As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpDate As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpVersion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlMsg As GUI.cmpPanel
    Friend WithEvents ttpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents sbarStatus As System.Windows.Forms.StatusBar
    Friend WithEvents mntNetPosition As GUI.cmpMenuItem
    Friend WithEvents mntAdmin As GUI.cmpMenuItem
    Friend WithEvents mntOrders As GUI.cmpMenuItem
    Friend WithEvents mntActivityLog As GUI.cmpMenuItem
    Friend WithEvents mntTradingRights As GUI.cmpMenuItem
    Friend WithEvents mntSecurityLimit As GUI.cmpMenuItem
    Friend WithEvents mntUserGroupLimit As GUI.cmpMenuItem
    Friend WithEvents mntUserLimit As GUI.cmpMenuItem
    Friend WithEvents mntChecked As GUI.cmpMenuItem
    Friend WithEvents mntExchLimit As GUI.cmpMenuItem
    Friend WithEvents mntAddLimit As GUI.cmpMenuItem
    Friend WithEvents mntUsers As GUI.cmpMenuItem
    Friend WithEvents mntMessages As GUI.cmpMenuItem
    Friend WithEvents mntCascade As GUI.cmpMenuItem
    Friend WithEvents mntTileVertical As GUI.cmpMenuItem
    Friend WithEvents mntTileHorizontal As GUI.cmpMenuItem
    Friend WithEvents mnuWindows As GUI.cmpMenuItem
    Friend WithEvents mntChangeTransactionPassword As GUI.cmpMenuItem
    Friend WithEvents mntChangePassword As GUI.cmpMenuItem
    Friend WithEvents mntUserDeposit As GUI.cmpMenuItem
    Friend WithEvents mntContracts As GUI.cmpMenuItem
    Friend WithEvents mntSecurities As GUI.cmpMenuItem
    Friend WithEvents mntMargins As GUI.cmpMenuItem
    Friend WithEvents mntRightsLimits As GUI.cmpMenuItem
    Friend WithEvents mntRMS As GUI.cmpMenuItem
    Friend WithEvents mntOrdTrdSummary As GUI.cmpMenuItem
    Friend WithEvents mntTrades As GUI.cmpMenuItem
    Friend WithEvents mntIPAddress As GUI.cmpMenuItem
    Friend WithEvents mntExit As GUI.cmpMenuItem
    Friend WithEvents mntOpenAdminMessages As GUI.cmpMenuItem
    Friend WithEvents mntMultipleMw As GUI.cmpMenuItem
    Friend WithEvents mntMyHomePage As GUI.cmpMenuItem
    Friend WithEvents mntOpenMarketWatch As GUI.cmpMenuItem
    Friend WithEvents mntNewMarketWatch As GUI.cmpMenuItem
    Friend WithEvents mnuMenu As GUI.cmpMainMenu

#End Region

#Region "Custom Deleagates/Events"

#End Region

#Region "Form Variables"

    ''' <summary>
    ''' Menu data access object; it is paired with the public flag below, which is visible outside
    ''' the assembly.
    ''' </summary>
    Private mobjDynamicMenu As MenuDataAccess
    Public mblnDynamicmenu As Boolean
    ''' <summary>
    ''' Long is 64-bit in VB.NET, while the tick size is a Double and so carries binary rounding on
    ''' decimal prices.
    ''' </summary>
    Private mlngBoardLotQuantity As Long
    Private mdblTickSize As Double
    ''' <summary>
    ''' A Mutex is owned by the thread that acquires it and must be released by that same thread, or
    ''' a later wait may see it abandoned.
    ''' </summary>
    Private mobjClearCacheMutex As System.Threading.Mutex
    Private mobjAdminMessagesThread As System.Threading.Thread
    ''' <summary>
    ''' System.Collections.Queue is not synchronized by itself; access from more than one thread
    ''' needs a lock or a Queue.Synchronized wrapper.
    ''' </summary>
    Private mobjAdminMessages As System.Collections.Queue
    Private mobjTradeTickerController As TradeTickerController
    ''' <summary>
    ''' The docking manager type comes from the Crownwood Magic docking library.
    ''' </summary>
    Private mdockmanger As Crownwood.Magic.Docking.DockingManager
    ''' <summary>
    ''' Popup width and height start at 0 until they are assigned.
    ''' </summary>
    Private mpopupwidth_mw As Integer
    Private mpopupheight_mw As Integer
    ''' <summary>
    ''' Short is 16-bit, so this count overflows past 32767.
    ''' </summary>
    Private mintActualMWOpen As Short
    Private mobjOtherMktIndices As ReadIndices.OtherMarketIndices
    Private mfrmLockTerminal As frmLockTerminal
    Private mobjTmpActiveMW As frmMultiLegMW
    ''' <summary>
    ''' This is a public delegate field; invoking it while it is still Nothing throws a
    ''' NullReferenceException.
    ''' </summary>
    Public mobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Public mblnReconnect As Boolean
    ''' <summary>
    ''' Booleans start False, so this load flag reads False until it is set.
    ''' </summary>
    Private mblnCompletelyLoaded As Boolean
    ''' <summary>
    ''' Integer overflow checking is on by default in VB.NET, so this counter throws
    ''' OverflowException past 2,147,483,647.
    ''' </summary>
    Private mintBroadCastClosedCount As Integer
    Private mstrDisplayVersionNumber As String
    ''' <summary>
    ''' An IContainer tracks the components added to it and disposes all of them when it is
    ''' disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region "CONSTANTS"

#Region " Windows API functions "

    ''' <summary>
    ''' When both sizes are passed as -1, Windows trims the process working set as far as it can; a
    ''' nonzero return means success.
    ''' </summary>
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" _
    (ByVal process As IntPtr, _
     ByVal minimumWorkingSetSize As Integer, _
     ByVal maximumWorkingSetSize As Integer) As Integer

    ''' <summary>
    ''' The Alias binds the name Putfocus to the user32 SetFocus export, which moves keyboard focus
    ''' to the window whose handle is passed.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As Long

#End Region

#Region "Private Variables(Constants)"

    ''' <summary>
    ''' This constant is fixed at zero.
    ''' </summary>
    Private Const NUMBER_OF_PARAMETERS As Integer = 0
    ''' <summary>
    ''' The two ticker threads, one for each Ticker control declared above.
    ''' </summary>
    Private mobjNORVEVOTickerThread As System.Threading.Thread
    Private mobjBSETickerThread As System.Threading.Thread

#End Region

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Two separate RecordHelper fields are declared, this one for edit orders and the one below
    ''' for refresh.
    ''' </summary>
    Private mobjEditOrderRH As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Each of these Thread fields is Nothing until a thread object is assigned to it.
    ''' </summary>
    Private mRefreshThread As System.Threading.Thread
    Private mNetPositionRefreshThread As System.Threading.Thread
    Private mNetPositionInsertThread As System.Threading.Thread
    Private mMTMToolBarRefreshThread As System.Threading.Thread
    Private mInsertThread As System.Threading.Thread

    Private mobjRefreshHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Four plain Queue objects; see the note on synchronization above.
    ''' </summary>
    Private mobjMainData As Queue
    Private mobjSync_MsgQueue As Queue
    Private mobjSync_BroadcastMsgQueue As Queue
    Private mobjSync_InteractiveQueue As Queue

    ''' <summary>
    ''' lFoundAt is a Short and the two strings start as Nothing, not as empty strings.
    ''' </summary>
    Private lFoundAt As Short
    Private lData As String
    Private lStringBuffer As String

    ''' <summary>
    ''' The main message thread, kept apart from the refresh and insert threads.
    ''' </summary>
    Private mMainMsgThread As System.Threading.Thread

    ''' <summary>
    ''' An unassigned Date holds DateTime.MinValue (1/1/0001 00:00). Before the first assignment,
    ''' Now minus this value spans about 2,000 years, so any elapsed-time check against it passes at
    ''' once.
    ''' </summary>
    Private mdteLastForceFullReconnect As Date

#End Region

#Region "Private variables"

#Region " Windows API functions "

    ''' <summary>
    ''' HC_ACTION (0) is the hook code telling a hook procedure that it must process the message,
    ''' and WH_MOUSE_LL (14) selects the low-level mouse hook in SetWindowsHookEx.
    ''' </summary>
    Const HC_ACTION As Integer = 0
    Const WH_MOUSE_LL As Integer = 14

    'Messages
    '   - move
    '   - boutons
    '   - molette
    Const WM_MOUSEMOVE As Integer = &H200
    ''' <summary>
    ''' Each button takes three consecutive codes for down, up and double-click: left
    ''' &amp;H201–&amp;H203, right &amp;H204–&amp;H206, middle &amp;H207–&amp;H209. Wheel messages
    ''' follow at &amp;H20A.
    ''' </summary>
    Const WM_LBUTTONDOWN As Integer = &H201
    Const WM_LBUTTONUP As Integer = &H202
    Const WM_LBUTTONDBLCLK As Integer = &H203
    Const WM_RBUTTONDOWN As Integer = &H204
    Const WM_RBUTTONUP As Integer = &H205
    Const WM_RBUTTONDBLCLK As Integer = &H206
    Const WM_MBUTTONDOWN As Integer = &H207
    Const WM_MBUTTONUP As Integer = &H208
    Const WM_MBUTTONDBLCLK As Integer = &H209
    Const WM_MOUSEWHEEL As Integer = &H20A

    ''' <summary>
    ''' These process IDs start at 0 until they are assigned.
    ''' </summary>
    Private mintHelpProcessId As Integer
    Private mintKeyMapProcessid As Integer

#End Region

#Region "Membervariables"

    ''' <summary>
    ''' Shared fields exist once per application domain, so every frmMDI instance reads and writes
    ''' the same color collection and font.
    ''' </summary>
    Private Shared mobjInheritedListColorHash As MyColorConfiguration.ColorInfoCollection
    ''' <summary>
    ''' Font implements IDisposable, and being Shared this one outlives any single form instance.
    ''' </summary>
    Private Shared mobjTimeFont As Font

#End Region

#End Region

End Class
