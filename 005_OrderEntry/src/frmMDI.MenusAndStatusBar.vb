' Sets up the main MDI window's menus and status bar for the logged-in user. DisplayMenus drives
' the menus: it reads switches from the application config, calls RuntimeNamingOfMenus to caption
' exchange items, shows or hides items by user type, member type and the exchanges, markets and
' segments valid for the login, calls SetVisibilityOfDefaultExchanges, then rebuilds the
' useful-links submenu from a text file. The status bar helpers pass each panel change through
' OnStatusBar, which sends it to the window's thread under Mono. monitorRefreshThreads replaces
' any of four existing worker threads that has stopped, and SetLockTerminal starts the lock timer
' once login is done.
#Region " Imports "
Imports GUI.MDIWindow
Imports Microsoft.Win32
Imports Utilities
Imports Downloads.FidoDlds
Imports KeyMaps.Keys
Imports System.Threading
Imports System.Data.SqlClient
Imports Constants.NorvevoTouchLineConst
Imports System
#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Class Variables"

    ''' <summary>
    ''' Menu captions are built from the names gobjUtilityEMS.GetExchangeString returns, so the menu
    ''' text follows that lookup rather than fixed words. The currency items use the exchange id
    ''' that GetExchangeId returns for EX_USE, not a fixed exchange constant.
    ''' </summary>
    Private Sub RuntimeNamingOfMenus()

        mntDefaultBSE.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
        mntDefaultNORVEVO.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
        mntDefaultNMCE.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE)
        mntDefaultNCDEX.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE)
        mntDefaultMCX.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE)
        mntDefaultGBOT.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_GBOT_VALUE)

        mntBSEAuctions.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE) + " Auctions"
        mntNorvevoAuctions.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE) + " Auctions"

        ' DisplayMenus calls this method before it sets the visibility of the currency items, so
        ' these checks see the visibility left by the designer or by the previous DisplayMenus
        ' pass.
        If mntBSECurrencyContracts.Visible = True Then
            mntBSECurrencyContracts.Text = gobjUtilityEMS.GetExchangeString(gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) + " Currency Contracts"
        End If

        If mntAddBSECurrencyContract.Visible = True Then
            mntAddBSECurrencyContract.Text = "Add " + gobjUtilityEMS.GetExchangeString(gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) + " Currency Contract"
        End If

        If mntBSEContracts.Visible = True Then
            mntBSEContracts.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE) + " Contracts"
        End If

        ' When that exchange is not valid for the login, both items keep the text they already
        ' had.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) Then
            mntNCDEXContracts.Text = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE) + " Contracts"
            mntAddNCDEXContract.Text = "Add " + gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE) + " Contract"
        End If
    End Sub

    Private Sub DisplayMenus()

        ' These are the two appSettings keys read below. Both are read inside one Try, so if the
        ' first key is missing or unreadable the second is not read either, and both flags stay
        ' False.
        Const c_strShowTradingRightToEmployeeArray As String = "ShowTradingRightToEmployee"
        Const c_strShowUserExchangeIdentifieToEmployeeArray As String = "ShowUserExchangeIdentifieToEmployee"

        Dim blnShowTradingRight As Boolean
        Dim blnShowUserExchangeIdentifieToEmployee As Boolean
        Dim blnShowTitleBar As Boolean
        Dim blnLoadMWFromLocalDb As Boolean
        Dim objConfigurationAppSettings As New System.Configuration.AppSettingsReader
        Dim objMenuItem As MenuItem

        ' Admin items are matched by position. Any index in mobjHiddenAdminMenus keeps its current
        ' state, and every other item is enabled and shown. Reordering the admin submenu changes
        ' which items stay hidden.
        For Each objMenuItem In mntAdmin.MenuItems
            If mobjHiddenAdminMenus.Contains(objMenuItem.Index) = False Then
                objMenuItem.Enabled = True
                objMenuItem.Visible = True
            End If
        Next
        Try
            blnShowTradingRight = CBool(objConfigurationAppSettings.GetValue(c_strShowTradingRightToEmployeeArray, GetType(System.Boolean)))
            blnShowUserExchangeIdentifieToEmployee = CBool(objConfigurationAppSettings.GetValue(c_strShowUserExchangeIdentifieToEmployeeArray, GetType(System.Boolean)))
        Catch excForSystemLoggingSettings As Exception
            Debug.WriteLine("Error while Reading Visiblity for EmployeeSection from config file." & excForSystemLoggingSettings.Message)
        End Try

        Try
            ' Each setting after the first pair has its own Try, so one bad key leaves only its
            ' own flag at the Boolean default of False.
            blnShowTitleBar = CBool(objConfigurationAppSettings.GetValue("ShowTitleBar", GetType(Boolean)))
        Catch ex As Exception
            Debug.WriteLine("Error in fetching ShowTitleBar from config file.")
        End Try

        Try
            blnLoadMWFromLocalDb = CBool(objConfigurationAppSettings.GetValue("LoadMWFromLocalDb", GetType(Boolean)))
            ' This assignment sits inside the Try after the read, so a missing or unreadable key
            ' leaves the download item's visibility unchanged instead of hiding it.
            mntDownloadServerMW.Visible = blnLoadMWFromLocalDb
        Catch ex As Exception
            Debug.WriteLine("Error in fetching LoadMWFromLocalDb from config file.")
        End Try

        If Not objConfigurationAppSettings Is Nothing Then
            objConfigurationAppSettings = Nothing
        End If

        ' Captions are set before the visibility changes below, because RuntimeNamingOfMenus
        ' depends on the earlier Visible state of the currency items.
        RuntimeNamingOfMenus()

        If gblnLDBAll OrElse gblnLDBSelf Then
            mntLDBSummary.Visible = True

        Else
            mntLDBSummary.Visible = False
        End If


        ' Member type is trimmed and upper-cased, so " t" counts as "T". Only "T" and "C" show
        ' institutional trades.
        If gstrExchLimitMemType.Trim.ToUpper = "T" OrElse gstrExchLimitMemType.Trim.ToUpper = "C" Then
            mntInstitutionalTrades.Visible = True
        Else
            mntInstitutionalTrades.Visible = False
        End If

        mntMyHistory.Visible = False
        mntMyPortFolio.Visible = False
        mtnMyPayOut.Visible = False
        mntTools.Visible = True
        mnuWindows.Visible = True
        mnuView.Visible = True
        mnuHelp.Visible = True
        mnuFile.Visible = True
        mnuUseFullLinks.Visible = True
        mnuMinimize.Visible = True

        mntProfiles.Visible = gblnProfiles
        mntRolesActions.Visible = gblnRolesAndActions
        mntRoleUser.Visible = gblnRolesAndActions
        mntEmployeeTradingRight.Visible = blnShowTradingRight
        mntEmployeeUserExchangeIdentifier.Visible = blnShowUserExchangeIdentifieToEmployee

        ' AndAlso binds tighter than OrElse. The branch is taken for a normal user with sub-users,
        ' or for member type "T" when the login id equals member type joined to trade code. For
        ' example, "T" and "123" need login id "T123". CDbl requires UserType to be numeric.
        If gobjUtilityLoginDetails.HasSubUsers AndAlso CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL OrElse gstrExchLimitMemType.Trim.ToUpper = "T" AndAlso gobjUtilityLoginDetails.UserLoginId = (gstrExchLimitMemType & gstrExchLimitTrdCd) Then
            mnuClientMessages.Visible = False
            mntSendMessages.Visible = True
            mntUsers.Enabled = True
            mntUsers.Visible = True
            mntContracts.Enabled = False
            mntContracts.Visible = False
            mntSecurities.Enabled = False
            mntSecurities.Visible = False
            mntNCDEXContracts.Enabled = False
            mntNCDEXContracts.Visible = False
            mntEmployeeUsers.Enabled = True
            mntEmployeeUsers.Visible = True
            mntDownloadDepositTransactions.Enabled = False
            mntDownloadDepositTransactions.Visible = False
            ' The admin menu needs the form flag mblnAdminMenuForUserWithSubUser or the same "T"
            ' login-id match. A normal user with sub-users but neither of these gets no admin
            ' menu.
            If mblnAdminMenuForUserWithSubUser OrElse (gstrExchLimitMemType.Trim.ToUpper = "T") AndAlso gobjUtilityLoginDetails.UserLoginId = (gstrExchLimitMemType & gstrExchLimitTrdCd) Then
                mntAdmin.Enabled = True
                mntAdmin.Visible = True
            Else
                mntAdmin.Enabled = False
                mntAdmin.Visible = False
            End If
        Else

            ' This is read as (no sub-users and normal) or employee or NRI. Users, contracts and
            ' securities are disabled here but not hidden. A user type that matches neither this
            ' branch nor administrator leaves every item at its previous state.
            If Not gobjUtilityLoginDetails.HasSubUsers AndAlso CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL OrElse CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_EMPLOYEE OrElse CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NRI Then
                mntUsers.Enabled = False
                mntContracts.Enabled = False
                mntSecurities.Enabled = False
                mnuClientMessages.Visible = True
                mntSendMessages.Visible = False
                mntAdmin.Enabled = False
                mntAdmin.Visible = False

            ElseIf CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                mntAdmin.Enabled = True
                mntAdmin.Visible = True
                mntUsers.Enabled = True
                mntUsers.Visible = True
                mntContracts.Enabled = True
                mntContracts.Visible = True
                mntSecurities.Enabled = True
                mntSecurities.Visible = True
                mntNCDEXContracts.Enabled = True
                mntNCDEXContracts.Visible = True
                mntEmployeeUsers.Enabled = True
                mntEmployeeUsers.Visible = True
                mntDownloadDepositTransactions.Enabled = True
                mntDownloadDepositTransactions.Visible = True
                mnuClientMessages.Visible = False
                mntSendMessages.Visible = True

            End If
        End If

        ' This check runs whichever branch was taken above, so an employee gets the employee menu
        ' even in the sub-user branch.
        If CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_EMPLOYEE Then
            mntEmployee.Visible = True
        Else
            mntEmployee.Visible = False
        End If

        ' The default-exchange items are shown and ticked before the exchange-specific items
        ' below, and they depend only on which exchanges are valid.
        SetVisibilityOfDefaultExchanges()

        If Not gobjUtilityEMS Is Nothing Then

            mntBSEAuctions.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_BSE_VALUE)
            ctlSensex.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_BSE_VALUE)
            ' This block runs after the role branches, so it overrides the Visible value they set
            ' on securities. Their Enabled value still holds, so a user can see a disabled
            ' securities item.
            If gobjUtilityEMS.IsValidExchange(Constants.General.EX_BSE_VALUE) OrElse gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE) Then
                mntAddScript.Visible = True
                mntSecurities.Visible = True
            Else
                mntAddScript.Visible = False
                mntSecurities.Visible = False
            End If
            ctlNifty.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE)
            ' Each add-contract item needs both its exchange and the matching market to be valid.
            ' For example, a valid exchange whose commodities market is not valid keeps its add
            ' item hidden.
            mntAddContract.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_DERIVATIVE_VALUE)
            mntAddNCDEXContract.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntAddNMCEContract.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntAddMCXContract.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntAddGBOTContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_GBOT_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)

            mntNorvevoAuctions.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE)
            mntExerciseNCDEX.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)

            mntWarehouseDetails.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntNMCEWarehouseDetails.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntErrorRectification.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)

            mntNMCEContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntMCXContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)
            mntMCXCurrencyContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE)
            mntGBOTContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_GBOT_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE)

            mntAddNORVEVOCurrencyContract.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE)
            ' The currency items use the same EX_USE exchange id as RuntimeNamingOfMenus. On the
            ' next pass, their captions are refreshed only if this line left them visible.
            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE) Then
                mntAddBSECurrencyContract.Visible = True
                mntBSECurrencyContracts.Visible = True
            Else
                mntAddBSECurrencyContract.Visible = False
                mntBSECurrencyContracts.Visible = False
            End If
            mntNorvevoCurrencyContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE)
            mntListSpotPrice.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE)
            mntBSEContracts.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_BSE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_DERIVATIVE_VALUE)

            ' Exercise items depend only on the options segment, not on any exchange.
            mntListExercise.Visible = gobjUtilityEMS.IsValidSegment(Constants.General.SGT_OPTIONS_VALUE)
            mntExercise.Visible = gobjUtilityEMS.IsValidSegment(Constants.General.SGT_OPTIONS_VALUE)

            ' Buy and sell are shown only when gobjUtilityEMS exists. When it is Nothing, they
            ' keep their previous state.
            mntBuy.Visible = True
            mntSell.Visible = True
        End If

        ' This check must stay after the block above: it hides buy and sell for member type "C"
        ' after they were shown there, and it also hides bulk upload.
        If gstrExchLimitMemType.Trim.ToUpper = "C" Then
            mntUploadBulkOrder.Visible = False
            mntBuy.Visible = False
            mntSell.Visible = False
        End If


        Try
            ' The useful-links menu was made visible earlier in this method, so this rebuild runs
            ' on every call.
            If mnuUseFullLinks.Visible Then

                Dim arrReadLinks As ArrayList
                Dim arrVisibleLinks As ArrayList = New ArrayList
                Dim strLink As String
                Dim strCaption As String
                Dim strSplit() As String
                Dim i As Int16
                Dim j As Integer

                ' ReadUsefullLinks supplies the lines of the named file. It may return Nothing or
                ' an empty list, and both cases are handled below.
                arrReadLinks = ReadUsefullLinks("UsefullLinks.txt")
                ' Only items with a non-blank link URL are collected, because those are links
                ' added by earlier passes. Items with no URL stay in place. Every item must be a
                ' GUI.cmpMenuItem, or the cast throws and the outer Catch stops the rebuild.
                For i = 0 To mnuUseFullLinks.MenuItems.Count - 1
                    If CType(mnuUseFullLinks.MenuItems(i), GUI.cmpMenuItem).GetLinkURL.Trim.Length > 0 Then arrVisibleLinks.Add(mnuUseFullLinks.MenuItems(i))
                Next

                ' Removal runs as a second pass because removing items inside the first loop would
                ' shift the indexes that loop walks.
                For i = 0 To arrVisibleLinks.Count - 1
                    mnuUseFullLinks.MenuItems.Remove(CType(arrVisibleLinks(i), GUI.cmpMenuItem))
                Next

                ' A missing or empty file adds nothing, so only the URL-less items remain after
                ' the old links are removed.
                If arrReadLinks IsNot Nothing AndAlso arrReadLinks.Count > 0 Then
                    For j = 0 To arrReadLinks.Count - 1
                        ' Each line is "caption|target". Parts after the second are ignored. A
                        ' line with no "|" is skipped, and the remaining lines are still added.
                        strSplit = CStr(arrReadLinks(j)).Split("|"c)
                        If strSplit.Length > 1 Then
                            strCaption = strSplit(0)
                            strLink = strSplit(1)
                            AddUseFullLinkToMenu(strCaption, strLink)
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            Debug.WriteLine(" Exception occured while Adding UseFull Links. " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Ticks the chosen item alone, as the dynamic menu does, and sets its exchange as the default.
    ''' </summary>
    Private Sub SetDefaultExchange(ByRef pmntdefaultExchange As MenuItem)
        For Each lmntExchange As MenuItem In mtnDefaultExchange.MenuItems
            lmntExchange.Checked = lmntExchange Is pmntdefaultExchange
        Next
        ' The caption is passed, not the item, so the exchange is chosen by the text
        ' RuntimeNamingOfMenus gave it.
        SetDefaultExchange(pmntdefaultExchange.Text)
    End Sub

    ''' <summary>
    ''' Shows the exchanges of the login only and ticks the default exchange among them.
    ''' </summary>
    Private Sub SetVisibilityOfDefaultExchanges()
        mntDefaultNORVEVO.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NORVEVO_VALUE)
        mntDefaultBSE.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_BSE_VALUE)
        mntDefaultNCDEX.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE)
        mntDefaultNMCE.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE)
        mntDefaultMCX.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE)
        mntDefaultGBOT.Visible = gobjUtilityEMS.IsValidExchange(Constants.General.EX_GBOT_VALUE)
        For Each lmntExchange As MenuItem In mtnDefaultExchange.MenuItems
            ' The comparison is trimmed and case-insensitive, so caption "Abc " matches default
            ' "ABC". Hidden items are never ticked, so when the default exchange is not valid for
            ' the login, no item is ticked.
            lmntExchange.Checked = lmntExchange.Visible AndAlso lmntExchange.Text.Trim.ToUpper = gstrDefaultExchange.Trim.ToUpper
        Next
    End Sub

    Public Sub SetLockTerminal()
        ' 30000 ms gives a 30-second tick. The interval is set on every call, but the timer starts
        ' only when login details exist and login is done.
        tmrLock.Interval = 30000
        If Not gobjUtilityLoginDetails Is Nothing AndAlso gobjUtilityLoginDetails.LoginDone Then
            tmrLock.Start()
            SetLastTime()
        End If
    End Sub

    ''' <summary>
    ''' Each of the four worker fields is handled the same way: a thread that exists but has stopped
    ''' is replaced by a new thread on the same method, with the same name. A field that is Nothing
    ''' is left alone, so threads must first be created elsewhere. An exception ends the pass, and
    ''' threads later in the order are not checked until the next call.
    ''' </summary>
    Private Sub monitorRefreshThreads()

        Try
            If Not mRefreshThread Is Nothing AndAlso Not mRefreshThread.IsAlive Then

                mRefreshThread.Abort()
                mRefreshThread = Nothing
                mRefreshThread = New Thread(AddressOf processRefreshData)
                mRefreshThread.Name = "Book Refresh Thread"
                mRefreshThread.Start()
            End If

            If Not mNetPositionRefreshThread Is Nothing AndAlso Not mNetPositionRefreshThread.IsAlive Then

                mNetPositionRefreshThread.Abort()
                mNetPositionRefreshThread = Nothing
                mNetPositionRefreshThread = New Thread(AddressOf processNetPositionRefreshData)
                mNetPositionRefreshThread.Name = "Net Position Book Refresh Thread"
                mNetPositionRefreshThread.Start()
            End If

            If Not mNetPositionInsertThread Is Nothing AndAlso Not mNetPositionInsertThread.IsAlive Then

                mNetPositionInsertThread.Abort()
                mNetPositionInsertThread = Nothing
                mNetPositionInsertThread = New Thread(AddressOf processNetpositionInsertData)
                mNetPositionInsertThread.Name = "Net position insert thread"
                mNetPositionInsertThread.Start()
            End If

            If Not mInsertThread Is Nothing AndAlso Not mInsertThread.IsAlive Then

                mInsertThread.Abort()
                mInsertThread = Nothing
                mInsertThread = New Thread(AddressOf ManageInsertData)
                mInsertThread.Name = "Insert Thread"
                mInsertThread.Start()
            End If


        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub FlushMemory()
        Try
            ' SetProcessWorkingSetSize with -1 for both sizes asks Windows to trim as many pages
            ' as it can from this process's working set. This runs only on NT-family platforms,
            ' and any failure is ignored.
            If System.Environment.OSVersion.Platform = PlatformID.Win32NT Then
                SetProcessWorkingSetSize(Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only forwards to SetTextToStatusPanel. The ByRef parameter is never reassigned.
    ''' </summary>
    Private Sub SetTextToStatusBarPanel(ByRef sender As StatusBarPanel, ByVal pstrValue As String)
        SetTextToStatusPanel(sender, pstrValue)
    End Sub

    Private Sub SetTextToStatusPanel(ByRef sender As StatusBarPanel, ByVal pstrValue As String)
        If Not sender Is Nothing Then
            ' A VB lambda cannot capture a ByRef parameter, so the panel is copied to a local
            ' before the change is wrapped.
            Dim lobjPanel As StatusBarPanel = sender
            OnStatusBar(Sub() lobjPanel.Text = pstrValue)
        End If
    End Sub

    ''' <summary>
    ''' Same forwarding as the text setter, but for the panel's border style.
    ''' </summary>
    Private Sub SetBorderStyleToStatusBarPanel(ByRef sender As StatusBarPanel, ByVal pstrValue As BorderStyle)
        SetBorderStyleToStatusPanel(sender, pstrValue)
    End Sub

    Private Sub SetBorderStyleToStatusPanel(ByRef sender As StatusBarPanel, ByVal pstrValue As BorderStyle)
        If Not sender Is Nothing Then
            Dim lobjPanel As StatusBarPanel = sender
            OnStatusBar(Sub() lobjPanel.BorderStyle = pstrValue)
        End If
    End Sub

    ''' <summary>
    ''' A change of a status bar panel from a connection thread. Windows makes the change on the
    ''' window's own thread; Mono makes it on the calling one, where its redraw can meet the window's
    ''' own and corrupt the bar's region, so there it is handed to the window's thread. A window
    ''' already gone takes no change.
    ''' </summary>
    Private Sub OnStatusBar(ByVal pobjChange As MethodInvoker)
        ' Mono is detected by whether the Mono.Runtime type can be found. The change also runs at
        ' once when the caller is already on the window's thread, which avoids queueing it behind
        ' other messages.
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Not InvokeRequired Then
            pobjChange()
        Else
            Try
                BeginInvoke(pobjChange)
            Catch ex As InvalidOperationException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The text is set on the calling thread with no invoke. Layout is suspended around the change
    ''' so the control lays out once. DoEvents then pumps messages so the new text is painted before
    ''' the caller continues. A Nothing sender does nothing, and a sender that is not a Control
    ''' throws on the cast.
    ''' </summary>
    Private Sub SetTextToUIControl(ByRef sender As Object, ByVal pstrValue As String)

        Dim lctrlControlToUpdate As Control

        lctrlControlToUpdate = CType(sender, Control)

        If Not lctrlControlToUpdate Is Nothing Then
            lctrlControlToUpdate.SuspendLayout()
            lctrlControlToUpdate.Text = pstrValue
            lctrlControlToUpdate.ResumeLayout()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The line is handed to the rich text box's own AddLineToRichTextBox through the
    ''' MessageSending delegate.
    ''' </summary>
    Private Sub AddLineToRichTextBox(ByRef sender As Object, ByVal pstrValue As String)
        Dim lctrlControlToUpdate As GUI.MyRichTextBox
        Dim objdelAddLineToRichTextBox As MessageSending
        Dim objAsyncResult As IAsyncResult

        lctrlControlToUpdate = CType(sender, GUI.MyRichTextBox)
        objdelAddLineToRichTextBox = New MessageSending(AddressOf lctrlControlToUpdate.AddLineToRichTextBox)

        If Not lctrlControlToUpdate Is Nothing Then
            ' BeginInvoke queues the line on the box's thread and returns without waiting. Lines
            ' therefore appear in the order they are queued, possibly after this method has
            ' returned. The IAsyncResult is not awaited.
            objAsyncResult = lctrlControlToUpdate.BeginInvoke(objdelAddLineToRichTextBox, New Object() {pstrValue})
            ' DoEvents runs only when IsDoEventsThread allows it, so the queued line can be
            ' painted promptly on that thread.
            If IsDoEventsThread() Then Application.DoEvents()
        End If

        objdelAddLineToRichTextBox = Nothing
    End Sub

#End Region

End Class
