' Copies the signed-in user's stored settings into global variables and into shared fields of the
' order-entry, market-watch, market-by-price, report and ticker components. It also resets those
' globals between logins and manages docked panels. GetUserSettingsSQL reads through
' gobjUserScreenFieldsConn for gobjUtilityLoginDetails.UserId, so both must be set before it runs.
' SetGlobalValuesToDefault clears what a previous user left behind, including open connections.
' ShowDockableMsgPnl adds a docked panel to a DockingManager and hooks handlers that stop it from
' being hidden or showing a context menu. ShowHideSearchPnl then toggles the manager's first panel
' between restored and shown from auto-hide.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports SocketConnection.SocketHelper
Imports SQLite.NET
Imports Microsoft.Win32
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Menus


Partial Module modMDI


#Region "Show Local Login Window"
    ''' <summary>
    ''' Each setting is read with GetValueFromKey, which is given a fallback default for keys the
    ''' user has never saved. OpenTable is called first for the current user id. Any exception is
    ''' only written to debug output. Settings read before the failure keep their new values, and
    ''' all later ones keep whatever they held before.
    ''' </summary>
    Public Sub GetUserSettingsSQL()
        Try
            Dim aryTemp() As String
            UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            ' A stored exchange that is not valid for this session is replaced by the first entry
            ' of GetValidExchanges(False). For example, if the saved market is rejected and the
            ' list holds two exchanges, the first one becomes the default. If the list is empty,
            ' the rejected value stays. The whole check is skipped when gobjUtilityEMS is Nothing.
            gstrDefaultExchange = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarket, Constants.General.EX_NORVEVO)
            If gobjUtilityEMS IsNot Nothing Then
                If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) = False Then
                    aryTemp = gobjUtilityEMS.GetValidExchanges(False)
                    If aryTemp.Length > 0 Then
                        gstrDefaultExchange = aryTemp(0)
                    End If
                End If
            End If
            gobjUtilityLoginDetails.DefaultMWID = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarketWatch, "")
            gblnUseDefaultDQ = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderDQ, False)
            gblnUseDefaultDQPercent = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderDQPercentage, False)
            gblnUseDefaultPrice = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderPice, False)
            gblnUseDefaultQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderQuantity, False)
            gblnUseDefaultProtectionPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderProtectionPercentage, False)
            glngDefaultPrice = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOrderEntryPrice, 0)
            glngDefaultQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOrderEntryQuantity, 0)
            glngDefaultDisclosedQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOrderEntryDQ, 0)
            glngDQPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultDQPercentage, 0)
            glngDefaultProtectionPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOrderEntryProtectionPercentage, 0)
            gblnDefaultSettingOfProClientIfApplicable = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultProClientSelection, False)
            ' A 300 millisecond delay is used when the user has stored none.
            glngScripSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInScripSearchInMW, "300")
            gstrMaxOrderQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxOrderQuantity, "")
            gstrMinOrderQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MinOrderQuantity, "")
            gstrMaxOrderValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxOrderValue, "")
            gblnShowAdminPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminPopUp, True)
            gblnDisableConfirmationPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisableConfirmationPopUp, False)


            ' RETAIN_CLIENT is assigned through the type name rather than an instance, like the
            ' other upper-case fields set below. The one value set here is therefore what every
            ' order-entry control reads.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RetainClient, False)

            gstrAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountPrefix, "")
            ' A prefix of only spaces counts as empty. For "   ", Trim gives length 0, so the
            ' prefix field is hidden and set to "" rather than to the spaces.
            If gstrAccountPrefix.Trim.Length > 0 Then
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
            Else
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
            End If


            ' The report prefix is passed on as stored, even when it is empty, unlike the
            ' order-entry prefix above.
            gstrRptAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ReportAccountPrefix, "")
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix

            gblnRefreshBooksOnBroadcast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshBooksOnBroadcast, False)
            gblnRefreshMTM = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshMTMInNetPostion, False)
            gblnOnlineMTMPL = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOnlineMTMPL, False)
            gblnFloatingIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FloatingIndices, False)
            gintHighlightedDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, 2)
            gblnDisplaySelectedContractInAdd = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisplaySelectedContractInAdd, False)
            ' The back-office id of the previous order is seeded from the saved account code, so
            ' the first order after login can start with it.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountCode, "")
            gstrOrdRetentionStatus = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.OrdRetentionStatus, Constants.General.EOTODY)
            gblnDoNotCloseMWonLock = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndState = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SaveWindowLocationAndState, False)
            gblnShowDownloadScriptsWarningOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, True)
            gstrArbitrageOrderPriceType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeValue, "")
            gblnControlOnOrderEntry = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ControlOnOrderEntry, True)
            gblnCustomOrderEntryKeys = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderEntryKeys, False)
            gstrOrderKey1 = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderKey1, "")
            gstrOrderKey2 = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderKey2, "")
            gblnShowOrderDetails = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOrderDetails, False)
            gstrSetFocusOnControl = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FocusOnOrderControl, "Quantity")
            gblnShowSingleLineBroadCast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSingleLineBroadCast, False)
            gobjInteractiveMessageFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)
            gstrBUYConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)


            gobjMBPBuyForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)


            gblnTimeInStatusBarDefault = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusBarDefault, True)
            gblnDownloadClientMasterOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadClientMasterOnLogin, True)
            gstrTimeInStatusBarForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusBarForeGroundColor, "")
            gstrTimeInStatusBarBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusBarBackGroundColor, "")
            gblnSetBlankBankOfficeId = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetBlankBackOfficeId, False)

            ' CONTROL_ON_ORDER_ENTRY reuses the global read earlier instead of reading the key
            ' again. DEFAULT_EXCHANGE receives the exchange after the validity check above, so
            ' order entry never gets a rejected stored value when a valid alternative exists.
            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AlwaysUseDefaultExchange, False)
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange
            gblnUSEColorReports = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseColoredReports, False)
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            gblnFeezeKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeKeyBooks, True)
            gblnShowSquareOffInNetPosition = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSquareOffInNetPosition, False)
            frmMultiLegMW.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowHeader, True)
            frmMultiLegMW.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTitleBar, True)
            gblnBeepOnTrade = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrade, False)
            frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPConcise, False)
            frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, False)
            TradeTickerSettings.ShowTradeTicker = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTradeTicker, False)
            TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerNoOfPanels, "5")
            ' Ticker colours are stored as ARGB integers in string form. With no saved value, the
            ' buy colour is Color.Blue.ToArgb, which is "-16776961", and the sell colour is the
            ' matching value for red.
            TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerBuyColor, Color.Blue.ToArgb.ToString)
            TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerSellColor, Color.Red.ToArgb.ToString)
            ' Exactly one of the trade-ticker bar and the status bar is visible: turning the
            ' ticker on hides the status bar.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MultiLegMW.ShowSymbolColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSymbolColor, False)
            gstrDefaultIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultIndices, "")
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState

            ' Saved window positions are loaded only when the option is on and nothing is cached
            ' yet, meaning the collection is Nothing or has zero entries. A non-empty collection
            ' that is already in memory is kept as it is. With the option off, the collection is
            ' set to Nothing.
            If gblnSaveWindowLocationAndState Then
                UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                If GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse GUI.FormDetails.WindowsLocationAndSize.Count = 0 Then
                    GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                End If
            Else
                GUI.FormDetails.WindowsLocationAndSize = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetUserSettingsSQL : " & ex.Message)

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Returns the global gblnLDBSelf flag. The same result comes back whatever user id or
    ''' back-office id is passed.
    ''' </summary>
    Public Function FetchFromLocalDatabase(ByVal plngForUserId As Long, ByVal pstrForBackOfficeId As String) As Boolean
        Return gblnLDBSelf
    End Function
#End Region

#Region "Global variable"
    ''' <summary>
    ''' The steps run in order inside one Try, so an exception at any step ends the reset and leaves
    ''' the later globals and connections untouched. Each connection is closed only if it is not
    ''' already closed, then disposed and set to Nothing. A second call therefore finds Nothing and
    ''' skips it.
    ''' </summary>
    Public Sub SetGlobalValuesToDefault()
        Try
            'Set the global values like ShowLDB as when the new user logs in these values
            'remain from the previous logged in user. Its neccessary to reset them to 
            'Default values
            gblnTimeInStatusBarDefault = True
            gblnSpeculative = False
            gstrSocketCompression = SocketConnection.SocketHelper.Compression_Normal
            ' Both tickers are hidden here. The settings load decides whether the next user sees
            ' them again.
            gobjTickerBSE.Visible = False
            gobjTickerNORVEVO.Visible = False

            gblnShowArbitrage = False
            gstrArbitrageOrderPriceType = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP
            gstrArbitrageOrderVolumeType = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED
            gstrArbitrageOrderVolumeValue = ""
            If Not gobjSQLLiteUserScreenFieldsCon Is Nothing Then
                If gobjSQLLiteUserScreenFieldsCon.State <> ConnectionState.Closed Then
                    gobjSQLLiteUserScreenFieldsCon.Close()
                End If
                gobjSQLLiteUserScreenFieldsCon.Dispose()
                gobjSQLLiteUserScreenFieldsCon = Nothing
            End If

            If Not gobjTransactionConn Is Nothing Then
                If gobjTransactionConn.State <> ConnectionState.Closed Then
                    gobjTransactionConn.Close()
                End If
                gobjTransactionConn.Dispose()
                gobjTransactionConn = Nothing
            End If
            ' The download-scripts warning is turned back on and the key map controller is
            ' dropped, so neither carries over from the previous user.
            gblnShowDownloadScriptsWarningOnLogin = True
            gobjKeyMapController = Nothing

            ' The form and column caches of cmpForm are emptied so that the next user's forms
            ' start without them.
            GUI.cmpForm.FormsHash = Nothing
            GUI.cmpForm.FormColumnHash = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error in SetGlobalValuesToDefault : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Other"
    ''' <summary>
    ''' Lists the three order-retention choices in a fixed order. Index 1 selects the second entry,
    ''' EOSESS, so callers that need another default must set it after this call.
    ''' </summary>
    Public Sub FillEOD(ByRef pcboEOD As ComboBox)
        pcboEOD.Items.Clear()
        pcboEOD.Items.Add(Constants.General.EOTODY)
        pcboEOD.Items.Add(Constants.General.EOSESS)
        pcboEOD.Items.Add(Constants.General.EOSTLM)
        pcboEOD.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' One scrip-add form is shared by all callers. It is created on first use and made an owned
    ''' form of the MDI main form, so it stays above the main window and minimizes with it. The
    ''' active market watch is attached before setInitialInfo. The form is shown before AddScript
    ''' receives the market, and it is activated last. Errors are swallowed without any output.
    ''' </summary>
    Public Sub ShowScripAddControl(ByVal pintNoOfLegs As Short, ByVal pobjExchList As ArrayList, ByVal pobjMktList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Long, ByRef pfrmMW As frmMultiLegMW, ByVal pstrMkt As String)
        Try
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmMDIMain.AddOwnedForm(gfrmScripAdd)
            End If
            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)
            gfrmScripAdd.Visible = True
            gfrmScripAdd.Show()
            gfrmScripAdd.AddScript(pstrMkt)
            gfrmScripAdd.Activate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one Content around pobjControlOfInterest and adds it to the manager's Contents
    ''' collection. It then places the content with AddContentWithState, using dockstyle as the
    ''' state, and adds it to the window content that call returns. Nothing happens when the manager
    ''' is Nothing. The inner control is replaced only when a non-Nothing one is passed.
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As Control, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As Control, ByRef pobjdockmanger As DockingManager)
        Dim objCon As Content
        Try
            If Not pobjdockmanger Is Nothing Then
                If Not pobjInnerControl Is Nothing Then
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If
                objCon = New Content(pobjdockmanger)
                objCon.Control = pobjControlOfInterest
                objCon.Title = pstrTitle
                objCon.FullTitle = pstrTitle
                objCon.CloseButton = False
                ' The panel takes the background colour of its container so it blends with the
                ' hosting form.
                objCon.Control.BackColor = pobjContainerControl.BackColor

                ' Docked and auto-hidden sizes are 245 by 100, while the floating size is 245 by
                ' 450, which makes the floating panel taller.
                objCon.AutoHideSize = New Size(245, 100)
                objCon.DisplaySize = New Size(245, 100)
                objCon.FloatingSize = New Size(245, 450)
                objCon.Docked = True

                pobjdockmanger.Contents.Add(objCon)
                ' wc is not declared in this method. It is reset to Nothing below once the content
                ' has been placed.
                wc = pobjdockmanger.AddContentWithState(objCon, dockstyle)
                pobjdockmanger.AddContentToWindowContent(objCon, wc)
                ' Item 0 is the first content ever added to this manager. When the manager already
                ' held contents, that earlier panel is the one marked docked, not the one just
                ' created.
                pobjdockmanger.Contents.Item(0).Docked = True
                ' Handlers are detached before being attached, so repeated calls on the same
                ' manager leave only one of each.
                RemoveHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                RemoveHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
                AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding

                wc = Nothing
                objCon = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When the container is a cmpForm with no SetMultiFrmOnwer, hiding is cancelled and the panel
    ''' is restored docked to the left, so it cannot be closed away. If the container is not a
    ''' cmpForm, the CType fails, the exception is swallowed and the hide goes ahead.
    ''' </summary>
    Private Sub OnDockPnlContentHiding(ByVal c As Crownwood.Magic.Docking.Content, ByVal cea As System.ComponentModel.CancelEventArgs)
        Dim rhide As RestoreAutoHideState
        Try
            If c.DockingManager.Container IsNot Nothing Then
                If CType(c.DockingManager.Container, GUI.cmpForm).SetMultiFrmOnwer Is Nothing Then
                    rhide = New RestoreAutoHideState(State.DockLeft, c)
                    rhide.PerformRestore(c.DockingManager)
                    c.Docked = True
                    cea.Cancel = True
                    rhide = Nothing
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ShowDockableMsgPnl attaches this handler, so the docking manager's right-click menu never
    ''' appears on these panels.
    ''' </summary>
    Private Sub OnDockPnlContextMenu(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        ' Cancel the PopupMenu being displayed
        cea.Cancel = True
    End Sub

    ''' <summary>
    ''' pblnDockpnlstate tracks whether the first content was last brought out of auto-hide. For
    ''' example, a call with False while the panel sits in an auto-hide strip brings it into view
    ''' and sets True. The next call sees True, restores the panel docked to the left and sets
    ''' False. A manager with no contents raises an exception, which is only logged to debug output.
    ''' </summary>
    Public Sub ShowHideSearchPnl(ByVal pobjDockmgr As DockingManager, ByRef pblnDockpnlstate As Boolean)
        Dim rhide As RestoreAutoHideState
        Try
            If pobjDockmgr.Contents.Item(0).AutoHidePanel Is Nothing OrElse pblnDockpnlstate = True Then
                rhide = New RestoreAutoHideState(State.DockLeft, pobjDockmgr.Contents.Item(0))
                rhide.PerformRestore(pobjDockmgr)
                pblnDockpnlstate = False
            Else
                pobjDockmgr.Contents.Item(0).AutoHidePanel.BringContentIntoView(pobjDockmgr.Contents.Item(0))
                pobjDockmgr.Contents.Item(0).Docked = True
                pblnDockpnlstate = True
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ShowHideSearchPnl : " & ex.Message)
        End Try
    End Sub
#End Region

End Module
