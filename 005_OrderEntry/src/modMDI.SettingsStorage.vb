' Saves and loads the logged-in user's screen and order-entry preferences, which are kept in
' module-level globals, as key/value pairs in user-settings tables. It also reads and writes two
' one-line text files: one names the current settings file and the other holds the last logged-in
' user. SaveUserSettingsSQL and saveWindowLocations write per-user values through the shared
' gobjUserScreenFieldsConn connection and open it first when it is missing or closed. The paired
' Save/Get global routines write and read three back-color flags under user id 0, one pair on the
' local global connection and one on the SQL global connection. InitializeAdminJunior fills the
' shared gobjUtilityLoginDetails object with the user's sub-users and then gives that object to
' two other components. Most routines take the user id from gobjUtilityLoginDetails, so that
' object has to be populated before they are called.
Option Strict Off
Option Explicit On

Imports GUI.LoginBackOfficeIdControl
Imports System.IO
Imports LDB
Imports System.Data.SqlClient

Imports System.Windows.Forms

Imports System.Math
Imports System.Reflection

Partial Module modMDI


#Region " GlobalVariablesDeclaration "

#Region " USER DETAILS "
    '*****************************************************************************
    'Description    : Global declaration for User Details and Functions related 
    '                 to UserDetails
    '*****************************************************************************


#End Region 'USER DETAILS

#Region " EMS "
    '*****************************************************************************
    'Description    : Global declaration for EMS
    '                 make these global
    '*****************************************************************************


#End Region 'EMS

#Region " MTWATCH "
    '*****************************************************************************
    'Description    : Global declaration for MarketWatch
    '*****************************************************************************


#End Region 'MTWATCH

#Region " MANAGE LOCAL DATABASE "
    '*****************************************************************************
    'Description    : Global declaration for ManageLocalDatabase
    '                 make these variable global
    '*****************************************************************************


#End Region 'MANAGE LOCAL DATABASE

#End Region 'GlobalVariablesDeclartion

    '*****************************************************************************
    'Description    : Insert the user settings deatils in the table
    '                 UserScreenFields_SQL
    '*****************************************************************************
    Function SaveUserSettingsSQL() As Boolean

        ' Returns True only when control reaches the end of the Try. Leaving early because no user
        ' is logged in, or any exception, leaves the function value at its default of False. Each
        ' SetValueForKey call stores one string under one key for the current user id, so what is
        ' stored is exactly the text that CType, CStr or ToString produces for each global.
        Try

            ''***Make sure this function is not called by
            ''****any Sub which uses UserwindowsSetting1

            '''****Dont comment these statements
            If (gobjUtilityLoginDetails Is Nothing) OrElse (gobjUtilityLoginDetails.UserId = 0) Then

                ' An absent login or user id 0 writes nothing. User id 0 is also the id that
                ' SaveOnGlobalLevel and SaveOnGlobalLevelSQL pass for their global keys.
                Exit Function

            End If
            '''*** If you experience problems make sure this
            '''*** Function does not call any sub which uses userwindowsetting1

            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                ' Every write below goes through gobjUserScreenFieldsConn, so it is opened for
                ' this user first when it is Nothing or Closed. A connection in any other state is
                ' reused as it is.
                UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If

            '''****Always Save the Default Exchange 
            If gstrDefaultExchange.Trim.Length <= 0 Then
                ' An empty or blank default exchange is replaced with the NORVEVO exchange string, and
                ' the global itself is updated. A market value is therefore always written, and
                ' later reads of gstrDefaultExchange see the same value.
                gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
            End If
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarket, gstrDefaultExchange)

            'Order Entry control
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderDQ, CType(gblnUseDefaultDQ, String))
            ' Boolean globals converted with CType to String are stored as "True" or "False".
            ' Numeric globals are stored as their decimal text, so a default quantity of 250 is
            ' stored as "250". Whatever reads these keys back has to parse the same text forms.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderDQPercentage, CType(gblnUseDefaultDQPercent, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderPice, CType(gblnUseDefaultPrice, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderQuantity, CType(gblnUseDefaultQuantity, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderProtectionPercentage, CType(gblnUseDefaultProtectionPercentage, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOrderEntryPrice, CType(glngDefaultPrice, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOrderEntryQuantity, CType(glngDefaultQuantity, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOrderEntryDQ, CType(glngDefaultDisclosedQuantity, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultDQPercentage, CType(glngDQPercentage, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOrderEntryProtectionPercentage, CType(glngDefaultProtectionPercentage, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultProClientSelection, CType(gblnDefaultSettingOfProClientIfApplicable, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInScripSearchInMW, CType(glngScripSearchTimeDelayInMilliSeconds, String))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxOrderQuantity, gstrMaxOrderQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MinOrderQuantity, gstrMinOrderQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxOrderValue, gstrMaxOrderValue)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminPopUp, gblnShowAdminPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString)

            'Buy Sell Control 
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RetainClient, OrderEntry.BuySellControl.RETAIN_CLIENT.ToString)
            ' The account prefixes are stored as the raw global strings with no trimming or
            ' validation, so an empty prefix is stored as an empty value.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountPrefix, gstrAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshMTMInNetPostion, gblnRefreshMTM.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FloatingIndices, gblnFloatingIndices.ToString)
            ' The highlighted-decimal count is stored as its ToString text, so a setting of 2 is
            ' saved as "2".
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.HighlightedDecimal, gintHighlightedDecInMBPMW.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString)

            ' gstrOrdRetentionStatus is passed unchanged. Its text has to match what the reading
            ' code expects, because nothing here normalises it.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.OrdRetentionStatus, gstrOrdRetentionStatus)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SetBlankBackOfficeId, gblnSetBlankBankOfficeId.ToString())

            ''Arbitrage Related Attributes
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ControlOnOrderEntry, gblnControlOnOrderEntry.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderEntryKeys, gblnCustomOrderEntryKeys.ToString())
            ' The two custom order keys are written whether or not gblnCustomOrderEntryKeys is
            ' True, so the key texts survive when the custom-key option is switched off.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderKey1, gstrOrderKey1)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderKey2, gstrOrderKey2)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOrderDetails, gblnShowOrderDetails.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FocusOnOrderControl, gstrSetFocusOnControl)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AlwaysUseDefaultExchange, OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString())
            ' The font is stored as whatever its ToString returns, and the code that loads it has
            ' to understand that same text form.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString())

            ' The confirmation and trade message colors are stored from their ToString text, so
            ' their format depends on the type each global holds.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString())

            ' The four market-by-price colors are stored as their ToString text as well. Changing
            ' the type of these globals would change what is saved under these keys.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellFOREColor, gobjMBPSellForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString())

            ' The AccountCode key takes BuySellControl's BACKOFFICE_ID_OF_PREVIOUS_ORDER rather
            ' than a global of this module, so the back-office id of the previous order is what is
            ' saved here.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountCode, OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusBarDefault, gblnTimeInStatusBarDefault.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusBarForeGroundColor, gstrTimeInStatusBarForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusBarBackGroundColor, gstrTimeInStatusBarBackColor.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrade, gblnBeepOnTrade.ToString())
            ' The header, title-bar, concise and grid-line flags are read from members of other
            ' forms and classes. They are saved as those members stand when this function runs.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, CStr(frmMultiLegMW.SHOW_HEADER))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTitleBar, CStr(frmMultiLegMW.SHOW_TITLE_BAR))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
            ' TradeTickerSettings.NoOfPanels and the two ticker colors are passed without any
            ' explicit conversion. Under Option Strict Off any conversion to the parameter type
            ' happens implicitly at the call.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerSellColor, TradeTickerSettings.SellColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSymbolColor, CStr(MultiLegMW.MultiLegMW.ShowSymbolColor))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseColoredReports, CStr(gblnUSEColorReports))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeKeyBooks, CStr(gblnFeezeKeyBooks))
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPosition))
            ' The default indices come from the MDI main form's GetIndicesByTag, which is called
            ' last. If that call fails, the Catch makes the function return False even though
            ' every earlier SetValueForKey call has already been made.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultIndices, gfrmMDIMain.GetIndicesByTag())

            ' The function value is set to True and then Exit Function runs, so the False
            ' assignment after the Try is skipped on success.
            SaveUserSettingsSQL = True
            Exit Function

        Catch ex As Exception
            ' Exceptions are only written to debug output, and callers see nothing but the False
            ' result.
            Debug.WriteLine("Error in SaveUserSettingsSQL : " & ex.Message)

        Finally
            ''****MWSetting.Close sets the variable datamodified=false.
            ''****So make sure if this Finilly block is called after setmwsetting.open
        End Try
        ' This line is reached only after an exception, because both the success path and the
        ' no-login path leave the function earlier.
        SaveUserSettingsSQL = False

    End Function


    ''' <summary>
    ''' Saves window geometry only when a local-database flag (gblnLDBSelf or gblnLDBAll) is set, a
    ''' user with a nonzero id is logged in, and gblnSaveWindowLocationAndState is True. Otherwise
    ''' it does nothing.
    ''' </summary>
    Public Sub saveWindowLocations()
        ' The empty Catch swallows any failure, so a failed save leaves no trace and gives the
        ' caller no signal.
        Try
            If gblnLDBSelf OrElse gblnLDBAll Then
                '''****Dont comment these statements
                If (gobjUtilityLoginDetails Is Nothing) OrElse (gobjUtilityLoginDetails.UserId = 0) Then

                    Exit Sub

                End If

                If gblnSaveWindowLocationAndState Then
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        ' Makes sure the shared connection is open, using the same rule as
                        ' SaveUserSettingsSQL, before the window-settings table is opened on it.
                        UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If

                    ' The window-settings table is opened on every call, even when the connection
                    ' was already open, and this has to happen before the save on the next line.
                    UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)

                    ' The locations and sizes collected in GUI.FormDetails.WindowsLocationAndSize
                    ' are written through the shared connection in a single call.
                    UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, GUI.FormDetails.WindowsLocationAndSize, True)

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    'Make sure this function is not called by any Sub which uses UserwindowsSetting
    'To run successfully Make sure you declare the following declaration as Global var in the
    'Calling Sub
    Function SaveOnGlobalLevel() As Boolean

        'Open the global Key for Buttons
        UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
        ' Writes the three back-color flags as "True" or "False" with user id 0 on the global
        ' connection. There is no Try here, so an exception from opening the table or writing a
        ' key propagates to the caller.
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowButtonBackColor, CType(gblnShowButtonBackColor, String))
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowTabBackColor, CType(gblnShowTabBackColor, String))
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowFormBackColor, CType(gblnShowFormBackColor, String))

    End Function

    'Make sure this function is not called by any Sub which uses UserwindowsSetting
    'To run successfully Make sure you declare the following declaration as Global var in the
    'Calling Sub
    Function SaveOnGlobalLevelSQL() As Boolean

        'Open the global Key for Buttons
        UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
        ' Writes the same three flags to the SQL global connection. The key constants come from
        ' UserSettings, so both stores use the same key names that the local pair uses.
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowButtonBackColor, CType(gblnShowButtonBackColor, String))
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowTabBackColor, CType(gblnShowTabBackColor, String))
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowFormBackColor, CType(gblnShowFormBackColor, String))

    End Function

    ''' <summary>
    ''' Loads the sub-users owned by the logged-in user, copies them into gobjUtilityLoginDetails as
    ''' typed arrays, and then gives that object to LoginBackOfficeIdControl.User and LDB.User.
    ''' </summary>
    Public Sub InitializeAdminJunior()
        Dim lobjUserForLogin As New LDB.User
        Dim lblnHasSubUsers As Boolean = False
        Dim lstrSubUsersBackOfficeIds As ArrayList
        Dim lstrSubUsersLoginIds As ArrayList
        Dim larrSubUserDetailsForSmartSearch As ArrayList
        Dim lstrSubUsersIds As ArrayList
        Dim larrInstitutionalClients As ArrayList
        Try

            ' Opens the user table on gobjUserTransConn for the current user id and the
            ' application start-up path. CheckForUsersWithOwnerId on the next line relies on this.
            LDB.User.OpenTable(gobjUserTransConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, True)

            ' The sub-user lists read below are taken from lobjUserForLogin after this call, so
            ' this call is what fills them.
            lblnHasSubUsers = lobjUserForLogin.CheckForUsersWithOwnerId(gobjUserTransConn)

            lstrSubUsersBackOfficeIds = lobjUserForLogin.SubUsersBackOfficeIds
            lstrSubUsersLoginIds = lobjUserForLogin.SubUsersLoginIds
            larrSubUserDetailsForSmartSearch = lobjUserForLogin.SubUserDetailsForSmartSearch
            lstrSubUsersIds = lobjUserForLogin.SubUsersIds
            larrInstitutionalClients = lobjUserForLogin.InstitutionalClients

            ' HasSubUsers and NumberOfSubUsers come only from the count of sub-user ids. Three ids
            ' give True and 3, and a Nothing or empty list gives False and 0.
            If Not lstrSubUsersIds Is Nothing AndAlso lstrSubUsersIds.Count > 0 Then
                gobjUtilityLoginDetails.HasSubUsers = True
                gobjUtilityLoginDetails.NumberOfSubUsers = lstrSubUsersIds.Count
            Else
                gobjUtilityLoginDetails.HasSubUsers = False
                gobjUtilityLoginDetails.NumberOfSubUsers = 0
            End If
            ' ArrayList.ToArray with GetType(String) builds a String array. If any list is
            ' Nothing, the exception goes to the Catch and every later assignment, including both
            ' LoginDetails assignments, is skipped.
            gobjUtilityLoginDetails.SubUserBackOfficeIds = CType(lstrSubUsersBackOfficeIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserLoginIds = CType(lstrSubUsersLoginIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserIds = CType(lstrSubUsersIds.ToArray(GetType(String)), String())
            ' The smart-search and institutional-client lists are converted to
            ' Utilities.UserDetails arrays. An element that cannot be cast to that type makes
            ' ToArray throw, and the rest of this block is skipped.
            gobjUtilityLoginDetails.SubUserDetailsForSmartSearch = CType(larrSubUserDetailsForSmartSearch.ToArray(GetType(Utilities.UserDetails)), Utilities.UserDetails())
            gobjUtilityLoginDetails.InstitutionalClients = CType(larrInstitutionalClients.ToArray(GetType(Utilities.UserDetails)), Utilities.UserDetails())
            ' These assignments come last, after every sub-user field has been filled, so both
            ' components receive the completed login details.
            LoginBackOfficeIdControl.User.LoginDetails = gobjUtilityLoginDetails
            LDB.User.LoginDetails = gobjUtilityLoginDetails

        Catch ex As Exception
            ' Errors are only written to debug output. Fields that were already assigned keep
            ' their new values, and the others keep their old ones.
            Debug.WriteLine("Error in InitializeAdminJunior : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the three back-color flags written by SaveOnGlobalLevel and converts the stored text
    ''' back to Boolean with CType. The text "True" is passed as the third argument of each read.
    ''' </summary>
    Public Sub GetGlobalSettings()
        Try

            'Open the global Key for Buttons
            UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
            ' CType accepts "True" and "False" as SaveOnGlobalLevel writes them. Text that is not
            ' Boolean throws, and the Catch then leaves this flag and the ones after it unchanged.
            gblnShowButtonBackColor = CType(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowButtonBackColor, CStr(True)), Boolean)
            gblnShowTabBackColor = CType(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowTabBackColor, CStr(True)), Boolean)
            gblnShowFormBackColor = CType(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowFormBackColor, CStr(True)), Boolean)
        Catch ex As Exception
            ' A read failure is logged to debug output only, and each flag keeps the value it had
            ' before the failure.
            Debug.WriteLine("Error in GetGlobalSettings." & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' The SQL counterpart of GetGlobalSettings. It reads the same three keys, named by the
    ''' UserSettings constants, from gobjSQLGlobalUserScreensConn, where SaveOnGlobalLevelSQL writes
    ''' them.
    ''' </summary>
    Public Sub GetGlobalSettingsSQL()
        Try

            'Open the global Key for Buttons
            UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
            gblnShowButtonBackColor = CType(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowButtonBackColor, CStr(True)), Boolean)
            gblnShowTabBackColor = CType(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowTabBackColor, CStr(True)), Boolean)
            gblnShowFormBackColor = CType(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowFormBackColor, CStr(True)), Boolean)
        Catch ex As Exception
            Debug.WriteLine("Error in GetGlobalSettingsSQL." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the user table on the SQLite connection, then copies the user screen fields database
    ''' only when a local-database flag is set. With no Try here, any exception reaches the caller.
    ''' </summary>
    Public Sub CopyUserScreenFieldsToExpress()
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        If gblnLDBAll OrElse gblnLDBSelf Then
            ' The user id is narrowed with CInt, so an id of 12 is passed as 12, but an id beyond
            ' the Integer range makes CInt throw.
            gfrmMDIMain.CopyDataBases("UserScreenFields_Express", Constants.General.DATABASE_USER_SCREEN_FIELDS, gobjUserScreenFieldsConn, False, CInt(gobjUtilityLoginDetails.UserId), False)
        End If
    End Sub

    '------------------------------------------------------------------------
    'File name 	: getCurrSettingsFile
    'Arguments  : None
    'Return 	: void
    'Description 	: This File name to be opened. This File name to be opened.
    '			  This File name to be opened. 
    '			  This File will always have a single line and it contains the current exe name
    '-------------------------------------------------------------------------
    Public Sub getCurrSettingsFile()
        ' Reads only the first line of CURRENT_SETTINGS_FILE. A missing file, an empty file or a
        ' blank line gives "LAN". Any other line is trimmed, so "  WAN  " becomes "WAN".
        Try
            If File.Exists(CURRENT_SETTINGS_FILE) Then
                Dim inSettingsFile As StreamReader = New StreamReader(CURRENT_SETTINGS_FILE)
                ' ReadLine returns Nothing for an empty file, which is why the Nothing test below
                ' comes before any use of strLine.
                Dim strLine As String = inSettingsFile.ReadLine()
                If strLine Is Nothing OrElse strLine.Trim.Length = 0 Then
                    gstrCurrSettingsFile = "LAN" 'setting this to LAN because earliear the default setings file used to be lan.ini
                Else
                    gstrCurrSettingsFile = strLine.Trim() 'will contain the name of the Settings File to Open
                End If
                If (Not inSettingsFile Is Nothing) Then
                    inSettingsFile.Close()
                End If
            Else
                ' With no settings file present, "LAN" is used, the same value as for a blank
                ' first line.
                gstrCurrSettingsFile = "LAN"
            End If

        Catch excp As Exception
            'Nothing
        End Try
    End Sub

    '------------------------------------------------------------------------
    'File name 	: setCurrSettingsFile
    'Arguments  : None
    'Return 	: void
    'Description 	: This File name to be opened. This File name to be opened.
    '			  This File name to be opened.
    '			  This File will always have a single line and it contains the current exe name
    '-------------------------------------------------------------------------
    Public Sub setCurrSettingsFile()
        ' Writes gstrCurrSettingsFile as the only line of CURRENT_SETTINGS_FILE, replacing earlier
        ' contents. getCurrSettingsFile trims what it reads back, so surrounding spaces are not
        ' kept on reload.
        Try
            Dim outSettingsFile As StreamWriter
            outSettingsFile = New StreamWriter(CURRENT_SETTINGS_FILE) 'creates a new one if the file does not exists, else overwrites
            outSettingsFile.WriteLine(gstrCurrSettingsFile)
            outSettingsFile.Flush()
            ' Flush and Close run before the Try ends. Any failure, such as a locked or read-only
            ' file, is ignored, and the global keeps its value.
            outSettingsFile.Close()
        Catch excp As Exception
        End Try
    End Sub

    '------------------------------------------------------------------------
    'File name 	: getLastLoggedUser
    'Arguments  : None
    'Return 	: void
    'Description 	: This File name to be opened. This File name to be opened.
    '			  This File_Name to be opened. This File name to be opened.
    ' 			  This File name to be opened.
    '			  This File will always have a single line and it contains the last logged in user
    '-------------------------------------------------------------------------
    Public Function getLastLoggedUser() As String
        ' The result starts as an empty string, so a missing LAST_LOGGED_USER_FILE returns ""
        ' without any file access.
        Dim strLastUser As String = ""
        Try
            If File.Exists(LAST_LOGGED_USER_FILE) Then
                Dim inLastLoggedUserFile As StreamReader = New StreamReader(LAST_LOGGED_USER_FILE)
                ' The first line is trimmed, so "  trader1  " becomes "trader1". For an empty file
                ' ReadLine returns Nothing, Trim then throws, and the Catch returns "".
                strLastUser = inLastLoggedUserFile.ReadLine().Trim 'will contain the Last Logged in User
                If Not inLastLoggedUserFile Is Nothing Then
                    inLastLoggedUserFile.Close()
                End If
            End If
        Catch excp As Exception
            ' Any read error resets the result to "", so callers never get a partly read value.
            strLastUser = ""
        End Try
        Return strLastUser
    End Function

    '------------------------------------------------------------------------
    'File name 	: saveLastLoggedUser
    'Arguments  : None
    'Return 	: None
    'Description 	: This File name to be opened. This File name to be opened.
    '			  This File name to be opened. This File name to be opened.
    '			  This File name to be opened.
    '			  This File will always have a single line and it contains the user name
    '-------------------------------------------------------------------------
    Public Sub saveLastLoggedUser()
        ' Writes the user's login id as the only line of LAST_LOGGED_USER_FILE, which
        ' getLastLoggedUser reads back. With no login the existing file is left untouched.
        Try

            If gobjUtilityLoginDetails Is Nothing Then
                Exit Sub
            End If

            Dim outLastLoggedUserFile As StreamWriter = New StreamWriter(LAST_LOGGED_USER_FILE)
            ' UserLoginId is written as it stands. getLastLoggedUser trims it on the way back, so
            ' leading or trailing spaces do not survive a round trip.
            outLastLoggedUserFile.WriteLine(gobjUtilityLoginDetails.UserLoginId)
            outLastLoggedUserFile.Flush()
            outLastLoggedUserFile.Close()
        Catch excp As Exception
            'continue
        End Try
    End Sub

End Module
