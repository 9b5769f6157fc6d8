' Writes the logged-in user's preferences from the module's global variables, and from shared
' members of several forms and controls, into a per-user settings store reached through the shared
' connection. UserSettings.OpenTable runs first for the user id. Then one SetValueForKey call
' stores each preference, one after another. Window positions go through a second table, and only
' when the window-saving flag is on. Nothing is written when there is no login or its user id is
' 0. Any exception stops the rest of the writes, and the function returns False.
Imports Utilities.ExceptionLogger

Partial Module modMDI

#Region " User Settings/Configurations Saving Code "


    ''' <summary>
    ''' Returns True only when a user is logged in and every write, including the optional window
    ''' save, completes without throwing. It returns False when there is no usable login or when any
    ''' step throws. Keys written before the failing step are not undone, so a failure can leave the
    ''' stored settings partly updated.
    ''' </summary>
    Public Function SaveUserSettings() As Boolean
        Try
            ' AndAlso matters here: UserId is read only when the login object exists. A user id of
            ' 0 counts as not logged in, so the function skips all writes and falls through to
            ' Return False.
            If IsNothing(gobjUtilityLoginDetails) = False AndAlso gobjUtilityLoginDetails.UserId <> 0 Then

                ' The table is opened for this user before any key is written. Every later
                ' SetValueForKey call passes the same connection and user id, so the keys are
                ' stored against this user.
                Call UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)

                ' A blank or empty default exchange falls back to the NORVEVO exchange string. The
                ' global itself is also updated, so the value in memory matches what is stored. If
                ' the global is Nothing, Trim throws before any key is written.
                If gstrDefaultExchange.Trim.Length <= 0 Then gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultMarket, gstrDefaultExchange)
                ' These Boolean flags are passed as they are, while many later flags are converted
                ' with ToString first. How each value ends up stored depends on which
                ' SetValueForKey form accepts it.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderDQ, gblnUseDefaultDQ)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderDQPercentage, gblnUseDefaultDQPercent)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderPice, gblnUseDefaultPrice)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderQuantity, gblnUseDefaultQuantity)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderProtectionPercentage, gblnUseDefaultProtectionPercentage)

                ' Numeric order-entry defaults are passed straight from their globals, with no
                ' range check here. A zero or negative value is stored just as it is.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOrderEntryPrice, glngDefaultPrice)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOrderEntryQuantity, glngDefaultQuantity)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOrderEntryDQ, glngDefaultDisclosedQuantity)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultDQPercentage, glngDQPercentage)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOrderEntryProtectionPercentage, glngDefaultProtectionPercentage)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultProClientSelection, gblnDefaultSettingOfProClientIfApplicable)

                ' The default market watch id comes from the login details object rather than from
                ' a module global. It reflects whatever that object holds at save time.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInScripSearchInMW, glngScripSearchTimeDelayInMilliSeconds)
                ' The order limits are held and stored as strings. Whatever text the globals
                ' contain is saved without being parsed or validated.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxOrderQuantity, gstrMaxOrderQuantity)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MinOrderQuantity, gstrMinOrderQuantity)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxOrderValue, gstrMaxOrderValue)

                ' Boolean.ToString gives "True" or "False", so these keys hold that text. Any code
                ' that reads them back must parse the same text.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminPopUp, gblnShowAdminPopUp.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString)

                ' The retain-client flag is read from a shared member of the BuySellControl type,
                ' not from a module global. It saves the control-level setting in force at save
                ' time.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RetainClient, OrderEntry.BuySellControl.RETAIN_CLIENT.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ReportAccountPrefix, gstrRptAccountPrefix)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AccountPrefix, gstrAccountPrefix)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshMTMInNetPostion, gblnRefreshMTM.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FloatingIndices, gblnFloatingIndices.ToString)
                ' The highlighted-decimal count is saved as text; for example, a value of 2
                ' becomes "2".
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.HighlightedDecimal, gintHighlightedDecInMBPMW.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OrdRetentionStatus, gstrOrdRetentionStatus)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString)

                ' This flag is saved before the check at the end of the function decides whether
                ' window positions are also saved. The stored flag therefore matches the choice
                ' that the check makes.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetBlankBackOfficeId, gblnSetBlankBankOfficeId.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ControlOnOrderEntry, gblnControlOnOrderEntry.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderEntryKeys, gblnCustomOrderEntryKeys.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderKey1, gstrOrderKey1)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderKey2, gstrOrderKey2)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOrderDetails, gblnShowOrderDetails.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FocusOnOrderControl, gstrSetFocusOnControl)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysUseDefaultExchange, OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString)
                ' The font object's ToString result is stored, whatever text that type produces.
                ' If the object is Nothing, the call throws, the remaining keys are not written,
                ' and the function returns False.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString)
                ' The colour values are strings, so ToString on them changes nothing. If any of
                ' these strings is Nothing, however, ToString throws, and the save stops at that
                ' key.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellFOREColor, gobjMBPSellForeColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString)
                ' The account code saved is the back-office id taken from the previous order on
                ' the buy/sell control, not a value typed into a settings screen.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AccountCode, OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusBarDefault, gblnTimeInStatusBarDefault.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusBarForeGroundColor, gstrTimeInStatusBarForeColor.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusBarBackGroundColor, gstrTimeInStatusBarBackColor.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrade, gblnBeepOnTrade.ToString)
                'Multileg market watch settings
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, frmMultiLegMW.SHOW_HEADER)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTitleBar, frmMultiLegMW.SHOW_TITLE_BAR)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPConcise, frmMarketByPrice.ShowConciseMBP)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPHideGridLines, frmMarketByPrice.HideGridLines)

                ' Only ShowTradeTicker is converted with ToString. The panel count and the two
                ' colours are passed to SetValueForKey as they are.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerSellColor, TradeTickerSettings.SellColor)

                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSymbolColor, MultiLegMW.MultiLegMW.ShowSymbolColor)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseColoredReports, gblnUSEColorReports)
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeKeyBooks, gblnFeezeKeyBooks)
                ' The indices string comes from the main MDI form. If gfrmMDIMain is Nothing, this
                ' call throws, and the function returns False even though all earlier keys were
                ' written.
                Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultIndices, gfrmMDIMain.GetIndicesByTag)

                ' Window placement is saved only when the user has turned the option on. Otherwise
                ' the window table is neither opened nor changed.
                If gblnSaveWindowLocationAndState = True Then
                    ' The window table is opened for this user before saving, following the same
                    ' open-then-write order used for the main settings table.
                    UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    ' The sizes and positions of the forms collected in
                    ' GUI.FormDetails.WindowsLocationAndSize are written through the same
                    ' connection. The extra True argument is passed on unchanged.
                    UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
                ' Success is reported only here, after every write and the optional window save
                ' have returned.
                Return True
            End If
        Catch ex As Exception
            ' The error text goes only to Debug output, which is compiled out of release builds.
            ' In a release build a failed save leaves no trace; the caller sees only the False
            ' result.
            Debug.WriteLine("Error in SaveUserSettings : " & ex.Message)
        Finally
        End Try
        ' Reached in two cases: when the login guard fails, and after a caught exception. The
        ' caller cannot tell the two apart.
        Return False
    End Function

#End Region
End Module
