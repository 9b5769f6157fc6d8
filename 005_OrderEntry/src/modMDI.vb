' Holds the order-entry shell's application-wide state: open forms, database connections, socket
' and thread handles, display options, order defaults and values loaded from the settings file. A
' family of handlers with the StateChange signature reopens the shared SQL connections whenever
' one is found Closed, unless gblnMDIClosing is set. A connection that is still Nothing is created
' through LocalDbUtilitySQL instead. ReadPortsInGlobalVar and ReadSettingsInGlobalVars copy values
' from the file named by gstrCurrSettingsFile into globals, and AllConnectionValuesAvaiable then
' checks those port values and fixes gstrBroadcastMode for the connection mode. ForceDoEvent pumps
' the message loop only when input is pending and IsDoEventsThread allows the calling thread to do
' so.
Option Strict Off
Option Explicit On

Imports System.windows.Forms
Imports System.Collections
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Constants
Imports Utilities
Imports SocketConnection
Imports GUI
Imports Finisar.SQLite
Imports Microsoft.Win32
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Common
Imports DataForStocks.GetDataForStocks
Imports System.Data
Imports System.Data.Sql
Imports System.Data.sqltypes
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Diagnostics

' The tests (tests/OrderFlowTests.vb) set the login globals as frmLogin does.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

Partial Module modMDI

    Public gobjLoginStatusThread As Thread
    'Form Global Variables
    Public gobjFrmLDBSummary As LDB.frmLDBSummary
    Public gfrmScripAdd As frmScripAdd
    Public gobjUtilityConnParameters As UtilitiesHelper.UtilityConnParameters
    Public gobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails
    Public gobjUtilityEMS As UtilitiesHelper.UtilityEMS

    'Utility Script Objects
    Public gobjUtilityScript As UtilitiesHelper.UtilityScript
    Public gobjUtilitySQLScript As UtilitiesHelper.UtilityScritSql

    Public Const MESSAGE_STRING As String = "MESSAGE"
    Public Const MESSAGECOUNT_STRING As String = "MESSAGECOUNT"
    Public Const EXE_VERSION = "3.55"
    Public Const LAST_LOGGED_USER_FILE As String = "LastLoggedUser.txt"
    Public Const CURRENT_SETTINGS_FILE As String = "CurrentConnSettings.txt"

    ''' <summary>
    ''' Path handed unchanged to both ConnPorts.ReadPorts and ConnSettings.ReadSettings; it starts
    ''' empty, so it has to be assigned before ReadPortsInGlobalVar or ReadSettingsInGlobalVars is
    ''' called.
    ''' </summary>
    Public gstrCurrSettingsFile As String = ""
    Public gstrMyTitle As String = GUI.Constants.MY_TITLE
    Public gstrSebiRegNo As String = GUI.Constants.SEBI_REG_NO
    Public gblnMDIChild As Boolean
    Public gblnFloatingIndices As Boolean = False
    Public gblnIsFloatingIndicesVisible As Boolean = True
    Public gintHighlightedDecInMBPMW As Integer = 2
    Public gblnTimeInStatusBarDefault As Boolean = True
    Public gstrTimeInStatusBarForeColor As String = ""
    Public gstrTimeInStatusBarBackColor As String = ""
    Public gstrAccountPrefix As String = ""
    Public gstrRptAccountPrefix As String = ""
    Public gblnShowArbitrage As Boolean
    Public glngScripSearchTimeDelayInMilliSeconds As Long = 300
    Public gobjCharts As New Collections.Hashtable
    Public gblnShowFormBackColor As Boolean = True
    Public gblnShowButtonBackColor As Boolean = True
    Public gblnShowSingleLineBroadCast As Boolean = False
    Public gobjTabSelectedColorGrad1 As System.Drawing.Color = Drawing.Color.Red
    Public gobjTabSelectedColorGrad2 As System.Drawing.Color = Drawing.Color.Yellow
    Public gobjTabDeSelectedColorGrad1 As System.Drawing.Color = Drawing.Color.Green
    Public gobjTabDeSelectedColorGrad2 As System.Drawing.Color = Drawing.Color.Yellow
    Public gstrSetFocusOnControl As String = "Quantity"
    Public DEFAULT_WINDOWS As Boolean
    Public gstrLastLogin As String = ""
    Public gblnShowWebChart As Boolean = False
    Public gblnCombinedMBP As Boolean
    Public gstrExchLimitMemType As String = ""
    Public gstrExchLimitTrdCd As String = ""
    Public gblnShowExchLimit As Boolean = False
    Public gblnUseConsizedMWMsg As Boolean = True
    Public gstrLDB_UserName As String = "sa"
    Public gstrLDB_Password As String = "<LDB_PASSWORD>"
    Public glngTickerRequestDelay As Long = Constants.Ticker.TICKER_REQUEST_DELAY
    Public gstrLDBInstanceName As String = ""
    Public gblnShowDownloadScriptsWarningOnLogin As Boolean = True
    Public gblnSpeculative As Boolean = True
    Public gobjBusinessLogic As New utilities.BusinessLogic
    Public gblnProfiles As Boolean = True
    Public gblnRolesAndActions As Boolean = False
    Public gobjMyCustomSetting As New GUI.MyCustomSetting
    Public gobjDeniedHash As New ArrayList
    Public gobjGrantHash As New ArrayList
    Public mblnDockpnlstate As Boolean = True
    Public gblnUseForceFullReconnect As Boolean = True
    Public gblnShowOrderSent As Boolean = True

    ''' <summary>
    ''' Binds user32's GetInputState under a private name, so the module's public GetInputState
    ''' below can add the thread check before the native call is made.
    ''' </summary>
    Private Declare Function GetInputStateOfThread Lib "user32" Alias "GetInputState" () As Integer
    Private wc As WindowContent

    Public gfrmMDIMain As frmMDI
    ''' <summary>
    ''' A VB array bound gives the upper index, so this holds five forms at indices 0 to 4.
    ''' </summary>
    Public gfrmMessages(4) As frmMessages
    ''' <summary>
    ''' Twenty-six slots, indices 0 to 25, while gintMaxNoOfMWsCreatable is 25.
    ''' </summary>
    Public gfrmMarketWatch(25) As frmMultiLegMW
    Public gfrmMarketByPrice As frmMarketByPrice
    Public gfrmMstrChilds As Hashtable
    Public gfrmDetailsSecurityContract As System.Windows.Forms.Form
    Public gfrmClientMessages As frmClientMessages
    Public gfrmAdminMessages As frmAdminMessages
    Public gfrmMarketAlerts As frmMarketAlerts
    Public gfrmSwitchPopupWinColl As Hashtable
    Public gfrmPopupWinColl As Hashtable
    Public gblnFeezeKeyBooks As Boolean
    Public gblnShowSquareOffInNetPosition As Boolean
    Public gblnUSEColorReports As Boolean
   
    Public gobjIndicesByName As Hashtable
    Public gobjIndicesById As Hashtable
    Public gobjSortedIndicesByName As ArrayList
    Public gobjSQLLiteScreensCon As Finisar.SQLite.SQLiteConnection
    Friend gobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
    Public glngMaxOEId As Long
    Public glngMaxTRId As Long
    Public glngMAXMPSequenceId As Long
    Public glngMAXUDSequenceId As Long

    Public gblnLDBSelf As Boolean
    Public gblnLDBAll As Boolean
    Public gblnProOrders As Boolean
    Public gblnInstitutionalOrders As Boolean

    '---- Market Watch variables
    Public gobjMarketWatchColl As LDB.LocalMarketWatch.MarketWatchCollection

    Public gblnShowOrderDetails As Boolean

    Public gstrCMSymbol As String
    Public gstrCMSeries As String

    Public gblnUseDefaultDQPercent As Boolean
    Public gblnUseDefaultDQ As Boolean
    Public gblnUseDefaultQuantity As Boolean
    Public gblnUseDefaultPrice As Boolean
    Public gblnUseDefaultProtectionPercentage As Boolean

    Public gstrCMKey As String
    Public glngCMToken As Long
    Public glngFNOToken As Long

    Public gstrFNOInstrumentName As String
    Public gstrFNOSymbol As String
    Public gstrFNOExpiryDate As String
    Public gstrFNOStrikePrice As String
    Public gstrFNOOptionType As String

    Public gintCurrentSegment As Integer

    Public gfrmActiveMarketWatch As frmMultiLegMW
    Public gblnVSATUser As Boolean
    Public gobjGetDataForStocks As DataForStocks.GetDataForStocks
    Public gstrHttpScriptFileLocation As String

    Public Const URL_SERVER_PARAMETERS = "/ParametersServlet"
    Public Const URL_LOGIN = "/LoginServlet"
    Public Const URL_MENUIds_FETCH = "/GetActionsForUser"

    Public gstrVersion As String
    Public gblnMultipleBrokerEdition As Boolean
    Public gdteServerDate As Date
    Public gdteNORVEVODate As Date
    Public gdteBSEDate As Date

    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String
    Public gstrFtpCommoditiesFileName As String
    Public gblnDefaultSettingOfProClientIfApplicable As Boolean
    Public gobjConnectThread As System.Threading.Thread
    Public gobjManageMessageThread As System.Threading.Thread
    Public gobjBroadCastMessagePumpThread As System.Threading.Thread
    Public gobjInteractiveMessagePumpThread As System.Threading.Thread

    ''' <summary>
    ''' user32's SetFocus under a private name, callable only from this module.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As Long
    ''' <summary>
    ''' kernel32's Beep: frequency in hertz and duration in milliseconds; it returns True when the
    ''' tone was played.
    ''' </summary>
    Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal freq As Integer, ByVal duration As Integer) As Boolean

    'Connection Related Variables
    Public gobjConnectOverHTTP As System.Threading.Thread
    Public gobjHBThread As System.Threading.Thread
    Public gobjBroadcastReceiveThread As System.Threading.Thread
    Public gstrConnectionMode As String
    Public gstrBroadcastMode As String
    Public gblnBroadcastOverHTTP As Boolean
    Public gobjReceiveSocket As SocketHelper
    Public gobjHBSocket As SocketHelper
    Public gstrBroadcastServerIP As String
    Public gstrBroadcastReceiveIP As String
    Public gstrInteractiveIP As String
    Public gobjInteractiveThread As System.Threading.Thread
    Public gobjInteractiveSocket As SocketHelper
    Public gblnMDIClosing As Boolean
    Public gdteLastTime As Date
    Public gstrPassword As String
    ''''string variable to store Transaction Password
    Public gstrTransactionPwd As String
    Public gstrGetRMSExchange As String
    Public gstrGetRMSSegment As String

    Public gobjKeyMapController As KeyMaps.KeyMapController

    Public gblnVertDispTerminal As Boolean

    ''' <summary>
    ''' Reopened by OnSQLMastersConnStateChanged when it drops to Closed; the Screens and
    ''' GlobalUserScreens connections below have matching handlers.
    ''' </summary>
    Public gobjSQLMastersConn As SqlConnection
    Public gobjSQLScreensConn As SqlConnection
    Public gobjSQLGlobalUserScreensConn As SqlConnection
    Public gblnSaveWindowLocationAndState As Boolean

    Public Const DOWNLOAD_APP_EXE_NAME = "DownloaderApp.exe"
    Public Const UPDATES_FOLDER_NAME = "UpdateFiles"
    Public Const UsefullLinksFile As String = "UsefullLinks.txt"

    Private mintChartExeProcId As Integer
    Public gobjChartsListner As ChartsListner
    Public Const CHART_EXE_BO_FILE_NAME As String = "\BusinessLogic.data"
    Public gfrmFloatingOrder As frmFloatingOrder
    Public gblnConnectedToServerEntered As Boolean
    Public gblnLDBSummary_DownloadComplete As Boolean
    Public gblStartDownloadingLDBSummary As Boolean

    Public gblnUse_ISIN_4_CombinedMBP As Boolean
    Public gblnDisallowSquareOFFForClearingMember As Boolean
    Public gblnDisallowOrderEntryForSelfFOR_C_OR_T As Boolean
    Public gblnSecureConnection As Boolean
    Public gblnIsMasterFormOpen As Boolean
    Public gblnIS_USE As Boolean
    Public gstruserMWColorFile As String

#Region "Public Functions And Subs"

    Public gstrBuyPriceColNm As String = "BUY PRICE"
    Public gstrBuyQtyColNm As String = "BUY QTY"
    Public gstrSellPriceColNm As String = "SELL PRICE"
    Public gstrSellQtyColNm As String = "SELL QTY"
    Public gstrSymbolColNm As String = "SYMBOL"
    Public gintNoOfMWOpen As Int16 = 0
    Public gstrActivePopupWin As String = ""
    Public gstrActivePopUpTabIndex As Integer = 0
    Public gblnIsMBPActive As Boolean = False
    Public gintNumberOfMarketWatch As Integer = 0
    ''' <summary>
    ''' Upper limit for creatable market watches, which is also the top index of gfrmMarketWatch.
    ''' </summary>
    Public gintMaxNoOfMWsCreatable As Integer = 25

    Public MAX_NO_OF_MARKET_WATCHES_OPEN As Integer = 10
    Public MAX_MARKET_WATCH_TOKENS_PER_MW As Integer = 100

    Public gblnMarketWatchLocal As Boolean = False
    Public gblnRefreshBooksOnBroadcast As Boolean = False
    Public gblnRefreshMTM As Boolean = False
    Public gblnOnlineMTMPL As Boolean = False
    Public gblnDisplaySelectedContractInAdd As Boolean = False
    Public frmtb As frmtoolbar
    Public BROKER_ID As String = "BROKER"
    Public gblnDownloadStatus As Boolean = True

    Public gfrmOnlineMTMPL As frmMTMPL
    Public gfrmGabAnalysis As frmGrabAnalysis

    Public gstrCMExchange As String = Constants.General.EX_NORVEVO
    Public gstrDefaultExchange As String = Constants.General.EX_NORVEVO
    Public gblnIsSettingsChanged As Boolean = False
    Public gstrFNOExchange As String = Constants.General.EX_NORVEVO
    Public gintHTTPTimeOut As Integer = Constants.General.HTTP_TIMEOUT_MIN
    Public gblnHTTPCompressed As Boolean = False
    Public gstrSocketCompression As String = SocketHelper.Compression_Normal
    Public gblnDownloadClientMasterOnLogin As Boolean
    Public gobjHTTPHelper As New HTTPRequestHelper.HTTPHelper
    Public gstrFtpPath As String = ""
    Public gstrFtpMastersFileName As String = "Masters.zip"
    Public gstrFtpScreensFileName As String = "Screens.zip"
    Public gstrMaxOrderQuantity As String = ""
    Public gstrMaxOrderValue As String = ""
    Public gstrMinOrderQuantity As String = ""
    Public glngDefaultQuantity As Long = 0
    Public glngDefaultDisclosedQuantity As Long = 0
    Public glngDQPercentage As Long = 0
    Public glngDefaultPrice As Double = 0
    Public glngDefaultProtectionPercentage As Double = 0
    Public gblnShowAdminPopUp As Boolean = True
    Public gblnDisableConfirmationPopUp As Boolean = False
    Public gblnBeepOnTrade As Boolean = False
    Public gstrOrdRetentionStatus As String = Constants.General.EOTODY
    Public gblnDoNotCloseMWonLock As Boolean = False
    Public gblnControlOnOrderEntry As Boolean = True
    Public gblnCustomOrderEntryKeys As Boolean = False
    Public gblnSetBlankBankOfficeId As Boolean
    Public gstrOrderKey1 As String = ""
    Public gstrOrderKey2 As String = ""
    Public gobjInteractiveMessageFont As String
    Public gstrBUYConfirmMsgColor As String
    Public gstrSELLConfirmMsgColor As String
    Public gstrBUYTradeMsgColor As String
    Public gstrSELLTradeMsgColor As String
    Public gobjMBPBuyForeColor As String
    Public gobjMBPSellForeColor As String
    Public gobjMBPBuyBackColor As String
    Public gobjMBPSellBackColor As String
    Public gstrArbitrageOrderPriceType As String = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP
    Public gstrArbitrageOrderVolumeType As String = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED
    Public gstrArbitrageOrderVolumeValue As String = ""
    Public gblnSendOrderOverInteractiveIP As Boolean = False
    Public gblnOrdOverTCP As Boolean = False
    Public gintSocketPoolFreqInteractive As Integer = 1
    Public gintSocketPoolFreqBroadcast As Integer = 1
    Public gblnSingleOrderEntry As Boolean
    Public gblnConnectOnHTTP As Boolean = False
    Public gblnStopHTTPThread As Boolean = False
    Public gblnShowTabBackColor As Boolean
    ''' <summary>
    ''' Three entries each, indices 0 to 2; names and values are paired by index with
    ''' mstrBroadcastParameterValues.
    ''' </summary>
    Public mstrBroadcastParameterNames(2) As String
    Public mstrBroadcastParameterValues(2) As String
    Public gMaxMessagesCount As Integer = 40
    Public gblnTerminalLocked As Boolean = False
    ''' <summary>
    ''' The lock and logout intervals start from the ConnSettings defaults and are overwritten by
    ''' ReadSettingsInGlobalVars.
    ''' </summary>
    Public glngLockInterval As Long = ConnSettings.DEFAULT_LOCK_INTERVAL
    Public glngLogOutInterval As Long = ConnSettings.DEFAULT_LOGOUT_INTERVAL

    Public gobjTickerNORVEVO As Ticker
    Public gobjTickerBSE As Ticker
    Public gobjLTPUpdConn As SqlConnection
    Public gobjTransactionConn As SqlConnection
    Public gobjUserScreenFieldsConn As SqlConnection
    Public gobjUserTransConn As SQLiteConnection
    Public gobjOrdTransactionConn As SqlConnection
    Public gobjTrdTransactionConn As SqlConnection
    Public gobjNetTransactionConn As SqlConnection
    Public gobjGlobalUserScreeFieldsConnection As SQLiteConnection

    Public gstrDefaultIndices As String

    Private TRACE_NAME As String = "StartTrace"
    Private TRACE_FILE_NAME As String = "TraceLogFile.txt"
    Private TRACE_FILE_SIZE As Long = 5000000
    Private TRACE_FILE_SIZE_CONFIG_NAME As String = "TraceFileSize"
    Private DEBUG_NAME As String = "StartDebug"
    Private DEBUG_FILE_NAME As String = "DebugLogFile.txt"
    Private DEBUG_FILE_SIZE As Long = 5000000

    ''' <summary>
    ''' StateChange is raised on every transition, including the one caused by the Open call here.
    ''' Trace: Open→Closed raises the event with State Closed, so Open is called; that raises
    ''' Closed→Open, which finds State Open and does nothing. Any exception from opening is caught
    ''' and dropped, so a reopen that fails leaves the connection closed with nothing reported.
    ''' </summary>
    Public Sub OnSQLMastersConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            ' When the MDI is shutting down, connections are closed on purpose; without this test
            ' each close would immediately reopen them.
            If gblnMDIClosing = False Then
                ' A connection not yet created is handed to LocalDbUtilitySQL.OpenDatabase with
                ' the database name Masters_Express instead of being opened directly.
                If gobjSQLMastersConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLMastersConn, "Masters_Express", "")
                Else
                    ' Only the Closed state triggers Open. Calling Open on a connection already
                    ' open or opening raises InvalidOperationException, which the Catch would
                    ' swallow anyway.
                    If gobjSQLMastersConn.State = ConnectionState.Closed Then
                        gobjSQLMastersConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Same reopen rule as OnSQLMastersConnStateChanged, applied to gobjSQLScreensConn and the
    ''' Screens_Express database.
    ''' </summary>
    Public Sub OnSQLScreensConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, "Screens_Express", "")
                Else
                    If gobjSQLScreensConn.State = ConnectionState.Closed Then
                        gobjSQLScreensConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same reopen rule, applied to gobjSQLGlobalUserScreensConn and the UserScreenFields_Express
    ''' database.
    ''' </summary>
    Public Sub OnSQLGlobalUserScreensConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLGlobalUserScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLGlobalUserScreensConn, "UserScreenFields_Express", "")
                Else
                    If gobjSQLGlobalUserScreensConn.State = ConnectionState.Closed Then
                        gobjSQLGlobalUserScreensConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creating a missing connection reads gobjUtilityLoginDetails.UserId, so login details must be
    ''' set first. If they are Nothing, the resulting NullReferenceException is caught and the
    ''' connection stays Nothing.
    ''' </summary>
    Public Sub OnTransactionConnStateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTransactionConn Is Nothing Then
                    ' The database is chosen per user: the user id, the transaction database
                    ' constant and the application's startup folder are passed to the helper.
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjTransactionConn.State = ConnectionState.Closed Then
                        gobjTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Opens the same user-specific DATABASE_TRANSACTION database as OnTransactionConnStateChange,
    ''' but through a separate connection kept for order work. The trade, net and LTP handlers below
    ''' follow the same pattern.
    ''' </summary>
    Public Sub OnOrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjOrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjOrdTransactionConn.State = ConnectionState.Closed Then
                        gobjOrdTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Separate connection to the same user transaction database, kept for trade work, with the
    ''' same reopen rule.
    ''' </summary>
    Public Sub OnTrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjTrdTransactionConn.State = ConnectionState.Closed Then
                        gobjTrdTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Separate connection to the same user transaction database, kept for net positions, with the
    ''' same reopen rule.
    ''' </summary>
    Public Sub OnNetTransactionConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjNetTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjNetTransactionConn.State = ConnectionState.Closed Then
                        gobjNetTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Separate connection to the same user transaction database for LTP updates; it also depends
    ''' on gobjUtilityLoginDetails being set.
    ''' </summary>
    Public Sub OnLTPUpdConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjLTPUpdConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjLTPUpdConn.State = ConnectionState.Closed Then
                        gobjLTPUpdConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the DATABASE_USER_SCREEN_FIELDS database and passes False where the transaction
    ''' handlers pass Application.StartupPath.
    ''' </summary>
    Public Sub OnUserScreenFieldsConnStateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjUserScreenFieldsConn Is Nothing Then
                    ' The helper receives the user id here too, so a missing connection can only
                    ' be created after login details exist.
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False, "")
                Else
                    If gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        gobjUserScreenFieldsConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies connection mode, broadcast and interactive addresses from gstrCurrSettingsFile into
    ''' globals. AllConnectionValuesAvaiable reads these globals afterwards.
    ''' </summary>
    Public Sub ReadPortsInGlobalVar()
        Dim objConnPorts As ConnPorts = New ConnPorts
        Try
            ' All six values are cleared before reading. If ReadPorts throws, they stay empty and
            ' False rather than keeping values from an earlier file. AllConnectionValuesAvaiable
            ' then reports the missing addresses.
            gstrConnectionMode = ""
            gstrBroadcastReceiveIP = ""
            gstrBroadcastServerIP = ""
            gstrInteractiveIP = ""
            gstrBroadcastMode = ""
            gblnBroadcastOverHTTP = False
            objConnPorts.ReadPorts(gstrCurrSettingsFile)
            gstrConnectionMode = objConnPorts.ConnectionMode
            gstrBroadcastReceiveIP = objConnPorts.BroadcastReceiveIP
            gstrBroadcastServerIP = objConnPorts.BroadcastServerIP
            gstrInteractiveIP = objConnPorts.InteractiveIP
            gstrBroadcastMode = objConnPorts.BroadcastMode
            gblnBroadcastOverHTTP = objConnPorts.BroadCastOverHTTP

        Catch ex As Exception
            ' A read failure is only written to the console; callers learn of it through the empty
            ' globals.
            Console.WriteLine(ex.Message)
        Finally
            objConnPorts = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ReadPortsInGlobalVar, nothing is reset first. An exception part way through leaves
    ''' the earlier assignments in place and the rest at their previous values, with the error sent
    ''' only to Debug output.
    ''' </summary>
    Public Sub ReadSettingsInGlobalVars()
        Dim objConnSettings As ConnSettings = New ConnSettings()

        Try
            objConnSettings.ReadSettings(gstrCurrSettingsFile)
            gobjUtilityConnParameters.SERVER = objConnSettings.Server
            gobjUtilityConnParameters.PROXYSERVER = objConnSettings.ProxyServer
            gobjUtilityConnParameters.PROXYPORT = objConnSettings.ProxyPort
            gobjUtilityConnParameters.PROXYUSER = objConnSettings.ProxyUser
            gobjUtilityConnParameters.PROXYPASSWORD = objConnSettings.ProxyPassword
            gblnVSATUser = objConnSettings.VSATUser

            gstrFtpServer = objConnSettings.FtpServer
            gstrFtpUserName = objConnSettings.FtpUserName
            gstrFtpPassword = objConnSettings.FtpPassword
            gstrFtpPath = objConnSettings.FtpPath
            gstrFtpMastersFileName = objConnSettings.FtpMastersFileName
            gstrFtpScreensFileName = objConnSettings.FtpScreensFileName
            gstrFtpCommoditiesFileName = objConnSettings.FtpCommoditiesFileName

            glngLockInterval = objConnSettings.LockInterval
            glngLogOutInterval = objConnSettings.LogOutTime
            gintHTTPTimeOut = objConnSettings.HTTPTimeOut
            ' The timeout is also copied into the shared HttpTimeOut of GetDataForStocks, and set
            ' before gobjGetDataForStocks is rebuilt below.
            DataForStocks.GetDataForStocks.HttpTimeOut = objConnSettings.HTTPTimeOut
            gblnHTTPCompressed = objConnSettings.HTTPCompressed
            gblnSecureConnection = objConnSettings.UseSecureHTTP
            gstrSocketCompression = objConnSettings.SocketCompression
            gblnCombinedMBP = objConnSettings.CombinedMBP
            ' A new GetDataForStocks object replaces the previous one on every settings read.
            gobjGetDataForStocks = GetNewDataForStocksObject()
            ' The shared Use_SecureConnection flag is only ever set to True here. A later read
            ' with UseSecureHTTP off leaves it unchanged, and it is set only after the new object
            ' exists.
            If gblnSecureConnection Then
                DataForStocks.GetDataForStocks.Use_SecureConnection = True
            End If
        Catch ex As Exception


            Debug.WriteLine("Error in ReadSettingsInGlobalVars : " & ex.Message)

        Finally
            objConnSettings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" when every required value is present, otherwise one message. When several checks
    ''' fail, the last assignment wins: with both Interactive and BroadcastServer addresses empty,
    ''' the BroadcastServer message is returned. The mode checks run only when earlier checks
    ''' passed. As a side effect, gstrBroadcastMode is forced to TCP for DIALUP and to UDP for VSAT
    ''' or LEASEDLINE.
    ''' </summary>
    Public Function AllConnectionValuesAvaiable() As String
        Dim blnAllAvailable As Boolean = True
        Dim strMessage As String

        strMessage = ""

        ' Replaces Nothing with "" so the Length tests below cannot throw when
        ' ReadPortsInGlobalVar has not run.
        InitializeConnectionValues()

        If gstrInteractiveIP.Length = 0 Then
            blnAllAvailable = False
            strMessage = "Interactive IP and Port are required."
        End If

        If gstrBroadcastServerIP.Length = 0 Then
            blnAllAvailable = False
            strMessage = "BroadCastServer IP and Port are required."
        End If

        If blnAllAvailable Then
            If gstrConnectionMode.Length = 0 Then
                blnAllAvailable = False
                strMessage = "Connection Mode is required."
            End If
        End If

        If blnAllAvailable Then
            If gstrConnectionMode = "DIALUP" Then
                If gstrBroadcastServerIP.Length = 0 Then
                    blnAllAvailable = False
                    strMessage = "For Dial up Broadcast Server IP and Port are required."
                Else
                    ' For dial-up the broadcast mode read from the file is overwritten with TCP.
                    gstrBroadcastMode = "TCP"
                End If
            ElseIf gstrConnectionMode = "VSAT" Or gstrConnectionMode = "LEASEDLINE" Then
                ' Both addresses are needed, e.g. a server address with an empty receive address
                ' fails with the VSAT message and leaves gstrBroadcastMode unchanged.
                If gstrBroadcastServerIP.Length = 0 Or gstrBroadcastReceiveIP.Length = 0 Then
                    strMessage = "For VSAT and Leased Line Broadcast Server IP and Port and Broadcast Receive IP and Port are required."
                    blnAllAvailable = False
                Else
                    ' For VSAT and leased line the broadcast mode is forced to UDP, whatever the
                    ' file said.
                    gstrBroadcastMode = "UDP"
                End If
            ElseIf gstrConnectionMode = "LOCALLAN" Then
                ' Local LAN keeps the broadcast mode from the file. UDP then needs the server
                ' address and MULTICAST the receive address; any other non-empty mode passes
                ' without further checks. A connection mode matching none of the branches also
                ' returns "".
                If gstrBroadcastMode.Length = 0 Then
                    strMessage = "For Local LAN Broadcast mode is required."
                    blnAllAvailable = False
                Else
                    If gstrBroadcastMode = "UDP" Then
                        If gstrBroadcastServerIP.Length = 0 Then
                            strMessage = "For Local Lan in UDP Broadcast Server IP and Port and Broadcast Receive Port are required."
                            blnAllAvailable = False
                        End If
                    ElseIf gstrBroadcastMode = "MULTICAST" Then
                        If gstrBroadcastReceiveIP.Length = 0 Then
                            strMessage = "For Local Lan in Multicast Broadcast Server IP and Port are required."
                            blnAllAvailable = False
                        End If
                    End If
                End If
            End If
        End If

        Return strMessage
    End Function

    ''' <summary>
    ''' Only the five address and mode strings are normalised; gblnBroadcastOverHTTP is left as it
    ''' is.
    ''' </summary>
    Public Sub InitializeConnectionValues()
        If gstrConnectionMode Is Nothing Then
            gstrConnectionMode = ""
        End If
        If gstrBroadcastReceiveIP Is Nothing Then
            gstrBroadcastReceiveIP = ""
        End If
        If gstrBroadcastServerIP Is Nothing Then
            gstrBroadcastServerIP = ""
        End If
        If gstrInteractiveIP Is Nothing Then
            gstrInteractiveIP = ""
        End If
        If gstrBroadcastMode Is Nothing Then
            gstrBroadcastMode = ""
        End If
    End Sub

    ''' <summary>
    ''' DoEvents runs only when GetInputState reports pending input, which it never does on a thread
    ''' IsDoEventsThread rejects. Background threads calling this under Mono therefore skip
    ''' DoEvents.
    ''' </summary>
    Public Sub ForceDoEvent()
        If Not (GetInputState = 0) Then
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' user32's GetInputState: not 0 when mouse or keyboard input waits for the calling thread, whose
    ''' callers then run DoEvents. A thread without windows has none on Windows; under Mono, whose
    ''' stand-in is never 0, it is 0 off the main window's thread (IsDoEventsThread).
    ''' </summary>
    Public Function GetInputState() As Integer
        ' Outside the allowed thread the native call is never made, and 0 makes ForceDoEvent do
        ' nothing.
        If IsDoEventsThread() Then Return GetInputStateOfThread()
        Return 0
    End Function

    ''' <summary>
    ''' Whether DoEvents may run on the calling thread. On Windows a thread without windows has no
    ''' input and its DoEvents nothing to run. Mono's DoEvents reads the display's events on whatever
    ''' thread calls it, taking those the windows' thread waits for, so there it runs on the main
    ''' window's thread alone.
    ''' </summary>
    Public Function IsDoEventsThread() As Boolean
        ' OrElse stops at the first True. Off Mono the result is True at once. Before the MDI form
        ' exists, every thread counts as allowed. Otherwise InvokeRequired is False only on the
        ' thread that created the form. Trace: under Mono, with the form set and a broadcast
        ' thread calling, InvokeRequired is True, so False is returned.
        Return Type.GetType("Mono.Runtime") Is Nothing OrElse gfrmMDIMain Is Nothing OrElse Not gfrmMDIMain.InvokeRequired
    End Function

#End Region

End Module
