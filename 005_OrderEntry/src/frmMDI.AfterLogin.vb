' Sets up the main MDI window once login has succeeded, and opens or refreshes several list
' windows from the menu. InitializeAdminJunior aside, InitializeAfterLogin reads flags from the
' application config and builds the menus. It fills the status bar and initialises the script
' caches for each valid exchange and market. It then hands the shared login, connection, EMS and
' script objects to the LDB and business-logic layers and wires the order-entry control's events.
' Finally it wraps the socket message queues as synchronized queues and starts the background
' threads for message handling, the broadcast and interactive pumps, the server connection and the
' login-message fetch. The open helpers share one pattern: refresh the window if it is already
' open, otherwise create it, give it this window as MDI parent when gblnMDIChild is set, then show
' and activate it. The menu show/hide methods choose visibility from the exchange-limit member
' type, the trader code and the login id.
Imports System.Threading
Imports System.Configuration
Imports Utilities
Imports Constants.UserBean
Imports System.data.OleDb
Imports System.Drawing.Printing
Imports GUI
Imports GetDataForStocks.GetDataFromServerModule
Imports HTTPRequestHelper.HTTPRequestModule
Imports MyToolTip.MyToolTip
Imports LDB.LocalCache
Imports LDB
Imports Constant
Imports Utilities.CommonFunctions
Imports Utilities.IniFileUtility
Imports Utilities.NumberHelper
Imports BoardFeeds
Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


#Region " Menu Variables "

#End Region ' Menu Variables

#Region " Component Variables "

#End Region ' Component Variables

#Region "Thread Variable"

#End Region

#Region "Form Component"
#End Region '  "Form Component"

    ''' <summary>
    ''' When a Top Losers window is already open, its list is refilled through FillListView instead
    ''' of a second instance being opened.
    ''' </summary>
    Private Sub OpenTopLosers(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmTopLosers As frmListTopLosers
        If IsFormAlreadyOpen(GetType(frmListTopLosers), True, False, False) Then
            lfrmTopLosers = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmListTopLosers)), frmListTopLosers)
            lfrmTopLosers.FillListView()
        Else
            lfrmTopLosers = New frmListTopLosers()
            If gblnMDIChild Then lfrmTopLosers.MdiParent = Me
            lfrmTopLosers.Show()
            lfrmTopLosers.Activate()
        End If
    End Sub

    Private Sub mntMarketMovement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMarketMovement.Click
        ShowMarketMovement(Nothing)
    End Sub

    ''' <summary>
    ''' Friend, so callers elsewhere in the assembly can open or refresh this window. If the handle
    ''' lookup for an open window returns Nothing, the instance is taken from gfrmPopupWinColl under
    ''' the key "frmListMarketByMovement" instead.
    ''' </summary>
    Friend Sub ShowMarketMovement(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmMarketMovement As frmListMarketByMovement
        If IsFormAlreadyOpen(GetType(frmListMarketByMovement), True, False, False) Then
            lfrmMarketMovement = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmListMarketByMovement)), frmListMarketByMovement)
            If lfrmMarketMovement Is Nothing Then
                lfrmMarketMovement = CType(gfrmPopupWinColl.Item("frmListMarketByMovement"), frmListMarketByMovement)
            End If
            lfrmMarketMovement.FillControlsUsingCurrentlySelectedScript()
        Else
            ' A new window is filled before Show. If filling throws, the window is disposed
            ' without ever being shown and the error message is displayed.
            lfrmMarketMovement = New frmListMarketByMovement()
            If gblnMDIChild Then lfrmMarketMovement.MdiParent = Me
            Try
                lfrmMarketMovement.FillControlsUsingCurrentlySelectedScript()
                lfrmMarketMovement.Show()
                lfrmMarketMovement.Activate()
            Catch objException As Exception
                lfrmMarketMovement.Dispose()
                MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub mntIndicesByQuarter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntIndicesByQuarter.Click
        OpenIndicesByQuarter(Nothing)
    End Sub

    ''' <summary>
    ''' An open window is refreshed by calling PerformClick on its query button, so the form's own
    ''' query handler runs again.
    ''' </summary>
    Private Sub OpenIndicesByQuarter(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmListIndicesByQuarter As frmListIndicesByQuarter
        If IsFormAlreadyOpen(GetType(frmListIndicesByQuarter), True, False, False) Then
            lfrmListIndicesByQuarter = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmListIndicesByQuarter)), frmListIndicesByQuarter)
            lfrmListIndicesByQuarter.btnQuery.PerformClick()
        Else
            lfrmListIndicesByQuarter = New frmListIndicesByQuarter()
            If gblnMDIChild Then lfrmListIndicesByQuarter.MdiParent = Me
            lfrmListIndicesByQuarter.Show()
            lfrmListIndicesByQuarter.Activate()
        End If
    End Sub

    Public Sub InitializeAfterLogin()
        Dim lblnDynamicmenu As Boolean = False
        Dim lObjAppReader As AppSettingsReader
        lObjAppReader = New AppSettingsReader
        Try
            ' If any key in this block is missing or cannot be converted, the outer catch skips
            ' every later read in the block, including the ShowOtherIndices handling. Flags
            ' assigned before the failure keep their new values.
            lblnDynamicmenu = CType(lObjAppReader.GetValue("DynamicMenu", GetType(Boolean)), Boolean)
            gblnShowExchLimit = CType(lObjAppReader.GetValue("NowModel", GetType(Boolean)), Boolean)
            gblnOrdOverTCP = CType(lObjAppReader.GetValue("OrderOverTCP", GetType(Boolean)), Boolean)
            ' Roles-and-actions mode follows the DynamicMenu setting directly.
            gblnRolesAndActions = lblnDynamicmenu
            gblnShowWebChart = CType(lObjAppReader.GetValue("ShowWebChart", GetType(Boolean)), Boolean)
            ' The nested Try keeps a missing LDB instance name or ISIN key from aborting the rest
            ' of the outer block.
            Try
                gstrLDBInstanceName = CType(lObjAppReader.GetValue("LDBINSTANCENAME", GetType(String)), String)
                ' The local-database SQL utility is given the same instance name that is stored in
                ' the global.
                LocalDbUtilitySQL.mstrLDBInstanceName = gstrLDBInstanceName
                gblnUse_ISIN_4_CombinedMBP = CType(lObjAppReader.GetValue("Use_ISIN_4_CombinedMBP", GetType(Boolean)), Boolean)

            Catch objError As Exception
                Debug.WriteLine("Error while fetching value of Use_ISIN_4_CombinedMBP from the Config File" & objError.Message)
            End Try

            If gblnShowWebChart = True Then
                mntCharts.Visible = False
            End If
            Dim strOtherIndices As String = ""
            strOtherIndices = lObjAppReader.GetValue("ShowOtherIndices", GetType(String))
            ' A non-empty ShowOtherIndices value removes the second tab of the indices board (when
            ' there is one) and relabels tabIndianIndices with that value.
            If Not strOtherIndices = "" Then
                If tabIndicesBoard.TabPages.Count > 1 Then
                    tabIndicesBoard.TabPages.RemoveAt(1)
                End If
                tabIndianIndices.Text = strOtherIndices
                lblAddIndianIndices.Text = "Add"
            End If
        Catch
            Debug.Write("Error in fetching DynamicMenu from ConfigFile")
        End Try
        Try
            ' True is assigned before the read, so a missing or invalid config key leaves the
            ' admin menu enabled for users with sub-users.
            mblnAdminMenuForUserWithSubUser = True
            mblnAdminMenuForUserWithSubUser = CType(lObjAppReader.GetValue("AdminMenuForUserWithSubUser", GetType(Boolean)), Boolean)
        Catch
            Debug.Write("Error in fetching AdminMenuForUserWithSubUser from ConfigFile")    'True by Default
        End Try

        ' Present returns a collection in which item 0 is a Boolean flag; item 1, a
        ' MyMenuCollection, is read only when that flag is True. mblnDynamicmenu is only ever set
        ' to True here. The static-menu branch only assigns shortcuts to the existing mnuMenu.
        If lblnDynamicmenu Then
            mobjDynamicMenu = New MenuDataAccess(gobjUtilityLoginDetails.UserId())

            Me.mobjFlagMenuColl = mobjDynamicMenu.Present(Me.mnuMenu, gobjDeniedHash, gobjGrantHash)

            If CType(Me.mobjFlagMenuColl.Item(0), Boolean) Then
                Me.mblnDynamicmenu = True
            End If
            If Me.mblnDynamicmenu Then

                Me.mobjMenuCollection = CType(Me.mobjFlagMenuColl.Item(1), MyMenuCollection)
            End If
        Else ' DML
            mobjDynamicMenu = New MenuDataAccess(gobjUtilityLoginDetails.UserId())
            mobjDynamicMenu.AssignShortCuts(mnuMenu)
        End If

        ' All three connection panels start as "OFF" with a sunken border.
        sbpBroadcast.Text = "OFF"
        sbpHeartBeat.Text = "OFF"
        sbpInteractive.Text = "OFF"
        sbpBroadcast.BorderStyle = StatusBarPanelBorderStyle.Sunken
        sbpHeartBeat.BorderStyle = StatusBarPanelBorderStyle.Sunken
        sbpInteractive.BorderStyle = StatusBarPanelBorderStyle.Sunken

        sbpVersion.Text = "V" & mstrDisplayVersionNumber
        sbpDate.Text = Format(gdteServerDate, Constants.General.CUSTOM_DATE_FORMAT)

        ' The server date is also pushed to LDB.Order, and LoginDone is set before the rest of the
        ' setup runs.
        LDB.Order.SERVER_DATE = gdteServerDate
        gobjUtilityLoginDetails.LoginDone = True
        sbpUserDetail.Text = gobjUtilityLoginDetails.UserFirstName & " " & gobjUtilityLoginDetails.UserLastName
        Me.Text = gstrMyTitle
        spbSebiRegNo.Text = GUI.Constants.CLIENT_NAME & " " & gstrSebiRegNo
        sbpLoginId.Text = gobjUtilityLoginDetails.UserLoginId

        ' Slots 0 and 1 of the broadcast parameter values get the login id and login key. The
        ' value for "MWDET" in slot 2 is not set here.
        mstrBroadcastParameterNames(0) = "USID"
        mstrBroadcastParameterNames(1) = "LK"
        mstrBroadcastParameterNames(2) = "MWDET"
        mstrBroadcastParameterValues(0) = gobjUtilityLoginDetails.UserLoginId
        mstrBroadcastParameterValues(1) = gobjUtilityConnParameters.LoginKeyValue

        If mblnDynamicmenu = False Then
            Me.DisplayMenus()
        End If

        If gblnTimeInStatusBarDefault Then
            sbpBSETime.Style = StatusBarPanelStyle.Text
        Else
            sbpBSETime.Style = StatusBarPanelStyle.OwnerDraw
        End If

        ' The third ColorController argument is True when either local-database mode flag is set,
        ' and False otherwise.
        If gblnLDBAll OrElse gblnLDBSelf Then
            InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
        Else
            InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
        End If

        ' Both the cash-market and F&O exchanges start out as the default exchange.
        gstrCMExchange = gstrDefaultExchange
        gstrFNOExchange = gstrDefaultExchange

        pnlOrders.Hide()
        ctlBuySellControl.Dock = DockStyle.Fill

        Dim lintExchangeCount As Integer
        Dim lintMarketCount As Integer

        ' Each exchange index is paired with each market index, and the script cache is
        ' initialised only for pairs whose ValidMarketIDs entry is set. The SQL script cache is
        ' initialised only in the local-database modes. An exception ends the loops for all
        ' remaining pairs and is ignored.
        Try
            For lintExchangeCount = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                For lintMarketCount = 0 To gobjUtilityEMS.MARKETS.Length - 1
                    If gobjUtilityEMS.ValidMarketIDs(lintExchangeCount, lintMarketCount) Then

                        If gblnLDBAll OrElse gblnLDBSelf Then
                            gobjUtilitySQLScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(lintExchangeCount), gobjUtilityEMS.ValidMarketIDs(lintExchangeCount, lintMarketCount), "")
                        End If
                        gobjUtilityScript.Initialize(gobjUtilityEMS.ValidExhangeIDs(lintExchangeCount), gobjUtilityEMS.ValidMarketIDs(lintExchangeCount, lintMarketCount), "")
                    End If
                Next
            Next
        Catch objException As Exception

        End Try

        Me.tmrLock.Start()
        Me.tmrForceFullConnect.Start()
        Order.mstrAppPath = Application.StartupPath
        ' This runs only for users with sub-users or administrators. When client-master download
        ' on login is on, the progress bar is hidden while the modal download dialog is open, and
        ' InitializeAdminJunior runs only if that dialog returns Cancel. Otherwise
        ' InitializeAdminJunior is called directly.
        If (gobjUtilityLoginDetails.HasSubUsers OrElse gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR) Then
            Try

                UserDetails.UserDisplaySettings = CInt(lObjAppReader.GetValue("UserDisplaySettings", GetType(Int32)))

            Catch
                Debug.Write("Error in fetching UserDisplaySettings from ConfigFile")
            End Try
            lObjAppReader = Nothing
            If gblnDownloadClientMasterOnLogin Then
                prgbarLoginStatus.Visible = False
                Dim frmClientMaster As New frmDownloadClientMaster()
                LDB.User.LoginDetails = gobjUtilityLoginDetails
                AddOwnedForm(CType(frmClientMaster, Form))
                If frmClientMaster.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    InitializeAdminJunior()
                End If
                prgbarLoginStatus.Visible = True
            Else
                InitializeAdminJunior()
            End If
        End If


        ' Login messages are fetched on a separate thread so the rest of the setup continues
        ' without waiting for the server.
        Dim objFetchLoginMsgThread As Thread
        objFetchLoginMsgThread = New System.Threading.Thread(AddressOf FetchLoginMessages)
        objFetchLoginMsgThread.Name = "FetchLoginMessage"
        objFetchLoginMsgThread.Start()

        'created because uper login used to come after current event
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
            If Not mblnDynamicmenu Then
                mntOrderTradeMessages.Enabled = False
                mntOrderTradeMessages.Visible = False
            End If
        Else
            If Not mblnDynamicmenu Then
                mntOrderTradeMessages.Visible = False
            End If
        End If
        ' The LDB layer, a new BusinessLogic instance and the contract search form all receive the
        ' same global login, connection, EMS and script objects.
        LDB.PoplulateGlobal.Ems = gobjUtilityEMS
        LDB.PoplulateGlobal.LoginDetails = gobjUtilityLoginDetails
        LDB.PoplulateGlobal.ConnectionParameters = gobjUtilityConnParameters
        LDB.PoplulateGlobal.UtilityScrip = gobjUtilityScript
        LDB.PoplulateGlobal.SQLLiteUserScreenFieldsCon = gobjSQLLiteUserScreenFieldsCon
        gobjBusinessLogic = New BusinessLogic()
        gobjBusinessLogic.LoginDetails = gobjUtilityLoginDetails
        gobjBusinessLogic.ConnectionParameters = gobjUtilityConnParameters
        gobjBusinessLogic.EMS = gobjUtilityEMS
        gobjBusinessLogic.ScriptDetails = gobjUtilityScript
        Search.frmSearchContracts.BusinessLogic = gobjBusinessLogic
        ' These handlers let the buy/sell control hide itself after an order is sent, show a
        ' broadcast message after a force-full order, and return focus to the order book.
        AddHandler ctlBuySellControl.OrderSent, AddressOf Me.HideOrderEntryControl
        AddHandler ctlBuySellControl.ForceFullOrderSent, AddressOf Me.OrderSentShowBroadCastMsg
        AddHandler ctlBuySellControl.SetFocusToOrderBook, AddressOf Me.SetFocusToOrderBook

        stratMainMsgThread()

        LocalDb.ScreenSQL.UtilityEMS = gobjUtilityEMS
        gblnMDIClosing = False
        gblnConnectedToServerEntered = False

        ' The synchronized wrappers are created before the message, broadcast and interactive
        ' threads below are started.
        mobjMainData = Queue.Synchronized(mobjMainSocketMsgQueue)
        mobjSync_MsgQueue = Queue.Synchronized(mobjSocketMsgQueue)
        mobjSync_BroadcastMsgQueue = Queue.Synchronized(mobjSocketBroadCastMsgQueue)
        mobjSync_InteractiveQueue = Queue.Synchronized(mobjSocketInteractiveMsgQueue)

        'the thread that manages the incomming messages and broadcast it on global delegates
        gobjManageMessageThread = New Thread(AddressOf ManageAsynchronousBroadcast)
        gobjManageMessageThread.Name = "Manage InComming Messages"
        gobjManageMessageThread.Start()

        gobjBroadCastMessagePumpThread = New Thread(AddressOf BroadcastMessagePump)
        gobjBroadCastMessagePumpThread.Name = "BroadcastMessagePump"
        gobjBroadCastMessagePumpThread.Start()

        'the thread that manages the Interactive Messages and broadcast it on global delegates
        gobjInteractiveMessagePumpThread = New Thread(AddressOf InteractiveMessagePump)
        gobjInteractiveMessagePumpThread.Name = "InteractiveMessagePump"
        ' The interactive message pump runs at AboveNormal priority, ahead of the broadcast pump's
        ' default priority.
        gobjInteractiveMessagePumpThread.Priority = ThreadPriority.AboveNormal

        gobjInteractiveMessagePumpThread.Start()


        ' Exactly one connection thread is started, over a socket or over HTTP depending on
        ' gblnBroadcastOverHTTP. For HTTP, the stop flag is cleared before the thread starts.
        If gblnBroadcastOverHTTP = False Then
            gobjConnectThread = New Thread(AddressOf ConnectToServer)
            gobjConnectThread.Name = "ConnectToServerOverSocket"
            gobjConnectThread.Start()      ' Let the thread run
        Else
            gblnStopHTTPThread = False
            gobjConnectOverHTTP = New Thread(AddressOf ConnectOverHTTP)
            gobjConnectOverHTTP.Name = "ConnectToServerOverHTTP"
            gobjConnectOverHTTP.Start()
        End If

        startRefreshThread()
        startInsertThread()

        ' The UI thread pauses for 200 ms after starting the background threads, before
        ' continuing.
        Thread.Sleep(200)

        ' Each call to this method adds another handler for LDBSummaryEvent.
        AddHandler LDBSummaryEvent, New LDBSummaryEventEventHandler(AddressOf OpenLDBSummary)

        'For setting to work during next login
        If lblnDynamicmenu = False Then
            ' Saved custom settings are applied only when static menus are in use.
            gobjMyCustomSetting.AfterLogin(Me)
        End If

        Dim arrstrScripCodes As String() = gobjUtilityScript.BseScriptCodes

        ' The Sensex and Nifty controls are hidden when no indices were loaded by name.
        If gobjIndicesByName Is Nothing OrElse gobjIndicesByName.Count = 0 Then
            ctlSensex.Visible = False
            ctlNifty.Visible = False
        End If


        LoadKeyMappingsFromDB()
        Me.lblLoginNmval.Visible = True
        Me.lbllstLoginTmVal.Visible = True
        lblLoginNmval.Text = "Login Id :- " & LCase(gobjUtilityLoginDetails.UserFirstName) & "  "
        lbllstLoginTmVal.Text = "Last Login Time : " & Trim(gstrLastLogin) & "  "
        pnlMsg.Visible = True
        mblnMsgPnfrmload = True
        If Not lblnDynamicmenu Then
            mntDownloadUpdates.Visible = True
        End If

        ShowFloatingIndicesPnl()

        ' A separate interactive-server connection thread starts only when OrderOverTCP is set in
        ' the config.
        If gblnOrdOverTCP Then
            gobjInteractiveThread = New Thread(AddressOf ConnectToIntractiveServer)
            gobjInteractiveThread.Name = "ConnectToInteractiveServer"
            gobjInteractiveThread.Start()      ' Let the thread run
        End If

        copyMWColorFileForUser()

        ' Scrip-wise order defaults are read through the local-database connection in the LDB
        ' modes, and through the SQLite connection otherwise.
        If gblnLDBSelf OrElse gblnLDBAll Then
            DefaultOrderSettings.readScripWiseOrdSetttings(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            DefaultOrderSettingsSqlite.readScripWiseOrdSetttings(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If

    End Sub

    ''' <summary>
    ''' Builds the per-user path StartupPath\UserId\FILE_NAME. The template named by FILE_NAME,
    ''' resolved against the current directory, is copied there only when no user file exists yet,
    ''' so an existing user file is never overwritten.
    ''' </summary>
    Private Sub copyMWColorFileForUser()
        gstruserMWColorFile = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" + Constant.GridConstants.FILE_NAME
        If Not IO.File.Exists(gstruserMWColorFile) Then
            If IO.File.Exists(Constant.GridConstants.FILE_NAME) Then
                IO.File.Copy(Constant.GridConstants.FILE_NAME, gstruserMWColorFile)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only with static menus, and then only when gblnIS_USE is False; otherwise it hides the
    ''' Exchange Report. Member type "N" or empty, with a login id exactly equal to the trader code,
    ''' hides the report. A login id equal, ignoring case, to member type plus trader code (for
    ''' example "C" and "123" give "C123") shows the Admin menu and the report. In that case a
    ''' clearing member ("C") first has every Admin item hidden except Send Messages. Any other user
    ''' has the report hidden. The active market watch gets focus in every case.
    ''' </summary>
    Public Sub ShowHideExchangeReportMenu()
        If mblnDynamicmenu = False Then

            Dim lstrTraderId As String
            lstrTraderId = gstrExchLimitMemType & gstrExchLimitTrdCd

            If gblnIS_USE = False Then
                If (UCase(gstrExchLimitMemType) = "N" OrElse gstrExchLimitMemType.Length = 0) AndAlso (gobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd) Then
                    mntExchangeReport.Visible = False
                ElseIf UCase(gobjUtilityLoginDetails.UserLoginId) = UCase(lstrTraderId) Then
                    If UCase(gstrExchLimitMemType) = "C" Then
                        For lintIndex_CMUser As Integer = 0 To mntAdmin.MenuItems.Count - 1
                            mntAdmin.MenuItems(lintIndex_CMUser).Visible = False
                        Next
                        mntSendMessages.Visible = True
                        mntSendMessages.Enabled = True
                    End If
                    mntAdmin.Enabled = True
                    mntAdmin.Visible = True
                    mntExchangeReport.Visible = True
                Else
                    mntExchangeReport.Visible = False
                End If
            Else
                mntExchangeReport.Visible = False
                ' we are not supporting this menu in gblnIS_USE in this screen. We are 
                ' supporting this in con/Exch limit
            End If
        End If

        'setting focus to MW
        If gfrmActiveMarketWatch IsNot Nothing Then
            gfrmActiveMarketWatch.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Acts only with static menus when gblnIS_USE is True. With the exchange-limit model off, the
    ''' limit menu is hidden. A clearing member ("C") sees only Send Messages and Clearing Member
    ''' Limit under Admin, whatever the login id. A trading member ("T") whose login id matches
    ''' member type plus trader code sees Trading Member Limit and the blocked MTM users list.
    ''' Everyone else has both the limit and report menus hidden.
    ''' </summary>
    Public Sub ShowHideExchLimitMenu()
        If gblnIS_USE Then
            If mblnDynamicmenu = False Then
                mntListBlockedMTMUsers.Visible = False

                Dim lstrTraderId As String
                lstrTraderId = gstrExchLimitMemType & gstrExchLimitTrdCd

                If gblnShowExchLimit = False Then
                    mntExchLimit.Visible = False
                Else
                    If UCase(gstrExchLimitMemType) = "C" Then
                        For lintIndex_CMUser As Integer = 0 To mntAdmin.MenuItems.Count - 1
                            mntAdmin.MenuItems(lintIndex_CMUser).Visible = False
                        Next
                        mntSendMessages.Visible = True
                        mntSendMessages.Enabled = True
                        mntAdmin.Enabled = True
                        mntAdmin.Visible = True
                        mntExchLimit.Visible = True
                        mntExchLimit.Text = "Clearing Member Limit"
                        mntListBlockedMTMUsers.Visible = False

                    Else
                        If (UCase(gstrExchLimitMemType) = "N" OrElse gstrExchLimitMemType.Length = 0) AndAlso (gobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd) Then
                            mntExchLimit.Visible = False
                        ElseIf UCase(gstrExchLimitMemType) = "T" AndAlso UCase(gobjUtilityLoginDetails.UserLoginId) = UCase(lstrTraderId) Then
                            mntAdmin.Enabled = True
                            mntAdmin.Visible = True
                            mntExchLimit.Visible = True
                            mntExchLimit.Text = "Trading Member Limit"
                            mntListBlockedMTMUsers.Visible = True
                        Else
                            mntExchLimit.Visible = False
                            mntExchangeReport.Visible = False

                        End If
                    End If

                End If

            End If
        End If
        ' Administrators always see the blocked MTM users list, even with dynamic menus or when
        ' gblnIS_USE is off.
        If gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR Then
            mntListBlockedMTMUsers.Visible = True
        End If
        'setting focus to MW
        If gfrmActiveMarketWatch IsNot Nothing Then
            gfrmActiveMarketWatch.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The blocked MTM users list shows only when gblnIS_USE is True, the member type is not "C"
    ''' and pblnHasSubUsers is True. In that case the Admin menu is made visible too. Administrators
    ''' see the list in every case.
    ''' </summary>
    Public Sub ShowHideMTMBlockedUsers(ByVal pblnHasSubUsers As Boolean)
        If gblnIS_USE Then
            If UCase(gstrExchLimitMemType) <> "C" Then
                If pblnHasSubUsers Then
                    mntAdmin.Visible = True
                    mntListBlockedMTMUsers.Visible = True
                Else
                    mntListBlockedMTMUsers.Visible = False
                End If
            Else
                mntListBlockedMTMUsers.Visible = False
            End If
        Else
            mntListBlockedMTMUsers.Visible = False
        End If
        If gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR Then
            mntListBlockedMTMUsers.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Runs on the FetchLoginMessage worker thread and sends empty three-element name and value
    ''' arrays with the request. Each message box is shown from this thread and blocks it until OK
    ''' is pressed. Any exception is only written to the debug output.
    ''' </summary>
    Private Sub FetchLoginMessages()
        Dim strFieldName(2) As String
        Dim strFieldValue(2) As String

        Dim objCSVReader As RecordSplitter.RecordHelper
        Dim strOutPut As String
        Dim strMessage As String
        Dim lintIndex As Integer
        Try
            strOutPut = GetDataFromServer(Constants.AlertsConstants.URL_LIST_USER_LOGIN_MESSAGE, strFieldName, strFieldValue, False, Nothing, False, "")
            objCSVReader = New RecordSplitter.RecordHelper(strOutPut)
            ' Row 0 holds the success flag in field 0 and the message count in field 2, and the
            ' messages start at row 2. A count of "2" shows rows 2 and 3. Field 0 "Y" marks a
            ' general message, and field 1 holds the message text.
            If objCSVReader.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                For lintIndex = 0 To CInt(CDbl(objCSVReader.getField(0, 2)) - 1)
                    Dim strDispalyFor As String
                    If objCSVReader.getField(lintIndex + 2, 0) = "Y" Then
                        strDispalyFor = "General Message"
                    Else
                        strDispalyFor = "Message For " & gobjUtilityLoginDetails.UserLoginId
                    End If
                    MessageBox.Show(objCSVReader.getField(lintIndex + 2, 1), strDispalyFor, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Next
            End If
        Catch objException As Exception
            System.Diagnostics.Debug.WriteLine(" Some exception occured while fetchin login message." & objException.Message)
        End Try
    End Sub


End Class
