' Loads the logged-in user's saved preferences from a SQLite settings store when the user logs in.
' The settings table is opened first for the user's id, and then each key is read with a fallback
' default. Each value is either kept in a module global or copied onward into shared fields of the
' order-entry, report, market-watch, market-by-price and trade-ticker classes. Order matters here:
' the default exchange is checked before it is copied to BuySellControl, and the window layout
' table is opened only when saving window state is turned on. Option Strict Off permits the
' implicit conversions that these mixed Boolean, numeric, string, font and colour assignments may
' need.
Option Strict Off
Option Explicit On
Imports NDDE.XMLData
Imports System.Windows.Forms
Imports GUI.FormDetails
Imports MyToolTip.MyToolTipWindow
Imports Finisar.SQLite

Partial Module modMDI

#Region "Global Variable Declaration"

#End Region

#Region " Shifted from frmLogin "

    ''' <summary>
    ''' Reads the logged-in user's saved settings into the module globals and into shared fields on
    ''' the order-entry, report, market-watch and ticker classes. gobjSQLLiteUserScreenFieldsCon,
    ''' gobjUtilityLoginDetails and gfrmMDIMain must be set before this is called. Any exception is
    ''' written to the trace log, and the later settings keep their previous values.
    ''' </summary>
    Public Sub GetUserSettings()
        Try
            ' This must run before any read, because every read below passes only the connection
            ' and a key, never the user id.
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)

            ' If the user has no saved default market, the exchange falls back to
            ' Constants.General.EX_NORVEVO.
            gstrDefaultExchange = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarket, Constants.General.EX_NORVEVO)
            'added,in case if user-setting exchange contains previous day-exchange2
            If Not gobjUtilityEMS Is Nothing Then
                ' The check runs only when gobjUtilityEMS exists. If the saved exchange is not
                ' valid, the first entry of GetValidExchanges(False) replaces it. For example,
                ' with valid exchanges {A, B}, the default becomes A. This has to happen before
                ' the value is copied to BuySellControl.DEFAULT_EXCHANGE further down.
                If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) = False Then
                    Dim strValidExchanges() As String
                    strValidExchanges = gobjUtilityEMS.GetValidExchanges(False)
                    ' If the list of valid exchanges is empty, the saved exchange is kept even
                    ' though it failed validation.
                    If strValidExchanges.Length > 0 Then
                        gstrDefaultExchange = strValidExchanges(0)
                    End If
                End If

            End If
            ' The default market watch id goes onto the login details object rather than a global,
            ' and it stays empty when none was saved.
            gobjUtilityLoginDetails.DefaultMWID = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarketWatch, "")
            ' Each of these flags pairs with a value read just below it (price, quantity,
            ' disclosed quantity, DQ percentage, protection percentage). The flags fall back to
            ' False and the values fall back to 0, so with no saved settings no default is
            ' applied.
            gblnUseDefaultDQ = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderDQ, False)
            gblnUseDefaultDQPercent = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderDQPercentage, False)
            gblnUseDefaultPrice = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderPice, False)
            gblnUseDefaultQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderQuantity, False)
            gblnUseDefaultProtectionPercentage = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderProtectionPercentage, False)
            glngDefaultPrice = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOrderEntryPrice, 0)
            glngDefaultQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOrderEntryQuantity, 0)
            glngDefaultDisclosedQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOrderEntryDQ, 0)
            glngDQPercentage = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultDQPercentage, 0)
            glngDefaultProtectionPercentage = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOrderEntryProtectionPercentage, 0)
            gblnDefaultSettingOfProClientIfApplicable = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultProClientSelection, False)
            ' The fallback is the string "300", which is converted on assignment. A user with no
            ' saved delay therefore gets a 300 millisecond scrip search delay in the market watch.
            glngScripSearchTimeDelayInMilliSeconds = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInScripSearchInMW, "300")
            ' The order limits are kept as strings with an empty fallback, so an empty string
            ' means the user saved no limit.
            gstrMaxOrderQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderQuantity, "")
            gstrMinOrderQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MinOrderQuantity, "")
            gstrMaxOrderValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderValue, "")
            gblnShowAdminPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminPopUp, True)
            gblnDisableConfirmationPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableConfirmationPopUp, False)
            ' This is set on the BuySellControl class itself rather than on one form, so it covers
            ' every buy/sell control opened afterwards.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainClient, False)
            gstrAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountPrefix, "")
            ' A prefix counts as set only if it is non-blank after trimming. A prefix of "   "
            ' hides the field and clears it. A prefix like " AB" shows the field and passes " AB"
            ' untrimmed.
            If gstrAccountPrefix.Trim.Length > 0 Then
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
            Else
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
            End If
            ' Unlike the order-entry prefix, the report prefix is copied to BackOffice without any
            ' blank check.
            gstrRptAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ReportAccountPrefix, "")
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix
            gblnRefreshBooksOnBroadcast = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshBooksOnBroadcast, False)
            gblnRefreshMTM = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshMTMInNetPostion, False)
            gblnOnlineMTMPL = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOnlineMTMPL, False)
            gblnFloatingIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FloatingIndices, False)
            ' The number of highlighted decimals in the market-by-price and market watch views
            ' falls back to 2.
            gintHighlightedDecInMBPMW = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.HighlightedDecimal, 2)
            gblnDisplaySelectedContractInAdd = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisplaySelectedContractInAdd, False)
            ' The saved account code becomes the back office id of the previous order, so the
            ' buy/sell control starts from it.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountCode, "")
            ' Order retention falls back to Constants.General.EOTODY when nothing is saved.
            gstrOrdRetentionStatus = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OrdRetentionStatus, Constants.General.EOTODY)
            gblnDoNotCloseMWonLock = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndState = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SaveWindowLocationAndState, False)
            gblnShowDownloadScriptsWarningOnLogin = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowDownloadScriptsWarningOnLogin, True)
            ' With no saved choices, arbitrage orders use the LTP price type and the fixed volume
            ' type, and the volume value is left empty.
            gstrArbitrageOrderPriceType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeValue, "")
            ' This global is read here and then copied to BuySellControl.CONTROL_ON_ORDER_ENTRY
            ' further down, so this read must come first.
            gblnControlOnOrderEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ControlOnOrderEntry, True)
            gblnCustomOrderEntryKeys = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderEntryKeys, False)
            ' The two custom order keys are stored as strings and stay empty unless the user set
            ' them. gblnCustomOrderEntryKeys above decides whether they are used.
            gstrOrderKey1 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderKey1, "")
            gstrOrderKey2 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderKey2, "")

            gblnShowOrderDetails = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOrderDetails, False)
            ' The fallback is the control name "Quantity", which names the order-entry control
            ' that receives focus.
            gstrSetFocusOnControl = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusOnOrderControl, "Quantity")
            gblnShowSingleLineBroadCast = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSingleLineBroadCast, False)
            ' The message font and each of the colours below fall back to their matching
            ' Constants.General value.
            gobjInteractiveMessageFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)
            gstrBUYConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)
            gobjMBPBuyForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)
            ' The status bar time defaults to shown. Its fore and back colours fall back to empty
            ' strings when the user saved none.
            gblnTimeInStatusBarDefault = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusBarDefault, True)
            gblnDownloadClientMasterOnLogin = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadClientMasterOnLogin, True)
            gstrTimeInStatusBarForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusBarForeGroundColor, "")
            gstrTimeInStatusBarBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusBarBackGroundColor, "")
            gblnSetBlankBankOfficeId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetBlankBackOfficeId, False)

            ' This mirrors the global read earlier, so the class field and gblnControlOnOrderEntry
            ' start out equal.
            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            ' This setting is read straight into the class field and is not kept in a global.
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysUseDefaultExchange, False)
            ' The exchange copied here is the value after the validity check above, not
            ' necessarily the one that was saved.
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange
            gblnUSEColorReports = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseColoredReports, False)
            ' The colour setting for reports is kept in the global and also pushed to the shared
            ' InheritedList field.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            gblnFeezeKeyBooks = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeKeyBooks, True)
            gblnShowSquareOffInNetPosition = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSquareOffInNetPosition, False)
            ' The header and title bar of the multi-leg market watch are both shown unless the
            ' user turned them off.
            frmMultiLegMW.SHOW_HEADER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowHeader, True)
            frmMultiLegMW.SHOW_TITLE_BAR = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTitleBar, True)
            gblnBeepOnTrade = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrade, False)
            ' Both market-by-price display options default to off: the full view with grid lines.
            frmMarketByPrice.ShowConciseMBP = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPConcise, False)
            frmMarketByPrice.HideGridLines = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, False)

            TradeTickerSettings.ShowTradeTicker = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTradeTicker, False)
            ' The panel count falls back to the string "5", converted on assignment like the other
            ' string fallbacks.
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerNoOfPanels, "5")
            ' The colour fallbacks are ARGB integers written as decimal strings. For example,
            ' Color.Blue.ToArgb is -16776961, so the stored default is "-16776961".
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerBuyColor, Color.Blue.ToArgb.ToString)
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerSellColor, Color.Red.ToArgb.ToString)
            ' The trade ticker bar and the normal status bar always get opposite visibility, so
            ' only one of them shows. This line needs gfrmMDIMain to be set.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            MultiLegMW.MultiLegMW.ShowSymbolColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSymbolColor, False)
            gstrDefaultIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultIndices, "")
            ' SaveWindowsLocationAndSize mirrors the global so that both hold the same choice.
            SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            If gblnSaveWindowLocationAndState Then
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                ' The saved layout is loaded only when nothing is already in memory. A second call
                ' with a populated WindowsLocationAndSize keeps the current layout instead of
                ' reloading it.
                If WindowsLocationAndSize Is Nothing OrElse WindowsLocationAndSize.Count = 0 Then
                    WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                End If
            Else
                ' When saving window state is off, any loaded layout is dropped.
                WindowsLocationAndSize = Nothing
            End If
        Catch objException As Exception
            ' Errors go to the trace log and are not passed on: the call sits in the middle of the
            ' login, which goes on with whatever settings were loaded.
            Trace.WriteLine("Error in GetUserSettings : " & objException.Message)
        Finally
        End Try
    End Sub

#End Region

End Module
