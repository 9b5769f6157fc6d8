Option Strict Off
Option Explicit On 

Imports System.Net.Sockets
Imports System.Windows.Forms.Form
Imports Constants.DeviceConstants
Imports Constants.LoginConstants
Imports Constants
Imports LoginBackOfficeIdControl
Imports SocketConnection
Imports UserConfiguration
Imports KeyMaps
Imports Utilities
Imports System.IO

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.mnuMenu = New GUI.cmpMainMenu(Me.components)
		Me.mnuFile = New GUI.cmpMenuItem(Me.components)
		Me.mntNewMarketWatch = New GUI.cmpMenuItem(Me.components)
		Me.mntOpenMarketWatch = New GUI.cmpMenuItem(Me.components)
		Me.mntMyHomePage = New GUI.cmpMenuItem(Me.components)
		Me.mntMultipleMw = New GUI.cmpMenuItem(Me.components)
		Me.mntBuy = New GUI.cmpMenuItem(Me.components)
		Me.mntSell = New GUI.cmpMenuItem(Me.components)
		Me.mntExercise = New GUI.cmpMenuItem(Me.components)
		Me.mntExerciseNCDEX = New GUI.cmpMenuItem(Me.components)
		Me.mntLatestReports = New GUI.cmpMenuItem(Me.components)
		Me.mntAddScript = New GUI.cmpMenuItem(Me.components)
		Me.mntAddContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddBSECurrencyContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddNORVEVOCurrencyContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddNCDEXContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddNMCEContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddMCXContract = New GUI.cmpMenuItem(Me.components)
		Me.mntAddGBOTContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntdeleteScript = New GUI.cmpMenuItem(Me.components)
		Me.mntMinimize = New GUI.cmpMenuItem(Me.components)
		Me.mntOpenAdminMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntReConnect = New GUI.cmpMenuItem(Me.components)
		Me.mntLogOff = New GUI.cmpMenuItem(Me.components)
		Me.mntExit = New GUI.cmpMenuItem(Me.components)
		Me.mnuView = New GUI.cmpMenuItem(Me.components)
		Me.mntRMS = New GUI.cmpMenuItem(Me.components)
		Me.mntOrders = New GUI.cmpMenuItem(Me.components)
		Me.mntTrades = New GUI.cmpMenuItem(Me.components)
		Me.mntOrdTrdSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntNetPosition = New GUI.cmpMenuItem(Me.components)
		Me.mntDpTransfer = New GUI.cmpMenuItem(Me.components)
		Me.mntBSEAuctions = New GUI.cmpMenuItem(Me.components)
		Me.mntNorvevoAuctions = New GUI.cmpMenuItem(Me.components)
		Me.mntListExercise = New GUI.cmpMenuItem(Me.components)
		Me.mntBroadcastMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntAdminMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntMarketAlerts = New GUI.cmpMenuItem(Me.components)
		Me.mntUserAlertDetails = New GUI.cmpMenuItem(Me.components)
		Me.mntActivityLog = New GUI.cmpMenuItem(Me.components)
		Me.mntBhavCopy = New GUI.cmpMenuItem(Me.components)
		Me.mntDetailsSecurityContract = New GUI.cmpMenuItem(Me.components)
		Me.mntMarket = New GUI.cmpMenuItem(Me.components)
		Me.mntMostActiveByVolume = New GUI.cmpMenuItem(Me.components)
		Me.mtnMostActiveByValue = New GUI.cmpMenuItem(Me.components)
		Me.mtnTopGainers = New GUI.cmpMenuItem(Me.components)
		Me.mntTopLosers = New GUI.cmpMenuItem(Me.components)
		Me.mntMarketMovement = New GUI.cmpMenuItem(Me.components)
		Me.mntIndicesByQuarter = New GUI.cmpMenuItem(Me.components)
		Me.mntMBP = New GUI.cmpMenuItem(Me.components)
		Me.mntOrderTradeMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntWarehouseDetails = New GUI.cmpMenuItem(Me.components)
		Me.mntNMCEWarehouseDetails = New GUI.cmpMenuItem(Me.components)
		Me.mntOptionsCalculator = New GUI.cmpMenuItem(Me.components)
		Me.mntClientReport = New GUI.cmpMenuItem(Me.components)
		Me.mntListFormula = New GUI.cmpMenuItem(Me.components)
		Me.mntArbitragePortfolio = New GUI.cmpMenuItem(Me.components)
		Me.mntPortfolio = New GUI.cmpMenuItem(Me.components)
		Me.mntPortfolioMapping = New GUI.cmpMenuItem(Me.components)
		Me.mntUploadBulkOrder = New GUI.cmpMenuItem(Me.components)
		Me.mntListSpotPrice = New GUI.cmpMenuItem(Me.components)
		Me.mntSpanmargin = New GUI.cmpMenuItem(Me.components)
		Me.mntAdmin = New GUI.cmpMenuItem(Me.components)
		Me.mntUsers = New GUI.cmpMenuItem(Me.components)
		Me.mntSecurities = New GUI.cmpMenuItem(Me.components)
		Me.mntBSEContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntBSECurrencyContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntNorvevoCurrencyContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntNCDEXContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntNMCEContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntMCXContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntMCXCurrencyContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntGBOTContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntIPAddress = New GUI.cmpMenuItem(Me.components)
		Me.mntRightsLimits = New GUI.cmpMenuItem(Me.components)
		Me.mntExchLimit = New GUI.cmpMenuItem(Me.components)
		Me.mntMargins = New GUI.cmpMenuItem(Me.components)
		Me.mntUserDeposit = New GUI.cmpMenuItem(Me.components)
		Me.mntAddLimit = New GUI.cmpMenuItem(Me.components)
		Me.mntChecked = New GUI.cmpMenuItem(Me.components)
		Me.mntUserLimit = New GUI.cmpMenuItem(Me.components)
		Me.mntUserGroupLimit = New GUI.cmpMenuItem(Me.components)
		Me.mntSecurityLimit = New GUI.cmpMenuItem(Me.components)
		Me.mntTradingRights = New GUI.cmpMenuItem(Me.components)
		Me.mntUserLicence = New GUI.cmpMenuItem(Me.components)
		Me.mntListLoginInfo = New GUI.cmpMenuItem(Me.components)
		Me.mntGroupUsers = New GUI.cmpMenuItem(Me.components)
		Me.mntSendMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntMarginSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntTurnOverSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntLimitsSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntUserExchangeIdentifier = New GUI.cmpMenuItem(Me.components)
		Me.mntEmployeeUsers = New GUI.cmpMenuItem(Me.components)
		Me.mntRolesActions = New GUI.cmpMenuItem(Me.components)
		Me.mntRoleUser = New GUI.cmpMenuItem(Me.components)
		Me.mntProfiles = New GUI.cmpMenuItem(Me.components)
		Me.mntListBlockedMTMUsers = New GUI.cmpMenuItem(Me.components)
		Me.mntMarkToMarket = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadBankTransation = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadUserPayoutTransation = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadDepositTransactions = New GUI.cmpMenuItem(Me.components)
		Me.mntListUserBankOfficeDetails = New GUI.cmpMenuItem(Me.components)
		Me.mntAddDMatAccountNumber = New GUI.cmpMenuItem(Me.components)
		Me.mntUserBankDetails = New GUI.cmpMenuItem(Me.components)
		Me.mnuCancelUnsentOrders = New GUI.cmpMenuItem(Me.components)
		Me.mntSecurityGroupDetails = New GUI.cmpMenuItem(Me.components)
		Me.mntStatus = New GUI.cmpMenuItem(Me.components)
		Me.mntAdminReport = New GUI.cmpMenuItem(Me.components)
		Me.mntUserConfigurations = New GUI.cmpMenuItem(Me.components)
		Me.mntUserAlertMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntClientMastersAdmin = New GUI.cmpMenuItem(Me.components)
		Me.mntErrorRectification = New GUI.cmpMenuItem(Me.components)
		Me.mntBankAccount = New GUI.cmpMenuItem(Me.components)
		Me.mntDPAccount = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadDPRelease = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadPaymentRelease = New GUI.cmpMenuItem(Me.components)
		Me.mntExchangeReport = New GUI.cmpMenuItem(Me.components)
		Me.mntEmployee = New GUI.cmpMenuItem(Me.components)
		Me.mntEmpLimitsSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntEmpMarginSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntEmpSendMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntClientMastersEmployee = New GUI.cmpMenuItem(Me.components)
		Me.mntEmployeeTradingRight = New GUI.cmpMenuItem(Me.components)
		Me.mntEmployeeUserExchangeIdentifier = New GUI.cmpMenuItem(Me.components)
		Me.mntTools = New GUI.cmpMenuItem(Me.components)
		Me.mntBankTransaction = New GUI.cmpMenuItem(Me.components)
		Me.mnuClientMessages = New GUI.cmpMenuItem(Me.components)
		Me.mntChangeTransactionPassword = New GUI.cmpMenuItem(Me.components)
		Me.mtnDefaultExchange = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultNORVEVO = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultBSE = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultNCDEX = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultNMCE = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultMCX = New GUI.cmpMenuItem(Me.components)
		Me.mntDefaultGBOT = New GUI.cmpMenuItem(Me.components)
		Me.mntMyHistory = New GUI.cmpMenuItem(Me.components)
		Me.mntMyPortFolio = New GUI.cmpMenuItem(Me.components)
		Me.mtnMyPayOut = New GUI.cmpMenuItem(Me.components)
		Me.mntELRANIXFund = New GUI.cmpMenuItem(Me.components)
		Me.mntELRANIXStocks = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadOrders = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloads = New GUI.cmpMenuItem(Me.components)
		Me.mntChangePassword = New GUI.cmpMenuItem(Me.components)
		Me.mtnLockTerminal = New GUI.cmpMenuItem(Me.components)
		Me.mntUserSettings = New GUI.cmpMenuItem(Me.components)
		Me.mntLDBSummary = New GUI.cmpMenuItem(Me.components)
		Me.mntOtherServices = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadSecuritiesContracts = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadClientMaster = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadUpdates = New GUI.cmpMenuItem(Me.components)
		Me.mntKeyMapping = New GUI.cmpMenuItem(Me.components)
		Me.mntDownloadServerMW = New GUI.cmpMenuItem(Me.components)
		Me.mntCharts = New GUI.cmpMenuItem(Me.components)
		Me.mnuUseFullLinks = New GUI.cmpMenuItem(Me.components)
		Me.mntCorporateInformation = New GUI.cmpMenuItem(Me.components)
		Me.mntAddUsefullLink = New GUI.cmpMenuItem(Me.components)
		Me.mntRemoveUsefullLink = New GUI.cmpMenuItem(Me.components)
		Me.mnuWindows = New GUI.cmpMenuItem(Me.components)
		Me.mntTileHorizontal = New GUI.cmpMenuItem(Me.components)
		Me.mntTileVertical = New GUI.cmpMenuItem(Me.components)
		Me.mntCascade = New GUI.cmpMenuItem(Me.components)
		Me.mnuHelp = New GUI.cmpMenuItem(Me.components)
		Me.mntAbout = New GUI.cmpMenuItem(Me.components)
		Me.mntContactUs = New GUI.cmpMenuItem(Me.components)
		Me.mntHelp = New GUI.cmpMenuItem(Me.components)
		Me.mnuMinimize = New GUI.cmpMenuItem(Me.components)
		Me.sbarStatus = New System.Windows.Forms.StatusBar
		Me.ctmStatus = New System.Windows.Forms.ContextMenu
		Me.mnuShowNormalStatus = New GUI.cmpMenuItem(Me.components)
		Me.mnuShowTradeTicker = New GUI.cmpMenuItem(Me.components)
		Me.sbpDate = New System.Windows.Forms.StatusBarPanel
		Me.sbpVersion = New System.Windows.Forms.StatusBarPanel
		Me.sbpHeartBeat = New System.Windows.Forms.StatusBarPanel
		Me.sbpInteractiveBytesRecd = New System.Windows.Forms.StatusBarPanel
		Me.sbpInteractiveBytesSent = New System.Windows.Forms.StatusBarPanel
		Me.sbpInteractive = New System.Windows.Forms.StatusBarPanel
		Me.sbpBroadCastBytesRecd = New System.Windows.Forms.StatusBarPanel
		Me.sbpBroadCastBytesSent = New System.Windows.Forms.StatusBarPanel
		Me.sbpBroadcast = New System.Windows.Forms.StatusBarPanel
		Me.sbpNORVEVO = New System.Windows.Forms.StatusBarPanel
		Me.sbpBSETime = New System.Windows.Forms.StatusBarPanel
		Me.sbpUserDetail = New System.Windows.Forms.StatusBarPanel
		Me.spbSebiRegNo = New System.Windows.Forms.StatusBarPanel
		Me.sbpLoginId = New System.Windows.Forms.StatusBarPanel
		Me.sbpGeneral = New System.Windows.Forms.StatusBarPanel
		Me.ttpToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.pnlMsg = New GUI.cmpPanel(Me.components)
		Me.Tabmsgboard = New GUI.cmpTabControl(Me.components)
		Me.TabPageAllMessages = New GUI.cmpTabPage(Me.components)
		Me.lbxMsgAll = New GUI.MyRichTextBox
		Me.Splitterpnlmsg = New System.Windows.Forms.Splitter
		Me.pnlindices = New GUI.cmpPanel(Me.components)
		Me.tabIndicesBoard = New GUI.cmpTabControl(Me.components)
		Me.tabIndianIndices = New GUI.cmpTabPage(Me.components)
		Me.pnlIndicesContainer = New System.Windows.Forms.Panel
		Me.ctlNifty = New IndexInfoControl
		Me.ctlSensex = New IndexInfoControl
		Me.lblAddIndianIndices = New System.Windows.Forms.LinkLabel
		Me.tabOtherIndices = New GUI.cmpTabPage(Me.components)
		Me.tabOtherIndicesBoard = New GUI.cmpTabControl(Me.components)
		Me.tabAsiaIndices = New GUI.cmpTabPage(Me.components)
		Me.pnlAsiaIndicesContainer = New System.Windows.Forms.Panel
		Me.tabUSIndices = New GUI.cmpTabPage(Me.components)
		Me.pnlUsIndicesContainer = New System.Windows.Forms.Panel
		Me.pnlmsgbar = New GUI.cmpPanel(Me.components)
		Me.btnAddIndices = New GUI.cmpButton(Me.components)
		Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
		Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
		Me.pnlOrders = New System.Windows.Forms.Panel
		Me.ctlBuySellControl = New OrderEntry.BuySellControl
		Me.prgbarLoginStatus = New System.Windows.Forms.ProgressBar
		Me.tmrLock = New System.Windows.Forms.Timer(Me.components)
		Me.tmrForceFullConnect = New System.Windows.Forms.Timer(Me.components)
		Me.sbarTradeTicker = New System.Windows.Forms.StatusBar
		Me.TabMenu = New GUI.cmpTabControl(Me.components)
		Me.pnlTickerHolder = New System.Windows.Forms.Panel
		Me.pnlTicker = New GUI.cmpPanel(Me.components)
		Me.pnlTickerNORVEVO = New GUI.cmpPanel(Me.components)
		Me.ctlTicker = New Ticker.Ticker
		Me.lblNORVEVO = New GUI.cmpLabel(Me.components)
		Me.Splitter1 = New System.Windows.Forms.Splitter
		Me.pnlTickerBSE = New GUI.cmpPanel(Me.components)
		Me.ctlBSETicker = New Ticker.Ticker
		Me.lblBSE = New GUI.cmpLabel(Me.components)
		Me.pnlToolbar = New GUI.cmpPanel(Me.components)
		Me.lbllstLoginTmVal = New System.Windows.Forms.Label
		Me.lblLoginNmval = New System.Windows.Forms.Label
		Me.lblBroadcast = New System.Windows.Forms.Label
		Me.mntInstitutionalTrades = New GUI.cmpMenuItem
		CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpVersion, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpHeartBeat, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpInteractiveBytesRecd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpInteractiveBytesSent, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpInteractive, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpBroadCastBytesRecd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpBroadCastBytesSent, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpBroadcast, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpNORVEVO, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpBSETime, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpUserDetail, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spbSebiRegNo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpLoginId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sbpGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlMsg.SuspendLayout()
		Me.Tabmsgboard.SuspendLayout()
		Me.TabPageAllMessages.SuspendLayout()
		Me.pnlindices.SuspendLayout()
		Me.tabIndicesBoard.SuspendLayout()
		Me.tabIndianIndices.SuspendLayout()
		Me.pnlIndicesContainer.SuspendLayout()
		Me.tabOtherIndices.SuspendLayout()
		Me.tabOtherIndicesBoard.SuspendLayout()
		Me.tabAsiaIndices.SuspendLayout()
		Me.tabUSIndices.SuspendLayout()
		Me.pnlOrders.SuspendLayout()
		Me.pnlTickerHolder.SuspendLayout()
		Me.pnlTicker.SuspendLayout()
		Me.pnlTickerNORVEVO.SuspendLayout()
		Me.pnlTickerBSE.SuspendLayout()
		Me.pnlToolbar.SuspendLayout()
		Me.SuspendLayout()
		'
		'mnuMenu
		'
		Me.mnuMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mntAdmin, Me.mntEmployee, Me.mntTools, Me.mnuUseFullLinks, Me.mnuWindows, Me.mnuHelp, Me.mnuMinimize})
		Me.mnuMenu.MyColor = System.Drawing.Color.Empty
		'
		'mnuFile
		'
		Me.mnuFile.Index = 0
		Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntNewMarketWatch, Me.mntOpenMarketWatch, Me.mntMyHomePage, Me.mntMultipleMw, Me.mntBuy, Me.mntSell, Me.mntExercise, Me.mntExerciseNCDEX, Me.mntLatestReports, Me.mntAddScript, Me.mntAddContract, Me.mntAddBSECurrencyContract, Me.mntAddNORVEVOCurrencyContract, Me.mntAddNCDEXContract, Me.mntAddNMCEContract, Me.mntAddMCXContract, Me.mntAddGBOTContracts, Me.mntdeleteScript, Me.mntMinimize, Me.mntOpenAdminMessages, Me.mntReConnect, Me.mntLogOff, Me.mntExit})
		Me.mnuFile.OwnerDraw = True
		Me.mnuFile.Text = "&File"
		'
		'mntNewMarketWatch
		'
		Me.mntNewMarketWatch.Index = 0
		Me.mntNewMarketWatch.OwnerDraw = True
		Me.mntNewMarketWatch.Text = "&New Market Watch"
		Me.mntNewMarketWatch.Visible = False
		'
		'mntOpenMarketWatch
		'
		Me.mntOpenMarketWatch.Index = 1
		Me.mntOpenMarketWatch.OwnerDraw = True
		Me.mntOpenMarketWatch.Text = "&My Market Watch"
		'
		'mntMyHomePage
		'
		Me.mntMyHomePage.Index = 2
		Me.mntMyHomePage.OwnerDraw = True
		Me.mntMyHomePage.Text = "My HomePage"
		'
		'mntMultipleMw
		'
		Me.mntMultipleMw.Index = 3
		Me.mntMultipleMw.OwnerDraw = True
		Me.mntMultipleMw.Text = "Multiple Market Watches"
		'
		'mntBuy
		'
		Me.mntBuy.Index = 4
		Me.mntBuy.OwnerDraw = True
		Me.mntBuy.Text = "&Buy"
		Me.mntBuy.Visible = False
		'
		'mntSell
		'
		Me.mntSell.Index = 5
		Me.mntSell.OwnerDraw = True
		Me.mntSell.Text = "&Sell"
		Me.mntSell.Visible = False
		'
		'mntExercise
		'
		Me.mntExercise.Index = 6
		Me.mntExercise.OwnerDraw = True
		Me.mntExercise.Text = "&Exercise"
		Me.mntExercise.Visible = False
		'
		'mntExerciseNCDEX
		'
		Me.mntExerciseNCDEX.Index = 7
		Me.mntExerciseNCDEX.OwnerDraw = True
		Me.mntExerciseNCDEX.Text = "Exercise/Delivery NCDEX"
		Me.mntExerciseNCDEX.Visible = False
		'
		'mntLatestReports
		'
		Me.mntLatestReports.Index = 8
		Me.mntLatestReports.OwnerDraw = True
		Me.mntLatestReports.Text = "&Latest Reports"
		Me.mntLatestReports.Visible = False
		'
		'mntAddScript
		'
		Me.mntAddScript.Index = 9
		Me.mntAddScript.OwnerDraw = True
		Me.mntAddScript.Text = "Add Scrip"
		'
		'mntAddContract
		'
		Me.mntAddContract.Index = 10
		Me.mntAddContract.OwnerDraw = True
		Me.mntAddContract.Text = "Add Contract"
		Me.mntAddContract.Visible = False
		'
		'mntAddBSECurrencyContract
		'
		Me.mntAddBSECurrencyContract.Index = 11
		Me.mntAddBSECurrencyContract.OwnerDraw = True
		Me.mntAddBSECurrencyContract.Text = "Add BSE Currency Contract"
		'
		'mntAddNORVEVOCurrencyContract
		'
		Me.mntAddNORVEVOCurrencyContract.Index = 12
		Me.mntAddNORVEVOCurrencyContract.OwnerDraw = True
		Me.mntAddNORVEVOCurrencyContract.Text = "Add NORVEVO Currency Contract"
		'
		'mntAddNCDEXContract
		'
		Me.mntAddNCDEXContract.Index = 13
		Me.mntAddNCDEXContract.OwnerDraw = True
		Me.mntAddNCDEXContract.Text = "Add NCDEX Contract"
		Me.mntAddNCDEXContract.Visible = False
		'
		'mntAddNMCEContract
		'
		Me.mntAddNMCEContract.Index = 14
		Me.mntAddNMCEContract.OwnerDraw = True
		Me.mntAddNMCEContract.Text = "Add NMCE Contract"
		Me.mntAddNMCEContract.Visible = False
		'
		'mntAddMCXContract
		'
		Me.mntAddMCXContract.Index = 15
		Me.mntAddMCXContract.OwnerDraw = True
		Me.mntAddMCXContract.Text = "Add MCX Contract"
		Me.mntAddMCXContract.Visible = False
		'
		'mntAddGBOTContracts
		'
		Me.mntAddGBOTContracts.Index = 16
		Me.mntAddGBOTContracts.OwnerDraw = True
		Me.mntAddGBOTContracts.Text = "Add GBOT Contracts"
		Me.mntAddGBOTContracts.Visible = False
		'
		'mntdeleteScript
		'
		Me.mntdeleteScript.Index = 17
		Me.mntdeleteScript.OwnerDraw = True
		Me.mntdeleteScript.Text = "Delete Scrip"
		'
		'mntMinimize
		'
		Me.mntMinimize.Index = 18
		Me.mntMinimize.OwnerDraw = True
		Me.mntMinimize.Text = "Minimi&ze"
		'
		'mntOpenAdminMessages
		'
		Me.mntOpenAdminMessages.Index = 19
		Me.mntOpenAdminMessages.OwnerDraw = True
		Me.mntOpenAdminMessages.Text = "Open A&dmin Messages"
		Me.mntOpenAdminMessages.Visible = False
		'
		'mntReConnect
		'
		Me.mntReConnect.Index = 20
		Me.mntReConnect.OwnerDraw = True
		Me.mntReConnect.Text = "&ReConnect"
		'
		'mntLogOff
		'
		Me.mntLogOff.Index = 21
		Me.mntLogOff.OwnerDraw = True
		Me.mntLogOff.Text = "&Log Out"
		'
		'mntExit
		'
		Me.mntExit.Index = 22
		Me.mntExit.OwnerDraw = True
		Me.mntExit.Text = "E&xit"
		'
		'mnuView
		'
		Me.mnuView.Index = 1
		Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntRMS, Me.mntOrders, Me.mntTrades, Me.mntOrdTrdSummary, Me.mntInstitutionalTrades, Me.mntNetPosition, Me.mntDpTransfer, Me.mntBSEAuctions, Me.mntNorvevoAuctions, Me.mntListExercise, Me.mntBroadcastMessages, Me.mntAdminMessages, Me.mntMarketAlerts, Me.mntUserAlertDetails, Me.mntActivityLog, Me.mntBhavCopy, Me.mntDetailsSecurityContract, Me.mntMarket, Me.mntMBP, Me.mntOrderTradeMessages, Me.mntWarehouseDetails, Me.mntNMCEWarehouseDetails, Me.mntOptionsCalculator, Me.mntClientReport, Me.mntListFormula, Me.mntArbitragePortfolio, Me.mntPortfolio, Me.mntPortfolioMapping, Me.mntUploadBulkOrder, Me.mntListSpotPrice, Me.mntSpanmargin})
		Me.mnuView.OwnerDraw = True
		Me.mnuView.Text = "&View"
		'
		'mntRMS
		'
		Me.mntRMS.Index = 0
		Me.mntRMS.OwnerDraw = True
		Me.mntRMS.Text = "&My Margins"
		'
		'mntOrders
		'
		Me.mntOrders.Index = 1
		Me.mntOrders.OwnerDraw = True
		Me.mntOrders.Text = "My &Order Book"
		'
		'mntTrades
		'
		Me.mntTrades.Index = 2
		Me.mntTrades.OwnerDraw = True
		Me.mntTrades.Text = "My &Trade Book"
		'
		'mntOrdTrdSummary
		'
		Me.mntOrdTrdSummary.Index = 3
		Me.mntOrdTrdSummary.OwnerDraw = True
		Me.mntOrdTrdSummary.Text = "Order Trade Summary"
		'
		'mntInstitutionalTrades
		'
		Me.mntInstitutionalTrades.Index = 4
		Me.mntInstitutionalTrades.Text = "My  &Institutional Trades"
		'
		'mntNetPosition
		'
		Me.mntNetPosition.Index = 5
		Me.mntNetPosition.OwnerDraw = True
		Me.mntNetPosition.Text = "My &Net Position"
		'
		'mntDpTransfer
		'
		Me.mntDpTransfer.Index = 6
		Me.mntDpTransfer.OwnerDraw = True
		Me.mntDpTransfer.Text = "DP Transfer"
		'
		'mntBSEAuctions
		'
		Me.mntBSEAuctions.Index = 7
		Me.mntBSEAuctions.OwnerDraw = True
		Me.mntBSEAuctions.Text = "BSE Auctions"
		'
		'mntNorvevoAuctions
		'
		Me.mntNorvevoAuctions.Index = 8
		Me.mntNorvevoAuctions.OwnerDraw = True
		Me.mntNorvevoAuctions.Text = "NORVEVO Auctions"
		'
		'mntListExercise
		'
		Me.mntListExercise.Index = 9
		Me.mntListExercise.OwnerDraw = True
		Me.mntListExercise.Text = "List Exercise"
		'
		'mntBroadcastMessages
		'
		Me.mntBroadcastMessages.Index = 10
		Me.mntBroadcastMessages.OwnerDraw = True
		Me.mntBroadcastMessages.Text = "&Broadcast Messages"
		'
		'mntAdminMessages
		'
		Me.mntAdminMessages.Index = 11
		Me.mntAdminMessages.OwnerDraw = True
		Me.mntAdminMessages.Text = "Admin Messages"
		'
		'mntMarketAlerts
		'
		Me.mntMarketAlerts.Index = 12
		Me.mntMarketAlerts.OwnerDraw = True
		Me.mntMarketAlerts.Text = "Market Alerts"
		'
		'mntUserAlertDetails
		'
		Me.mntUserAlertDetails.Index = 13
		Me.mntUserAlertDetails.OwnerDraw = True
		Me.mntUserAlertDetails.Text = "User Alert Details"
		'
		'mntActivityLog
		'
		Me.mntActivityLog.Index = 14
		Me.mntActivityLog.OwnerDraw = True
		Me.mntActivityLog.Text = "Activity Lo&g"
		'
		'mntBhavCopy
		'
		Me.mntBhavCopy.Index = 15
		Me.mntBhavCopy.OwnerDraw = True
		Me.mntBhavCopy.Text = "BhavCopy"
		'
		'mntDetailsSecurityContract
		'
		Me.mntDetailsSecurityContract.Index = 16
		Me.mntDetailsSecurityContract.OwnerDraw = True
		Me.mntDetailsSecurityContract.Text = "&Details Security/Contract"
		'
		'mntMarket
		'
		Me.mntMarket.Index = 17
		Me.mntMarket.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntMostActiveByVolume, Me.mtnMostActiveByValue, Me.mtnTopGainers, Me.mntTopLosers, Me.mntMarketMovement, Me.mntIndicesByQuarter})
		Me.mntMarket.OwnerDraw = True
		Me.mntMarket.Text = "Top &20"
		'
		'mntMostActiveByVolume
		'
		Me.mntMostActiveByVolume.Index = 0
		Me.mntMostActiveByVolume.OwnerDraw = True
		Me.mntMostActiveByVolume.Text = "Most Active By Volume"
		'
		'mtnMostActiveByValue
		'
		Me.mtnMostActiveByValue.Index = 1
		Me.mtnMostActiveByValue.OwnerDraw = True
		Me.mtnMostActiveByValue.Text = "Most Active By Value"
		'
		'mtnTopGainers
		'
		Me.mtnTopGainers.Index = 2
		Me.mtnTopGainers.OwnerDraw = True
		Me.mtnTopGainers.Text = "Top Gainers"
		'
		'mntTopLosers
		'
		Me.mntTopLosers.Index = 3
		Me.mntTopLosers.OwnerDraw = True
		Me.mntTopLosers.Text = "Top Losers"
		'
		'mntMarketMovement
		'
		Me.mntMarketMovement.Index = 4
		Me.mntMarketMovement.OwnerDraw = True
		Me.mntMarketMovement.Text = "Market Movement"
		'
		'mntIndicesByQuarter
		'
		Me.mntIndicesByQuarter.Index = 5
		Me.mntIndicesByQuarter.OwnerDraw = True
		Me.mntIndicesByQuarter.Text = "Indices By Quarter"
		'
		'mntMBP
		'
		Me.mntMBP.Index = 18
		Me.mntMBP.OwnerDraw = True
		Me.mntMBP.Text = "Market De&pth"
		'
		'mntOrderTradeMessages
		'
		Me.mntOrderTradeMessages.Index = 19
		Me.mntOrderTradeMessages.OwnerDraw = True
		Me.mntOrderTradeMessages.Text = "All O&rders and Trade Messages"
		'
		'mntWarehouseDetails
		'
		Me.mntWarehouseDetails.Index = 20
		Me.mntWarehouseDetails.OwnerDraw = True
		Me.mntWarehouseDetails.Text = "NCDEX Warehouse Details"
		'
		'mntNMCEWarehouseDetails
		'
		Me.mntNMCEWarehouseDetails.Index = 21
		Me.mntNMCEWarehouseDetails.OwnerDraw = True
		Me.mntNMCEWarehouseDetails.Text = "NMCE Warehouse Details"
		'
		'mntOptionsCalculator
		'
		Me.mntOptionsCalculator.Index = 22
		Me.mntOptionsCalculator.OwnerDraw = True
		Me.mntOptionsCalculator.Text = "Options Calculator"
		'
		'mntClientReport
		'
		Me.mntClientReport.Index = 23
		Me.mntClientReport.OwnerDraw = True
		Me.mntClientReport.Text = "Client Report"
		'
		'mntListFormula
		'
		Me.mntListFormula.Index = 24
		Me.mntListFormula.OwnerDraw = True
		Me.mntListFormula.Text = "List Formula"
		'
		'mntArbitragePortfolio
		'
		Me.mntArbitragePortfolio.Index = 25
		Me.mntArbitragePortfolio.OwnerDraw = True
		Me.mntArbitragePortfolio.Text = "Arbitrage Portfolio"
		'
		'mntPortfolio
		'
		Me.mntPortfolio.Index = 26
		Me.mntPortfolio.OwnerDraw = True
		Me.mntPortfolio.Text = "Portfolio"
		'
		'mntPortfolioMapping
		'
		Me.mntPortfolioMapping.Index = 27
		Me.mntPortfolioMapping.OwnerDraw = True
		Me.mntPortfolioMapping.Text = "Portfolio Mapping"
		'
		'mntUploadBulkOrder
		'
		Me.mntUploadBulkOrder.Index = 28
		Me.mntUploadBulkOrder.OwnerDraw = True
		Me.mntUploadBulkOrder.Text = "Upload Bulk Order"
		'
		'mntListSpotPrice
		'
		Me.mntListSpotPrice.Index = 29
		Me.mntListSpotPrice.OwnerDraw = True
		Me.mntListSpotPrice.Text = "Spot Price"
		'
		'mntSpanmargin
		'
		Me.mntSpanmargin.Index = 30
		Me.mntSpanmargin.OwnerDraw = True
		Me.mntSpanmargin.Text = "Span Margin"
		'
		'mntAdmin
		'
		Me.mntAdmin.Index = 2
		Me.mntAdmin.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntUsers, Me.mntSecurities, Me.mntBSEContracts, Me.mntContracts, Me.mntBSECurrencyContracts, Me.mntNorvevoCurrencyContracts, Me.mntNCDEXContracts, Me.mntNMCEContracts, Me.mntMCXContracts, Me.mntMCXCurrencyContracts, Me.mntGBOTContracts, Me.mntMessages, Me.mntIPAddress, Me.mntRightsLimits, Me.mntExchLimit, Me.mntMargins, Me.mntUserDeposit, Me.mntAddLimit, Me.mntTradingRights, Me.mntUserLicence, Me.mntListLoginInfo, Me.mntGroupUsers, Me.mntSendMessages, Me.mntMarginSummary, Me.mntTurnOverSummary, Me.mntLimitsSummary, Me.mntUserExchangeIdentifier, Me.mntEmployeeUsers, Me.mntRolesActions, Me.mntRoleUser, Me.mntProfiles, Me.mntListBlockedMTMUsers, Me.mntMarkToMarket, Me.mntDownloadBankTransation, Me.mntDownloadUserPayoutTransation, Me.mntDownloadDepositTransactions, Me.mntListUserBankOfficeDetails, Me.mntAddDMatAccountNumber, Me.mntUserBankDetails, Me.mnuCancelUnsentOrders, Me.mntSecurityGroupDetails, Me.mntStatus, Me.mntAdminReport, Me.mntUserConfigurations, Me.mntUserAlertMessages, Me.mntClientMastersAdmin, Me.mntErrorRectification, Me.mntBankAccount, Me.mntDPAccount, Me.mntDownloadDPRelease, Me.mntDownloadPaymentRelease, Me.mntExchangeReport})
		Me.mntAdmin.OwnerDraw = True
		Me.mntAdmin.Text = "&Admin"
		'
		'mntUsers
		'
		Me.mntUsers.Index = 0
		Me.mntUsers.OwnerDraw = True
		Me.mntUsers.Text = "&Users"
		'
		'mntSecurities
		'
		Me.mntSecurities.Index = 1
		Me.mntSecurities.OwnerDraw = True
		Me.mntSecurities.Text = "&Securities"
		'
		'mntBSEContracts
		'
		Me.mntBSEContracts.Index = 2
		Me.mntBSEContracts.OwnerDraw = True
		Me.mntBSEContracts.Text = "&BSE Contracts"
		'
		'mntContracts
		'
		Me.mntContracts.Index = 3
		Me.mntContracts.OwnerDraw = True
		Me.mntContracts.Text = "&Contracts"
		'
		'mntBSECurrencyContracts
		'
		Me.mntBSECurrencyContracts.Index = 4
		Me.mntBSECurrencyContracts.OwnerDraw = True
		Me.mntBSECurrencyContracts.Text = "BSE Currency Contracts"
		'
		'mntNorvevoCurrencyContracts
		'
		Me.mntNorvevoCurrencyContracts.Index = 5
		Me.mntNorvevoCurrencyContracts.OwnerDraw = True
		Me.mntNorvevoCurrencyContracts.Text = "Norvevo Currency Contracts"
		'
		'mntNCDEXContracts
		'
		Me.mntNCDEXContracts.Index = 6
		Me.mntNCDEXContracts.OwnerDraw = True
		Me.mntNCDEXContracts.Text = "NCDE&X Contracts"
		'
		'mntNMCEContracts
		'
		Me.mntNMCEContracts.Index = 7
		Me.mntNMCEContracts.OwnerDraw = True
		Me.mntNMCEContracts.Text = "NMCE Contracts"
		'
		'mntMCXContracts
		'
		Me.mntMCXContracts.Index = 8
		Me.mntMCXContracts.OwnerDraw = True
		Me.mntMCXContracts.Text = "MCX Contracts"
		'
		'mntMCXCurrencyContracts
		'
		Me.mntMCXCurrencyContracts.Index = 9
		Me.mntMCXCurrencyContracts.OwnerDraw = True
		Me.mntMCXCurrencyContracts.Text = "MCX Currency Contract"
		'
		'mntGBOTContracts
		'
		Me.mntGBOTContracts.Index = 10
		Me.mntGBOTContracts.OwnerDraw = True
		Me.mntGBOTContracts.Text = "GBOT Contracts"
		'
		'mntMessages
		'
		Me.mntMessages.Index = 11
		Me.mntMessages.OwnerDraw = True
		Me.mntMessages.Text = "&Messages"
		Me.mntMessages.Visible = False
		'
		'mntIPAddress
		'
		Me.mntIPAddress.Index = 12
		Me.mntIPAddress.OwnerDraw = True
		Me.mntIPAddress.Text = "&IPAddress"
		'
		'mntRightsLimits
		'
		Me.mntRightsLimits.Index = 13
		Me.mntRightsLimits.OwnerDraw = True
		Me.mntRightsLimits.Text = "Limits"
		'
		'mntExchLimit
		'
		Me.mntExchLimit.Index = 14
		Me.mntExchLimit.OwnerDraw = True
		Me.mntExchLimit.Text = "Exchange Limit"
		'
		'mntMargins
		'
		Me.mntMargins.Index = 15
		Me.mntMargins.OwnerDraw = True
		Me.mntMargins.Text = "&Margins"
		'
		'mntUserDeposit
		'
		Me.mntUserDeposit.Index = 16
		Me.mntUserDeposit.OwnerDraw = True
		Me.mntUserDeposit.Text = "&User Deposit"
		'
		'mntAddLimit
		'
		Me.mntAddLimit.Index = 17
		Me.mntAddLimit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntChecked})
		Me.mntAddLimit.OwnerDraw = True
		Me.mntAddLimit.Text = "Add Limits"
		Me.mntAddLimit.Visible = False
		'
		'mntChecked
		'
		Me.mntChecked.Index = 0
		Me.mntChecked.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntUserLimit, Me.mntUserGroupLimit, Me.mntSecurityLimit})
		Me.mntChecked.OwnerDraw = True
		Me.mntChecked.Text = "Checked for"
		'
		'mntUserLimit
		'
		Me.mntUserLimit.Index = 0
		Me.mntUserLimit.OwnerDraw = True
		Me.mntUserLimit.Text = "User Level"
		'
		'mntUserGroupLimit
		'
		Me.mntUserGroupLimit.Index = 1
		Me.mntUserGroupLimit.OwnerDraw = True
		Me.mntUserGroupLimit.Text = "User Group Level"
		'
		'mntSecurityLimit
		'
		Me.mntSecurityLimit.Index = 2
		Me.mntSecurityLimit.OwnerDraw = True
		Me.mntSecurityLimit.Text = "Security Level"
		'
		'mntTradingRights
		'
		Me.mntTradingRights.Index = 18
		Me.mntTradingRights.OwnerDraw = True
		Me.mntTradingRights.Text = "&Trading Rights"
		'
		'mntUserLicence
		'
		Me.mntUserLicence.Index = 19
		Me.mntUserLicence.OwnerDraw = True
		Me.mntUserLicence.Text = "User Licence"
		Me.mntUserLicence.Visible = False
		'
		'mntListLoginInfo
		'
		Me.mntListLoginInfo.Index = 20
		Me.mntListLoginInfo.OwnerDraw = True
		Me.mntListLoginInfo.Text = "&List Login Info"
		'
		'mntGroupUsers
		'
		Me.mntGroupUsers.Index = 21
		Me.mntGroupUsers.OwnerDraw = True
		Me.mntGroupUsers.Text = "&Group Users"
		'
		'mntSendMessages
		'
		Me.mntSendMessages.Index = 22
		Me.mntSendMessages.OwnerDraw = True
		Me.mntSendMessages.Text = "Send Messages"
		'
		'mntMarginSummary
		'
		Me.mntMarginSummary.Index = 23
		Me.mntMarginSummary.OwnerDraw = True
		Me.mntMarginSummary.Text = "Margin Summary"
		'
		'mntTurnOverSummary
		'
		Me.mntTurnOverSummary.Index = 24
		Me.mntTurnOverSummary.OwnerDraw = True
		Me.mntTurnOverSummary.Text = "TurnOver Summary"
		'
		'mntLimitsSummary
		'
		Me.mntLimitsSummary.Index = 25
		Me.mntLimitsSummary.OwnerDraw = True
		Me.mntLimitsSummary.Text = "Limits Summary"
		'
		'mntUserExchangeIdentifier
		'
		Me.mntUserExchangeIdentifier.Index = 26
		Me.mntUserExchangeIdentifier.OwnerDraw = True
		Me.mntUserExchangeIdentifier.Text = "UserExchangeIdentifier"
		'
		'mntEmployeeUsers
		'
		Me.mntEmployeeUsers.Index = 27
		Me.mntEmployeeUsers.OwnerDraw = True
		Me.mntEmployeeUsers.Text = "Employee Users"
		'
		'mntRolesActions
		'
		Me.mntRolesActions.Index = 28
		Me.mntRolesActions.OwnerDraw = True
		Me.mntRolesActions.Text = "Roles And Actions"
		'
		'mntRoleUser
		'
		Me.mntRoleUser.Index = 29
		Me.mntRoleUser.OwnerDraw = True
		Me.mntRoleUser.Text = "Roles And Users"
		'
		'mntProfiles
		'
		Me.mntProfiles.Index = 30
		Me.mntProfiles.OwnerDraw = True
		Me.mntProfiles.Text = "&Profiles"
		'
		'mntListBlockedMTMUsers
		'
		Me.mntListBlockedMTMUsers.Index = 31
		Me.mntListBlockedMTMUsers.Text = "List &Blocked MTM Users"
		'
		'mntMarkToMarket
		'
		Me.mntMarkToMarket.Index = 32
		Me.mntMarkToMarket.OwnerDraw = True
		Me.mntMarkToMarket.Text = "&Mark To Market"
		'
		'mntDownloadBankTransation
		'
		Me.mntDownloadBankTransation.Index = 33
		Me.mntDownloadBankTransation.OwnerDraw = True
		Me.mntDownloadBankTransation.Text = "Download Bank Transaction"
		'
		'mntDownloadUserPayoutTransation
		'
		Me.mntDownloadUserPayoutTransation.Index = 34
		Me.mntDownloadUserPayoutTransation.OwnerDraw = True
		Me.mntDownloadUserPayoutTransation.Text = "Download User Payout Transaction"
		'
		'mntDownloadDepositTransactions
		'
		Me.mntDownloadDepositTransactions.Index = 35
		Me.mntDownloadDepositTransactions.OwnerDraw = True
		Me.mntDownloadDepositTransactions.Text = "Download Deposit Transactions"
		'
		'mntListUserBankOfficeDetails
		'
		Me.mntListUserBankOfficeDetails.Index = 36
		Me.mntListUserBankOfficeDetails.OwnerDraw = True
		Me.mntListUserBankOfficeDetails.Text = "List User Bank Details"
		'
		'mntAddDMatAccountNumber
		'
		Me.mntAddDMatAccountNumber.Index = 37
		Me.mntAddDMatAccountNumber.OwnerDraw = True
		Me.mntAddDMatAccountNumber.Text = "Add DMAT Account Number"
		'
		'mntUserBankDetails
		'
		Me.mntUserBankDetails.Index = 38
		Me.mntUserBankDetails.OwnerDraw = True
		Me.mntUserBankDetails.Text = "Add User Bank Details"
		Me.mntUserBankDetails.Visible = False
		'
		'mnuCancelUnsentOrders
		'
		Me.mnuCancelUnsentOrders.Index = 39
		Me.mnuCancelUnsentOrders.OwnerDraw = True
		Me.mnuCancelUnsentOrders.Text = "Cancel Unsent Orders"
		Me.mnuCancelUnsentOrders.Visible = False
		'
		'mntSecurityGroupDetails
		'
		Me.mntSecurityGroupDetails.Index = 40
		Me.mntSecurityGroupDetails.OwnerDraw = True
		Me.mntSecurityGroupDetails.Text = "Security Group Details"
		'
		'mntStatus
		'
		Me.mntStatus.Index = 41
		Me.mntStatus.OwnerDraw = True
		Me.mntStatus.Text = "Status"
		'
		'mntAdminReport
		'
		Me.mntAdminReport.Index = 42
		Me.mntAdminReport.OwnerDraw = True
		Me.mntAdminReport.Text = "Admin Report"
		'
		'mntUserConfigurations
		'
		Me.mntUserConfigurations.Index = 43
		Me.mntUserConfigurations.OwnerDraw = True
		Me.mntUserConfigurations.Text = "User Configurations"
		'
		'mntUserAlertMessages
		'
		Me.mntUserAlertMessages.Index = 44
		Me.mntUserAlertMessages.OwnerDraw = True
		Me.mntUserAlertMessages.Text = "User Alert Messages"
		'
		'mntClientMastersAdmin
		'
		Me.mntClientMastersAdmin.Index = 45
		Me.mntClientMastersAdmin.OwnerDraw = True
		Me.mntClientMastersAdmin.Text = "View Client Masters"
		'
		'mntErrorRectification
		'
		Me.mntErrorRectification.Index = 46
		Me.mntErrorRectification.OwnerDraw = True
		Me.mntErrorRectification.Text = "Error Rectification"
		Me.mntErrorRectification.Visible = False
		'
		'mntBankAccount
		'
		Me.mntBankAccount.Index = 47
		Me.mntBankAccount.OwnerDraw = True
		Me.mntBankAccount.Text = "Maintain Bank Account"
		Me.mntBankAccount.Visible = False
		'
		'mntDPAccount
		'
		Me.mntDPAccount.Index = 48
		Me.mntDPAccount.OwnerDraw = True
		Me.mntDPAccount.Text = "Maintain DP Account"
		Me.mntDPAccount.Visible = False
		'
		'mntDownloadDPRelease
		'
		Me.mntDownloadDPRelease.Index = 49
		Me.mntDownloadDPRelease.OwnerDraw = True
		Me.mntDownloadDPRelease.Text = "Download DP Release"
		Me.mntDownloadDPRelease.Visible = False
		'
		'mntDownloadPaymentRelease
		'
		Me.mntDownloadPaymentRelease.Index = 50
		Me.mntDownloadPaymentRelease.OwnerDraw = True
		Me.mntDownloadPaymentRelease.Text = "Download Payment Release"
		Me.mntDownloadPaymentRelease.Visible = False
		'
		'mntExchangeReport
		'
		Me.mntExchangeReport.Index = 51
		Me.mntExchangeReport.OwnerDraw = True
		Me.mntExchangeReport.Text = "BSE Admin"
		'
		'mntEmployee
		'
		Me.mntEmployee.Index = 3
		Me.mntEmployee.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntEmpLimitsSummary, Me.mntEmpMarginSummary, Me.mntEmpSendMessages, Me.mntClientMastersEmployee, Me.mntEmployeeTradingRight, Me.mntEmployeeUserExchangeIdentifier})
		Me.mntEmployee.OwnerDraw = True
		Me.mntEmployee.Text = "Employee"
		'
		'mntEmpLimitsSummary
		'
		Me.mntEmpLimitsSummary.Index = 0
		Me.mntEmpLimitsSummary.OwnerDraw = True
		Me.mntEmpLimitsSummary.Text = "Limits Summary"
		'
		'mntEmpMarginSummary
		'
		Me.mntEmpMarginSummary.Index = 1
		Me.mntEmpMarginSummary.OwnerDraw = True
		Me.mntEmpMarginSummary.Text = "Margin Summary"
		'
		'mntEmpSendMessages
		'
		Me.mntEmpSendMessages.Index = 2
		Me.mntEmpSendMessages.OwnerDraw = True
		Me.mntEmpSendMessages.Text = "Send Messages"
		'
		'mntClientMastersEmployee
		'
		Me.mntClientMastersEmployee.Index = 3
		Me.mntClientMastersEmployee.OwnerDraw = True
		Me.mntClientMastersEmployee.Text = "View Client Masters"
		'
		'mntEmployeeTradingRight
		'
		Me.mntEmployeeTradingRight.Index = 4
		Me.mntEmployeeTradingRight.OwnerDraw = True
		Me.mntEmployeeTradingRight.Text = "Trading Rights"
		Me.mntEmployeeTradingRight.Visible = False
		'
		'mntEmployeeUserExchangeIdentifier
		'
		Me.mntEmployeeUserExchangeIdentifier.Index = 5
		Me.mntEmployeeUserExchangeIdentifier.OwnerDraw = True
		Me.mntEmployeeUserExchangeIdentifier.Text = "User Exchange Identifier"
		Me.mntEmployeeUserExchangeIdentifier.Visible = False
		'
		'mntTools
		'
		Me.mntTools.Index = 4
		Me.mntTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntBankTransaction, Me.mnuClientMessages, Me.mntChangeTransactionPassword, Me.mtnDefaultExchange, Me.mntMyHistory, Me.mntMyPortFolio, Me.mtnMyPayOut, Me.mntELRANIXFund, Me.mntELRANIXStocks, Me.mntDownloadOrders, Me.mntDownloads, Me.mntChangePassword, Me.mtnLockTerminal, Me.mntUserSettings, Me.mntLDBSummary, Me.mntOtherServices, Me.mntDownloadSecuritiesContracts, Me.mntDownloadClientMaster, Me.mntDownloadUpdates, Me.mntKeyMapping, Me.mntDownloadServerMW, Me.mntCharts})
		Me.mntTools.OwnerDraw = True
		Me.mntTools.Text = "&Tools"
		'
		'mntBankTransaction
		'
		Me.mntBankTransaction.Index = 0
		Me.mntBankTransaction.OwnerDraw = True
		Me.mntBankTransaction.Text = "Transfer &Funds"
		'
		'mnuClientMessages
		'
		Me.mnuClientMessages.Index = 1
		Me.mnuClientMessages.OwnerDraw = True
		Me.mnuClientMessages.Text = "&Chat"
		Me.mnuClientMessages.Visible = False
		'
		'mntChangeTransactionPassword
		'
		Me.mntChangeTransactionPassword.Index = 2
		Me.mntChangeTransactionPassword.OwnerDraw = True
		Me.mntChangeTransactionPassword.Text = "Change Transaction &Password"
		'
		'mtnDefaultExchange
		'
		Me.mtnDefaultExchange.Index = 3
		Me.mtnDefaultExchange.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntDefaultNORVEVO, Me.mntDefaultBSE, Me.mntDefaultNCDEX, Me.mntDefaultNMCE, Me.mntDefaultMCX, Me.mntDefaultGBOT})
		Me.mtnDefaultExchange.OwnerDraw = True
		Me.mtnDefaultExchange.Text = "Default Exchange"
		'
		'mntDefaultNORVEVO
		'
		Me.mntDefaultNORVEVO.Checked = True
		Me.mntDefaultNORVEVO.Index = 0
		Me.mntDefaultNORVEVO.OwnerDraw = True
		Me.mntDefaultNORVEVO.Text = "NORVEVO"
		'
		'mntDefaultBSE
		'
		Me.mntDefaultBSE.Index = 1
		Me.mntDefaultBSE.OwnerDraw = True
		Me.mntDefaultBSE.Text = "BSE"
		'
		'mntDefaultNCDEX
		'
		Me.mntDefaultNCDEX.Index = 2
		Me.mntDefaultNCDEX.OwnerDraw = True
		Me.mntDefaultNCDEX.Text = "NCDEX"
		'
		'mntDefaultNMCE
		'
		Me.mntDefaultNMCE.Index = 3
		Me.mntDefaultNMCE.OwnerDraw = True
		Me.mntDefaultNMCE.Text = "NMCE"
		'
		'mntDefaultMCX
		'
		Me.mntDefaultMCX.Index = 4
		Me.mntDefaultMCX.OwnerDraw = True
		Me.mntDefaultMCX.Text = "MCX"
		'
		'mntDefaultGBOT
		'
		Me.mntDefaultGBOT.Index = 5
		Me.mntDefaultGBOT.OwnerDraw = True
		Me.mntDefaultGBOT.Text = "GBOT"
		'
		'mntMyHistory
		'
		Me.mntMyHistory.Index = 4
		Me.mntMyHistory.OwnerDraw = True
		Me.mntMyHistory.Text = "My History"
		'
		'mntMyPortFolio
		'
		Me.mntMyPortFolio.Index = 5
		Me.mntMyPortFolio.OwnerDraw = True
		Me.mntMyPortFolio.Text = "My PortFolio"
		'
		'mtnMyPayOut
		'
		Me.mtnMyPayOut.Index = 6
		Me.mtnMyPayOut.OwnerDraw = True
		Me.mtnMyPayOut.Text = "My PayOut"
		'
		'mntELRANIXFund
		'
		Me.mntELRANIXFund.Index = 7
		Me.mntELRANIXFund.OwnerDraw = True
		Me.mntELRANIXFund.Text = "ELRANIX Funds"
		'
		'mntELRANIXStocks
		'
		Me.mntELRANIXStocks.Index = 8
		Me.mntELRANIXStocks.OwnerDraw = True
		Me.mntELRANIXStocks.Text = "ELRANIX Stocks"
		'
		'mntDownloadOrders
		'
		Me.mntDownloadOrders.Index = 9
		Me.mntDownloadOrders.OwnerDraw = True
		Me.mntDownloadOrders.Text = "Download Orders"
		'
		'mntDownloads
		'
		Me.mntDownloads.Index = 10
		Me.mntDownloads.OwnerDraw = True
		Me.mntDownloads.Text = "Download Trades"
		'
		'mntChangePassword
		'
		Me.mntChangePassword.Index = 11
		Me.mntChangePassword.OwnerDraw = True
		Me.mntChangePassword.Text = "Change Password"
		'
		'mtnLockTerminal
		'
		Me.mtnLockTerminal.Index = 12
		Me.mtnLockTerminal.OwnerDraw = True
		Me.mtnLockTerminal.Text = "Lock Terminal"
		'
		'mntUserSettings
		'
		Me.mntUserSettings.Index = 13
		Me.mntUserSettings.OwnerDraw = True
		Me.mntUserSettings.Text = "User Settings"
		'
		'mntLDBSummary
		'
		Me.mntLDBSummary.Index = 14
		Me.mntLDBSummary.OwnerDraw = True
		Me.mntLDBSummary.Text = "LDB Summary"
		'
		'mntOtherServices
		'
		Me.mntOtherServices.Index = 15
		Me.mntOtherServices.OwnerDraw = True
		Me.mntOtherServices.Text = "Other Services"
		Me.mntOtherServices.Visible = False
		'
		'mntDownloadSecuritiesContracts
		'
		Me.mntDownloadSecuritiesContracts.Index = 16
		Me.mntDownloadSecuritiesContracts.OwnerDraw = True
		Me.mntDownloadSecuritiesContracts.Text = "Download Masters"
		'
		'mntDownloadClientMaster
		'
		Me.mntDownloadClientMaster.Index = 17
		Me.mntDownloadClientMaster.OwnerDraw = True
		Me.mntDownloadClientMaster.Text = "Download ClientMaster"
		'
		'mntDownloadUpdates
		'
		Me.mntDownloadUpdates.Index = 18
		Me.mntDownloadUpdates.OwnerDraw = True
		Me.mntDownloadUpdates.Text = "Download Updates"
		'
		'mntKeyMapping
		'
		Me.mntKeyMapping.Index = 19
		Me.mntKeyMapping.OwnerDraw = True
		Me.mntKeyMapping.Text = "&Key Mapping"
		'
		'mntDownloadServerMW
		'
		Me.mntDownloadServerMW.Index = 20
		Me.mntDownloadServerMW.OwnerDraw = True
		Me.mntDownloadServerMW.Text = "Download Server Market Watch"
		'
		'mntCharts
		'
		Me.mntCharts.Index = 21
		Me.mntCharts.OwnerDraw = True
		Me.mntCharts.Text = "Charts"
		'
		'mnuUseFullLinks
		'
		Me.mnuUseFullLinks.Index = 5
		Me.mnuUseFullLinks.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCorporateInformation, Me.mntAddUsefullLink, Me.mntRemoveUsefullLink})
		Me.mnuUseFullLinks.OwnerDraw = True
		Me.mnuUseFullLinks.Text = "&Usefull Links"
		'
		'mntCorporateInformation
		'
		Me.mntCorporateInformation.Index = 0
		Me.mntCorporateInformation.OwnerDraw = True
		Me.mntCorporateInformation.Text = "&Corporate Information"
		'
		'mntAddUsefullLink
		'
		Me.mntAddUsefullLink.Index = 1
		Me.mntAddUsefullLink.OwnerDraw = True
		Me.mntAddUsefullLink.Text = "&Add New Link"
		Me.mntAddUsefullLink.Visible = False
		'
		'mntRemoveUsefullLink
		'
		Me.mntRemoveUsefullLink.Index = 2
		Me.mntRemoveUsefullLink.OwnerDraw = True
		Me.mntRemoveUsefullLink.Text = "&Remove Selected  Link"
		Me.mntRemoveUsefullLink.Visible = False
		'
		'mnuWindows
		'
		Me.mnuWindows.Index = 6
		Me.mnuWindows.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntTileHorizontal, Me.mntTileVertical, Me.mntCascade})
		Me.mnuWindows.OwnerDraw = True
		Me.mnuWindows.Text = "&Window"
		'
		'mntTileHorizontal
		'
		Me.mntTileHorizontal.Index = 0
		Me.mntTileHorizontal.OwnerDraw = True
		Me.mntTileHorizontal.Text = "Tile &Horizontal"
		Me.mntTileHorizontal.Visible = False
		'
		'mntTileVertical
		'
		Me.mntTileVertical.Index = 1
		Me.mntTileVertical.OwnerDraw = True
		Me.mntTileVertical.Text = "Tile &Vertical"
		Me.mntTileVertical.Visible = False
		'
		'mntCascade
		'
		Me.mntCascade.Index = 2
		Me.mntCascade.OwnerDraw = True
		Me.mntCascade.Text = "&Cascade "
		Me.mntCascade.Visible = False
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 7
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntAbout, Me.mntContactUs, Me.mntHelp})
		Me.mnuHelp.OwnerDraw = True
		Me.mnuHelp.Text = "&Help"
		'
		'mntAbout
		'
		Me.mntAbout.Index = 0
		Me.mntAbout.OwnerDraw = True
		Me.mntAbout.Text = "&About"
		'
		'mntContactUs
		'
		Me.mntContactUs.Index = 1
		Me.mntContactUs.OwnerDraw = True
		Me.mntContactUs.Text = "Contact Us"
		'
		'mntHelp
		'
		Me.mntHelp.Index = 2
		Me.mntHelp.OwnerDraw = True
		Me.mntHelp.Text = "Help"
		'
		'mnuMinimize
		'
		Me.mnuMinimize.Index = 8
		Me.mnuMinimize.OwnerDraw = True
		Me.mnuMinimize.Text = "&Minimize"
		'
		'sbarStatus
		'
		Me.sbarStatus.ContextMenu = Me.ctmStatus
		Me.sbarStatus.Location = New System.Drawing.Point(0, 501)
		Me.sbarStatus.Name = "sbarStatus"
		Me.sbarStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDate, Me.sbpVersion, Me.sbpHeartBeat, Me.sbpInteractiveBytesRecd, Me.sbpInteractiveBytesSent, Me.sbpInteractive, Me.sbpBroadCastBytesRecd, Me.sbpBroadCastBytesSent, Me.sbpBroadcast, Me.sbpNORVEVO, Me.sbpBSETime, Me.sbpUserDetail, Me.spbSebiRegNo, Me.sbpLoginId, Me.sbpGeneral})
		Me.sbarStatus.ShowPanels = True
		Me.sbarStatus.Size = New System.Drawing.Size(1036, 27)
		Me.sbarStatus.TabIndex = 12
		'
		'ctmStatus
		'
		Me.ctmStatus.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowNormalStatus, Me.mnuShowTradeTicker})
		'
		'mnuShowNormalStatus
		'
		Me.mnuShowNormalStatus.Index = 0
		Me.mnuShowNormalStatus.OwnerDraw = True
		Me.mnuShowNormalStatus.Text = "Show Normal Statusbar"
		'
		'mnuShowTradeTicker
		'
		Me.mnuShowTradeTicker.Index = 1
		Me.mnuShowTradeTicker.OwnerDraw = True
		Me.mnuShowTradeTicker.Text = "Show TradeTicker Statusbar"
		'
		'sbpVersion
		'
		Me.sbpVersion.Width = 40
		'
		'sbpHeartBeat
		'
		Me.sbpHeartBeat.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.sbpHeartBeat.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
		Me.sbpHeartBeat.Text = "OFF"
		Me.sbpHeartBeat.ToolTipText = "Heart Beat Status"
		Me.sbpHeartBeat.Width = 30
		'
		'sbpInteractiveBytesRecd
		'
		Me.sbpInteractiveBytesRecd.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpInteractiveBytesRecd.MinWidth = 0
		Me.sbpInteractiveBytesRecd.ToolTipText = "Interactive Bytes Received"
		Me.sbpInteractiveBytesRecd.Width = 0
		'
		'sbpInteractiveBytesSent
		'
		Me.sbpInteractiveBytesSent.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpInteractiveBytesSent.MinWidth = 0
		Me.sbpInteractiveBytesSent.ToolTipText = "Interactive Bytes Sent"
		Me.sbpInteractiveBytesSent.Width = 0
		'
		'sbpInteractive
		'
		Me.sbpInteractive.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.sbpInteractive.MinWidth = 0
		Me.sbpInteractive.Text = "OFF"
		Me.sbpInteractive.ToolTipText = "Interactive Status"
		Me.sbpInteractive.Width = 0
		'
		'sbpBroadCastBytesRecd
		'
		Me.sbpBroadCastBytesRecd.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpBroadCastBytesRecd.ToolTipText = "Broadcast Bytes Recd"
		Me.sbpBroadCastBytesRecd.Width = 70
		'
		'sbpBroadCastBytesSent
		'
		Me.sbpBroadCastBytesSent.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpBroadCastBytesSent.ToolTipText = "Broadcast Bytes Sent"
		Me.sbpBroadCastBytesSent.Width = 60
		'
		'sbpBroadcast
		'
		Me.sbpBroadcast.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.sbpBroadcast.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
		Me.sbpBroadcast.Text = "OFF"
		Me.sbpBroadcast.ToolTipText = "BroadCast Status"
		Me.sbpBroadcast.Width = 30
		'
		'sbpNORVEVO
		'
		Me.sbpNORVEVO.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpNORVEVO.Width = 10
		'
		'sbpBSETime
		'
		Me.sbpBSETime.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.sbpBSETime.MinWidth = 20
		Me.sbpBSETime.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
		Me.sbpBSETime.Text = "Time"
		Me.sbpBSETime.Width = 80
		'
		'sbpUserDetail
		'
		Me.sbpUserDetail.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.sbpUserDetail.MinWidth = 20
		Me.sbpUserDetail.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
		Me.sbpUserDetail.Text = "User Detail"
		Me.sbpUserDetail.Width = 200
		'
		'spbSebiRegNo
		'
		Me.spbSebiRegNo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.spbSebiRegNo.MinWidth = 20
		Me.spbSebiRegNo.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
		Me.spbSebiRegNo.Text = "Sebi Reg No"
		Me.spbSebiRegNo.Width = 200
		'
		'sbpLoginId
		'
		Me.sbpLoginId.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.sbpLoginId.Text = "LoginId"
		'
		'sbpGeneral
		'
		Me.sbpGeneral.MinWidth = 70
		Me.sbpGeneral.Width = 200
		'
		'pnlMsg
		'
		Me.pnlMsg.AutoScroll = True
		Me.pnlMsg.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlMsg.Controls.Add(Me.Tabmsgboard)
		Me.pnlMsg.Controls.Add(Me.Splitterpnlmsg)
		Me.pnlMsg.Controls.Add(Me.pnlindices)
		Me.pnlMsg.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlMsg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlMsg.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.pnlMsg.Location = New System.Drawing.Point(0, 402)
		Me.pnlMsg.Name = "pnlMsg"
		Me.pnlMsg.Size = New System.Drawing.Size(1036, 69)
		Me.pnlMsg.SkipBackColorOverride = False
		Me.pnlMsg.TabIndex = 17
		Me.pnlMsg.Visible = False
		'
		'Tabmsgboard
		'
		Me.Tabmsgboard.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.Tabmsgboard.Controls.Add(Me.TabPageAllMessages)
		Me.Tabmsgboard.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Tabmsgboard.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.Tabmsgboard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Tabmsgboard.ItemSize = New System.Drawing.Size(104, 20)
		Me.Tabmsgboard.Location = New System.Drawing.Point(0, 0)
		Me.Tabmsgboard.Name = "Tabmsgboard"
		Me.Tabmsgboard.SelectedIndex = 0
		Me.Tabmsgboard.Size = New System.Drawing.Size(798, 69)
		Me.Tabmsgboard.TabIndex = 3
		Me.Tabmsgboard.TabStop = False
		'
		'TabPageAllMessages
		'
		Me.TabPageAllMessages.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.TabPageAllMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabPageAllMessages.Controls.Add(Me.lbxMsgAll)
		Me.TabPageAllMessages.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.TabPageAllMessages.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPageAllMessages.Location = New System.Drawing.Point(4, 24)
		Me.TabPageAllMessages.MyText = "All Messages "
		Me.TabPageAllMessages.Name = "TabPageAllMessages"
		Me.TabPageAllMessages.ShowCloseButton = False
		Me.TabPageAllMessages.Size = New System.Drawing.Size(790, 41)
		Me.TabPageAllMessages.TabIndex = 0
		Me.TabPageAllMessages.Text = "All Messages "
		'
		'lbxMsgAll
		'
		Me.lbxMsgAll.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lbxMsgAll.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbxMsgAll.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbxMsgAll.Location = New System.Drawing.Point(0, 0)
		Me.lbxMsgAll.MaxLineCount = 0
		Me.lbxMsgAll.Name = "lbxMsgAll"
		Me.lbxMsgAll.ReadOnly = True
		Me.lbxMsgAll.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.lbxMsgAll.Size = New System.Drawing.Size(790, 41)
		Me.lbxMsgAll.TabIndex = 30
		Me.lbxMsgAll.TabStop = False
		Me.lbxMsgAll.Text = ""
		'
		'Splitterpnlmsg
		'
		Me.Splitterpnlmsg.BackColor = System.Drawing.Color.Gray
		Me.Splitterpnlmsg.Dock = System.Windows.Forms.DockStyle.Right
		Me.Splitterpnlmsg.Location = New System.Drawing.Point(798, 0)
		Me.Splitterpnlmsg.Name = "Splitterpnlmsg"
		Me.Splitterpnlmsg.Size = New System.Drawing.Size(8, 69)
		Me.Splitterpnlmsg.TabIndex = 58
		Me.Splitterpnlmsg.TabStop = False
		'
		'pnlindices
		'
		Me.pnlindices.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlindices.Controls.Add(Me.tabIndicesBoard)
		Me.pnlindices.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnlindices.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlindices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlindices.Location = New System.Drawing.Point(806, 0)
		Me.pnlindices.Name = "pnlindices"
		Me.pnlindices.Size = New System.Drawing.Size(230, 69)
		Me.pnlindices.SkipBackColorOverride = False
		Me.pnlindices.TabIndex = 59
		'
		'tabIndicesBoard
		'
		Me.tabIndicesBoard.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.tabIndicesBoard.Controls.Add(Me.tabIndianIndices)
		Me.tabIndicesBoard.Controls.Add(Me.tabOtherIndices)
		Me.tabIndicesBoard.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabIndicesBoard.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.tabIndicesBoard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabIndicesBoard.Location = New System.Drawing.Point(0, 0)
		Me.tabIndicesBoard.Name = "tabIndicesBoard"
		Me.tabIndicesBoard.SelectedIndex = 0
		Me.tabIndicesBoard.Size = New System.Drawing.Size(230, 69)
		Me.tabIndicesBoard.TabIndex = 0
		Me.tabIndicesBoard.Text = "tabIndicesBoard"
		'
		'tabIndianIndices
		'
		Me.tabIndianIndices.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.tabIndianIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabIndianIndices.Controls.Add(Me.pnlIndicesContainer)
		Me.tabIndianIndices.Controls.Add(Me.lblAddIndianIndices)
		Me.tabIndianIndices.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabIndianIndices.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.tabIndianIndices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabIndianIndices.Location = New System.Drawing.Point(4, 25)
		Me.tabIndianIndices.MyText = "Local Indices "
		Me.tabIndianIndices.Name = "tabIndianIndices"
		Me.tabIndianIndices.ShowCloseButton = False
		Me.tabIndianIndices.Size = New System.Drawing.Size(222, 40)
		Me.tabIndianIndices.TabIndex = 0
		Me.tabIndianIndices.Text = "Local Indices "
		'
		'pnlIndicesContainer
		'
		Me.pnlIndicesContainer.AutoScroll = True
		Me.pnlIndicesContainer.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.pnlIndicesContainer.Controls.Add(Me.ctlNifty)
		Me.pnlIndicesContainer.Controls.Add(Me.ctlSensex)
		Me.pnlIndicesContainer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlIndicesContainer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlIndicesContainer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlIndicesContainer.Location = New System.Drawing.Point(0, 13)
		Me.pnlIndicesContainer.Name = "pnlIndicesContainer"
		Me.pnlIndicesContainer.Size = New System.Drawing.Size(222, 27)
		Me.pnlIndicesContainer.TabIndex = 1
		'
		'ctlNifty
		'
		Me.ctlNifty.AutoScroll = True
		Me.ctlNifty.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.ctlNifty.Cursor = System.Windows.Forms.Cursors.Default
		Me.ctlNifty.Dock = System.Windows.Forms.DockStyle.Top
		Me.ctlNifty.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.ctlNifty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ctlNifty.IndiceNameTag = Nothing
		Me.ctlNifty.IndiceNameText = ""
		Me.ctlNifty.IndiceNameValue = ""
		Me.ctlNifty.Location = New System.Drawing.Point(0, 20)
		Me.ctlNifty.Name = "ctlNifty"
		Me.ctlNifty.Size = New System.Drawing.Size(206, 20)
		Me.ctlNifty.SkipOverride = False
		Me.ctlNifty.TabIndex = 39
		'
		'ctlSensex
		'
		Me.ctlSensex.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.ctlSensex.Cursor = System.Windows.Forms.Cursors.Default
		Me.ctlSensex.Dock = System.Windows.Forms.DockStyle.Top
		Me.ctlSensex.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.ctlSensex.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ctlSensex.IndiceNameTag = Nothing
		Me.ctlSensex.IndiceNameText = ""
		Me.ctlSensex.IndiceNameValue = ""
		Me.ctlSensex.Location = New System.Drawing.Point(0, 0)
		Me.ctlSensex.Name = "ctlSensex"
		Me.ctlSensex.Size = New System.Drawing.Size(206, 20)
		Me.ctlSensex.SkipOverride = False
		Me.ctlSensex.TabIndex = 38
		'
		'lblAddIndianIndices
		'
		Me.lblAddIndianIndices.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.lblAddIndianIndices.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblAddIndianIndices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblAddIndianIndices.Location = New System.Drawing.Point(0, 0)
		Me.lblAddIndianIndices.Name = "lblAddIndianIndices"
		Me.lblAddIndianIndices.Size = New System.Drawing.Size(222, 13)
		Me.lblAddIndianIndices.TabIndex = 0
		Me.lblAddIndianIndices.TabStop = True
		Me.lblAddIndianIndices.Text = "Add Indices"
		Me.lblAddIndianIndices.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tabOtherIndices
		'
		Me.tabOtherIndices.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.tabOtherIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabOtherIndices.Controls.Add(Me.tabOtherIndicesBoard)
		Me.tabOtherIndices.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabOtherIndices.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.tabOtherIndices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabOtherIndices.Location = New System.Drawing.Point(4, 25)
		Me.tabOtherIndices.MyText = "Other Markets "
		Me.tabOtherIndices.Name = "tabOtherIndices"
		Me.tabOtherIndices.ShowCloseButton = False
		Me.tabOtherIndices.Size = New System.Drawing.Size(223, 40)
		Me.tabOtherIndices.TabIndex = 1
		Me.tabOtherIndices.Text = "Other Markets "
		'
		'tabOtherIndicesBoard
		'
		Me.tabOtherIndicesBoard.Controls.Add(Me.tabAsiaIndices)
		Me.tabOtherIndicesBoard.Controls.Add(Me.tabUSIndices)
		Me.tabOtherIndicesBoard.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabOtherIndicesBoard.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.tabOtherIndicesBoard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabOtherIndicesBoard.Location = New System.Drawing.Point(0, 0)
		Me.tabOtherIndicesBoard.Name = "tabOtherIndicesBoard"
		Me.tabOtherIndicesBoard.SelectedIndex = 0
		Me.tabOtherIndicesBoard.Size = New System.Drawing.Size(223, 40)
		Me.tabOtherIndicesBoard.TabIndex = 0
		'
		'tabAsiaIndices
		'
		Me.tabAsiaIndices.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.tabAsiaIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabAsiaIndices.Controls.Add(Me.pnlAsiaIndicesContainer)
		Me.tabAsiaIndices.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabAsiaIndices.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.tabAsiaIndices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabAsiaIndices.Location = New System.Drawing.Point(4, 25)
		Me.tabAsiaIndices.MyText = "Asian Indices "
		Me.tabAsiaIndices.Name = "tabAsiaIndices"
		Me.tabAsiaIndices.ShowCloseButton = False
		Me.tabAsiaIndices.Size = New System.Drawing.Size(215, 11)
		Me.tabAsiaIndices.TabIndex = 0
		Me.tabAsiaIndices.Text = "Asian Indices "
		'
		'pnlAsiaIndicesContainer
		'
		Me.pnlAsiaIndicesContainer.AutoScroll = True
		Me.pnlAsiaIndicesContainer.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.pnlAsiaIndicesContainer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlAsiaIndicesContainer.Location = New System.Drawing.Point(0, 0)
		Me.pnlAsiaIndicesContainer.Name = "pnlAsiaIndicesContainer"
		Me.pnlAsiaIndicesContainer.Size = New System.Drawing.Size(215, 11)
		Me.pnlAsiaIndicesContainer.TabIndex = 0
		'
		'tabUSIndices
		'
		Me.tabUSIndices.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.tabUSIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabUSIndices.Controls.Add(Me.pnlUsIndicesContainer)
		Me.tabUSIndices.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabUSIndices.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.tabUSIndices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabUSIndices.Location = New System.Drawing.Point(4, 25)
		Me.tabUSIndices.MyText = "US Indices "
		Me.tabUSIndices.Name = "tabUSIndices"
		Me.tabUSIndices.ShowCloseButton = False
		Me.tabUSIndices.Size = New System.Drawing.Size(216, 11)
		Me.tabUSIndices.TabIndex = 1
		Me.tabUSIndices.Text = "US Indices "
		'
		'pnlUsIndicesContainer
		'
		Me.pnlUsIndicesContainer.AutoScroll = True
		Me.pnlUsIndicesContainer.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.pnlUsIndicesContainer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlUsIndicesContainer.Location = New System.Drawing.Point(0, 0)
		Me.pnlUsIndicesContainer.Name = "pnlUsIndicesContainer"
		Me.pnlUsIndicesContainer.Size = New System.Drawing.Size(216, 11)
		Me.pnlUsIndicesContainer.TabIndex = 0
		'
		'pnlmsgbar
		'
		Me.pnlmsgbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.pnlmsgbar.Location = New System.Drawing.Point(0, 0)
		Me.pnlmsgbar.Name = "pnlmsgbar"
		Me.pnlmsgbar.SkipBackColorOverride = False
		Me.pnlmsgbar.TabIndex = 0
		'
		'btnAddIndices
		'
		Me.btnAddIndices.ChangeBackGroundImageAtRunTime = False
		Me.btnAddIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnAddIndices.Location = New System.Drawing.Point(0, 0)
		Me.btnAddIndices.Name = "btnAddIndices"
		Me.btnAddIndices.OverrideForeColor = False
		Me.btnAddIndices.Size = New System.Drawing.Size(77, 23)
		Me.btnAddIndices.TabIndex = 0
		'
		'CmpLabel1
		'
		Me.CmpLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel1.AutoSize = True
		Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmpLabel1.Location = New System.Drawing.Point(8, 0)
		Me.CmpLabel1.Name = "CmpLabel1"
		Me.CmpLabel1.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel1.SkipBackColorOverride = False
		Me.CmpLabel1.SkipFontOverride = False
		Me.CmpLabel1.SkipForeColorOverride = False
		Me.CmpLabel1.TabIndex = 0
		'
		'CmpLabel2
		'
		Me.CmpLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel2.AutoSize = True
		Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel2.ForeColor = System.Drawing.Color.White
		Me.CmpLabel2.Location = New System.Drawing.Point(8, 17)
		Me.CmpLabel2.Name = "CmpLabel2"
		Me.CmpLabel2.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel2.SkipBackColorOverride = True
		Me.CmpLabel2.SkipFontOverride = False
		Me.CmpLabel2.SkipForeColorOverride = True
		Me.CmpLabel2.TabIndex = 0
		'
		'CmpLabel7
		'
		Me.CmpLabel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel7.AutoSize = True
		Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmpLabel7.Location = New System.Drawing.Point(8, 0)
		Me.CmpLabel7.Name = "CmpLabel7"
		Me.CmpLabel7.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel7.SkipBackColorOverride = False
		Me.CmpLabel7.SkipFontOverride = False
		Me.CmpLabel7.SkipForeColorOverride = False
		Me.CmpLabel7.TabIndex = 0
		'
		'CmpLabel8
		'
		Me.CmpLabel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel8.AutoSize = True
		Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel8.ForeColor = System.Drawing.Color.White
		Me.CmpLabel8.Location = New System.Drawing.Point(8, 17)
		Me.CmpLabel8.Name = "CmpLabel8"
		Me.CmpLabel8.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel8.SkipBackColorOverride = True
		Me.CmpLabel8.SkipFontOverride = False
		Me.CmpLabel8.SkipForeColorOverride = True
		Me.CmpLabel8.TabIndex = 0
		'
		'CmpLabel3
		'
		Me.CmpLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel3.AutoSize = True
		Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmpLabel3.Location = New System.Drawing.Point(8, 0)
		Me.CmpLabel3.Name = "CmpLabel3"
		Me.CmpLabel3.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel3.SkipBackColorOverride = False
		Me.CmpLabel3.SkipFontOverride = False
		Me.CmpLabel3.SkipForeColorOverride = False
		Me.CmpLabel3.TabIndex = 0
		'
		'CmpLabel4
		'
		Me.CmpLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel4.AutoSize = True
		Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel4.ForeColor = System.Drawing.Color.White
		Me.CmpLabel4.Location = New System.Drawing.Point(8, 17)
		Me.CmpLabel4.Name = "CmpLabel4"
		Me.CmpLabel4.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel4.SkipBackColorOverride = True
		Me.CmpLabel4.SkipFontOverride = False
		Me.CmpLabel4.SkipForeColorOverride = True
		Me.CmpLabel4.TabIndex = 0
		'
		'CmpLabel5
		'
		Me.CmpLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel5.AutoSize = True
		Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmpLabel5.Location = New System.Drawing.Point(8, 0)
		Me.CmpLabel5.Name = "CmpLabel5"
		Me.CmpLabel5.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel5.SkipBackColorOverride = False
		Me.CmpLabel5.SkipFontOverride = False
		Me.CmpLabel5.SkipForeColorOverride = False
		Me.CmpLabel5.TabIndex = 0
		'
		'CmpLabel6
		'
		Me.CmpLabel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmpLabel6.AutoSize = True
		Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.CmpLabel6.ForeColor = System.Drawing.Color.White
		Me.CmpLabel6.Location = New System.Drawing.Point(8, 17)
		Me.CmpLabel6.Name = "CmpLabel6"
		Me.CmpLabel6.Size = New System.Drawing.Size(0, 16)
		Me.CmpLabel6.SkipBackColorOverride = True
		Me.CmpLabel6.SkipFontOverride = False
		Me.CmpLabel6.SkipForeColorOverride = True
		Me.CmpLabel6.TabIndex = 0
		'
		'pnlOrders
		'
		Me.pnlOrders.AutoScroll = True
		Me.pnlOrders.Controls.Add(Me.ctlBuySellControl)
		Me.pnlOrders.Location = New System.Drawing.Point(0, 339)
		Me.pnlOrders.Name = "pnlOrders"
		Me.pnlOrders.Size = New System.Drawing.Size(974, 73)
		Me.pnlOrders.TabIndex = 21
		Me.pnlOrders.Visible = False
		'
		'ctlBuySellControl
		'
		Me.ctlBuySellControl.AutoScroll = True
		Me.ctlBuySellControl.BusinessLogic = Nothing
		Me.ctlBuySellControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.ctlBuySellControl.Location = New System.Drawing.Point(0, 0)
		Me.ctlBuySellControl.Name = "ctlBuySellControl"
		Me.ctlBuySellControl.Size = New System.Drawing.Size(974, 73)
		Me.ctlBuySellControl.TabIndex = 27
		Me.ctlBuySellControl.Visible = False
		'
		'prgbarLoginStatus
		'
		Me.prgbarLoginStatus.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.prgbarLoginStatus.Location = New System.Drawing.Point(0, 386)
		Me.prgbarLoginStatus.Name = "prgbarLoginStatus"
		Me.prgbarLoginStatus.Size = New System.Drawing.Size(1036, 16)
		Me.prgbarLoginStatus.TabIndex = 23
		Me.prgbarLoginStatus.Visible = False
		'
		'tmrLock
		'
		Me.tmrLock.Interval = 30000
		'
		'tmrForceFullConnect
		'
		Me.tmrForceFullConnect.Interval = 1800
		'
		'sbarTradeTicker
		'
		Me.sbarTradeTicker.ContextMenu = Me.ctmStatus
		Me.sbarTradeTicker.Location = New System.Drawing.Point(0, 528)
		Me.sbarTradeTicker.Name = "sbarTradeTicker"
		Me.sbarTradeTicker.ShowPanels = True
		Me.sbarTradeTicker.Size = New System.Drawing.Size(1036, 27)
		Me.sbarTradeTicker.TabIndex = 27
		Me.sbarTradeTicker.Visible = False
		'
		'TabMenu
		'
		Me.TabMenu.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.TabMenu.Dock = System.Windows.Forms.DockStyle.Top
		Me.TabMenu.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.TabMenu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TabMenu.Location = New System.Drawing.Point(0, 45)
		Me.TabMenu.Name = "TabMenu"
		Me.TabMenu.SelectedIndex = 0
		Me.TabMenu.Size = New System.Drawing.Size(1036, 26)
		Me.TabMenu.TabIndex = 29
		'
		'pnlTickerHolder
		'
		Me.pnlTickerHolder.Controls.Add(Me.pnlTicker)
		Me.pnlTickerHolder.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlTickerHolder.DockPadding.All = 2
		Me.pnlTickerHolder.Location = New System.Drawing.Point(0, 21)
		Me.pnlTickerHolder.Name = "pnlTickerHolder"
		Me.pnlTickerHolder.Size = New System.Drawing.Size(1036, 24)
		Me.pnlTickerHolder.TabIndex = 33
		Me.pnlTickerHolder.Visible = False
		'
		'pnlTicker
		'
		Me.pnlTicker.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlTicker.Controls.Add(Me.pnlTickerNORVEVO)
		Me.pnlTicker.Controls.Add(Me.Splitter1)
		Me.pnlTicker.Controls.Add(Me.pnlTickerBSE)
		Me.pnlTicker.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlTicker.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlTicker.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlTicker.Location = New System.Drawing.Point(2, 2)
		Me.pnlTicker.Name = "pnlTicker"
		Me.pnlTicker.Size = New System.Drawing.Size(1032, 20)
		Me.pnlTicker.SkipBackColorOverride = False
		Me.pnlTicker.TabIndex = 35
		'
		'pnlTickerNORVEVO
		'
		Me.pnlTickerNORVEVO.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlTickerNORVEVO.Controls.Add(Me.ctlTicker)
		Me.pnlTickerNORVEVO.Controls.Add(Me.lblNORVEVO)
		Me.pnlTickerNORVEVO.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlTickerNORVEVO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlTickerNORVEVO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlTickerNORVEVO.Location = New System.Drawing.Point(487, 0)
		Me.pnlTickerNORVEVO.Name = "pnlTickerNORVEVO"
		Me.pnlTickerNORVEVO.Size = New System.Drawing.Size(545, 20)
		Me.pnlTickerNORVEVO.SkipBackColorOverride = False
		Me.pnlTickerNORVEVO.TabIndex = 34
		'
		'ctlTicker
		'
		Me.ctlTicker.BackColor = System.Drawing.SystemColors.ControlDarkDark
		Me.ctlTicker.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.ctlTicker.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.ctlTicker.Location = New System.Drawing.Point(28, 0)
		Me.ctlTicker.Name = "ctlTicker"
		Me.ctlTicker.Size = New System.Drawing.Size(517, 20)
		Me.ctlTicker.TabIndex = 16
		Me.ctlTicker.TextFont = Nothing
		Me.ctlTicker.TickerData = Nothing
		'
		'lblNORVEVO
		'
		Me.lblNORVEVO.AutoSize = True
		Me.lblNORVEVO.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.lblNORVEVO.Dock = System.Windows.Forms.DockStyle.Left
		Me.lblNORVEVO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblNORVEVO.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblNORVEVO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNORVEVO.Location = New System.Drawing.Point(0, 0)
		Me.lblNORVEVO.Name = "lblNORVEVO"
		Me.lblNORVEVO.Size = New System.Drawing.Size(28, 17)
		Me.lblNORVEVO.SkipBackColorOverride = False
		Me.lblNORVEVO.SkipFontOverride = False
		Me.lblNORVEVO.SkipForeColorOverride = False
		Me.lblNORVEVO.TabIndex = 15
		Me.lblNORVEVO.Text = "NORVEVO"
		Me.lblNORVEVO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Splitter1
		'
		Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(CType(212, Byte), CType(208, Byte), CType(200, Byte))
		Me.Splitter1.Location = New System.Drawing.Point(482, 0)
		Me.Splitter1.Name = "Splitter1"
		Me.Splitter1.Size = New System.Drawing.Size(5, 20)
		Me.Splitter1.TabIndex = 30
		Me.Splitter1.TabStop = False
		'
		'pnlTickerBSE
		'
		Me.pnlTickerBSE.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlTickerBSE.Controls.Add(Me.ctlBSETicker)
		Me.pnlTickerBSE.Controls.Add(Me.lblBSE)
		Me.pnlTickerBSE.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnlTickerBSE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlTickerBSE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlTickerBSE.Location = New System.Drawing.Point(0, 0)
		Me.pnlTickerBSE.Name = "pnlTickerBSE"
		Me.pnlTickerBSE.Size = New System.Drawing.Size(482, 20)
		Me.pnlTickerBSE.SkipBackColorOverride = False
		Me.pnlTickerBSE.TabIndex = 29
		'
		'ctlBSETicker
		'
		Me.ctlBSETicker.BackColor = System.Drawing.SystemColors.ControlDarkDark
		Me.ctlBSETicker.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlBSETicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.ctlBSETicker.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.ctlBSETicker.Location = New System.Drawing.Point(31, 0)
		Me.ctlBSETicker.Name = "ctlBSETicker"
		Me.ctlBSETicker.Size = New System.Drawing.Size(451, 20)
		Me.ctlBSETicker.TabIndex = 14
		Me.ctlBSETicker.TextFont = Nothing
		Me.ctlBSETicker.TickerData = Nothing
		'
		'lblBSE
		'
		Me.lblBSE.AutoSize = True
		Me.lblBSE.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.lblBSE.Dock = System.Windows.Forms.DockStyle.Left
		Me.lblBSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblBSE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblBSE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBSE.Location = New System.Drawing.Point(0, 0)
		Me.lblBSE.Name = "lblBSE"
		Me.lblBSE.Size = New System.Drawing.Size(31, 17)
		Me.lblBSE.SkipBackColorOverride = False
		Me.lblBSE.SkipFontOverride = False
		Me.lblBSE.SkipForeColorOverride = False
		Me.lblBSE.TabIndex = 15
		Me.lblBSE.Text = " BSE"
		Me.lblBSE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'pnlToolbar
		'
		Me.pnlToolbar.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.pnlToolbar.Controls.Add(Me.lbllstLoginTmVal)
		Me.pnlToolbar.Controls.Add(Me.lblLoginNmval)
		Me.pnlToolbar.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlToolbar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnlToolbar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlToolbar.Location = New System.Drawing.Point(0, 0)
		Me.pnlToolbar.Name = "pnlToolbar"
		Me.pnlToolbar.Size = New System.Drawing.Size(1036, 21)
		Me.pnlToolbar.SkipBackColorOverride = False
		Me.pnlToolbar.TabIndex = 35
		Me.pnlToolbar.Visible = False
		'
		'lbllstLoginTmVal
		'
		Me.lbllstLoginTmVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lbllstLoginTmVal.Font = New System.Drawing.Font("Tahoma", 7.25!)
		Me.lbllstLoginTmVal.ForeColor = System.Drawing.Color.Red
		Me.lbllstLoginTmVal.Location = New System.Drawing.Point(784, 11)
		Me.lbllstLoginTmVal.Name = "lbllstLoginTmVal"
		Me.lbllstLoginTmVal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbllstLoginTmVal.Size = New System.Drawing.Size(254, 11)
		Me.lbllstLoginTmVal.TabIndex = 3
		Me.lbllstLoginTmVal.Text = "Login Time"
		Me.lbllstLoginTmVal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lbllstLoginTmVal.Visible = False
		'
		'lblLoginNmval
		'
		Me.lblLoginNmval.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblLoginNmval.Font = New System.Drawing.Font("Tahoma", 7.25!)
		Me.lblLoginNmval.ForeColor = System.Drawing.Color.Red
		Me.lblLoginNmval.Location = New System.Drawing.Point(784, -1)
		Me.lblLoginNmval.Name = "lblLoginNmval"
		Me.lblLoginNmval.Size = New System.Drawing.Size(254, 12)
		Me.lblLoginNmval.TabIndex = 2
		Me.lblLoginNmval.Text = "Login Name"
		Me.lblLoginNmval.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLoginNmval.Visible = False
		'
		'lblBroadcast
		'
		Me.lblBroadcast.BackColor = System.Drawing.Color.Black
		Me.lblBroadcast.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblBroadcast.ForeColor = System.Drawing.Color.White
		Me.lblBroadcast.Location = New System.Drawing.Point(0, 471)
		Me.lblBroadcast.Name = "lblBroadcast"
		Me.lblBroadcast.Size = New System.Drawing.Size(1036, 35)
		Me.lblBroadcast.TabIndex = 28
		Me.lblBroadcast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmMDI
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(243, Byte), CType(233, Byte))
		Me.ClientSize = New System.Drawing.Size(1036, 555)
		Me.Controls.Add(Me.TabMenu)
		Me.Controls.Add(Me.pnlTickerHolder)
		Me.Controls.Add(Me.prgbarLoginStatus)
		Me.Controls.Add(Me.pnlOrders)
		Me.Controls.Add(Me.pnlMsg)
		Me.Controls.Add(Me.lblBroadcast)
		Me.Controls.Add(Me.sbarStatus)
		Me.Controls.Add(Me.sbarTradeTicker)
		Me.Controls.Add(Me.pnlToolbar)
		Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.HelpButton = True
		Me.IsMdiContainer = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Menu = Me.mnuMenu
		Me.Name = "frmMDI"
		Me.Text = "Main Form"
		CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpVersion, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpHeartBeat, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpInteractiveBytesRecd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpInteractiveBytesSent, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpInteractive, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpBroadCastBytesRecd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpBroadCastBytesSent, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpBroadcast, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpNORVEVO, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpBSETime, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpUserDetail, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spbSebiRegNo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpLoginId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sbpGeneral, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlMsg.ResumeLayout(False)
		Me.Tabmsgboard.ResumeLayout(False)
		Me.TabPageAllMessages.ResumeLayout(False)
		Me.pnlindices.ResumeLayout(False)
		Me.tabIndicesBoard.ResumeLayout(False)
		Me.tabIndianIndices.ResumeLayout(False)
		Me.pnlIndicesContainer.ResumeLayout(False)
		Me.tabOtherIndices.ResumeLayout(False)
		Me.tabOtherIndicesBoard.ResumeLayout(False)
		Me.tabAsiaIndices.ResumeLayout(False)
		Me.tabUSIndices.ResumeLayout(False)
		Me.pnlOrders.ResumeLayout(False)
		Me.pnlTickerHolder.ResumeLayout(False)
		Me.pnlTicker.ResumeLayout(False)
		Me.pnlTickerNORVEVO.ResumeLayout(False)
		Me.pnlTickerBSE.ResumeLayout(False)
		Me.pnlToolbar.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
