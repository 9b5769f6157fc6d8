' Holds the state, shared display settings and controls of a form derived from GUI.cmpForm that
' hosts a MultiLegMW.MultiLegMW control and a right-click context menu. The constructor runs the
' base constructor and then InitializeComponent. Dispose releases the components container only on
' an explicit dispose, then always hands off to the base class.
Imports MultiLegMW
Imports Utilities
Imports Constants
Imports Constants.BackOfficeTypes.IDs
Imports GUI
Imports Search
Imports DTOTokenHelper
Imports LDB

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Member Variables "

    ''' <summary>
    ''' These per-instance fields are never assigned in this code, so each starts at its type's
    ''' default (0, False or Nothing).
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mintSelectedRow As Integer
    Private mobjMWColumns As MWColumn()
    Private mobjMWRows As MWRow()
    Private mintNumberOfColumns As Integer
    Private mintNumberOfRecords As Integer
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjRecordHelperExcelMKT As RecordSplitter.RecordHelper
    Private mlngMarketWatchId As Long
    Private mlngMarketWatchType As Long
    Private mobjMarketWatchController As LDB.LocalMarketWatch.MarketWatchController
    Private mobjMWTokenCollection As LDB.LocalMarketWatch.MarketWatchTokensCollection
    Private mobjTempMW As TemporaryMW
    Public mobjSearchedScript As Utilities.IScript
    Private mstrSecurities As String
    Private mblnLoaded As Boolean
    Private mstrMarketWatchName As String
    Private mobjSearchEventArg As SearchEventArgs
    Private mblnHasRowsAddedMoved As Boolean
    Private mblnHasColumnReOrdered As Boolean
    Private mblnHasColumSorted As Boolean
    Private mobjScripColl As Utilities.ScriptCollection
    Private mobjMarketWatchHelper As MarketWatchHelper
    Private mblnItemClicked As Boolean
    Private mblnDefaultItemClicked As Boolean
    Private mobjSenderMW As frmMultiLegMW
    Private mblnIsCopy As Boolean
    Private mintOldRow As Integer
    Private mstrRowKey As String
    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm
    ''' <summary>
    ''' Being a Const, this value is fixed at compile time and is the same for every instance.
    ''' </summary>
    Private Const MaxMarketWatch_Script As Integer = 5
    Private mblnAllowBlankRow As Boolean
    Private mblnIsTemporaryMarketWatch As Boolean
    ''' <summary>
    ''' The explicit 0 matches the default a Long field would get anyway.
    ''' </summary>
    Private mlngBlankRowIndex As Long = 0
    Private mintMaxRowEver As Integer

#End Region

#Region " Events "

    ''' <summary>
    ''' Shared events belong to the class, not to a form, so one handler sees raises from every
    ''' instance, and any handler not removed stays referenced for the life of the process.
    ''' </summary>
    Public Shared Event TitleBarDisplay As TitleBarDisplayEventHandler
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler

#End Region

#Region " Shared Variable Declaration "
    ''' <summary>
    ''' Both flags start True and hold one value shared by all open forms, so changing either
    ''' affects every instance.
    ''' </summary>
    Private Shared mblnShowHeader As Boolean = True
    Private Shared mblnShowTitleBar As Boolean = True
#End Region

#Region " Controls "

    ''' <summary>
    ''' Dispose checks this container for Nothing before releasing it, so a form whose container was
    ''' never created still disposes without error.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach to these menu items with Handles clauses, and Friend makes
    ''' them reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents mntRect As System.Windows.Forms.MenuItem
    Friend WithEvents mntSaveScreenSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mntFont As System.Windows.Forms.MenuItem
    Friend WithEvents mntRefreshColorSettings As System.Windows.Forms.MenuItem
    Friend WithEvents ctlMarketWatchControl As MultiLegMW.MultiLegMW
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mntEditColumns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRightClick As System.Windows.Forms.ContextMenu
    Friend WithEvents mntSaveSymbolSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.MenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.MenuItem
    Friend WithEvents mntSell As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator3 As System.Windows.Forms.MenuItem
    Friend WithEvents mntGetContractList As System.Windows.Forms.MenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator4 As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator5 As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator6 As System.Windows.Forms.MenuItem
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.MenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.MenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.MenuItem
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.MenuItem
    Friend WithEvents mntChart As System.Windows.Forms.MenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.MenuItem
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.MenuItem
    Friend WithEvents mntClose As System.Windows.Forms.MenuItem

#End Region

#Region " Constructor Declarations "

    ''' <summary>
    ''' MyBase.New runs first, so the cmpForm setup is in place before InitializeComponent creates
    ''' the child controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Destructor Declarations "

    ''' <summary>
    ''' Managed components are released only when disposing is True, which is an explicit Dispose
    ''' call; when disposing is False the check skips them, and MyBase.Dispose runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
