' Reads and writes per-user settings as key/value text rows in a table named UserSettings. Two
' classes share the same logic: UserSettingsSQL works over a SqlConnection with the
' LocalDbUtilitySQL helpers, and UserSettings works over a Finisar SQLite connection with the
' LocalDbUtility helpers. OpenTable and OpenGlobalTable pass the ByRef connection to a helper that
' opens the user-screen-fields database, and GetValueFromKey and SetValueForKey then run their
' queries on whatever connection they are given. SetValueForKey puts the pair in the shared
' CurrentUserSetting array and asks IsKeyPresent whether a row exists. It then builds either an
' UPDATE or an INSERT from that array.
Imports System.Data.SqlClient
Imports Utilities
Imports Finisar.SQLite
Imports Constants

''' <summary>
''' Every member is Shared, so the class has no per-instance state, and the last key/value pair
''' being written stays in CurrentUserSetting across calls.
''' </summary>
Public Class UserSettingsSQL

    ''' <summary>
    ''' Gives the positions in the name and value arrays: BlankValue takes index 0, so Key is 1 and
    ''' Value is 2, and slot 0 of every array built here stays unused.
    ''' </summary>
    Private Enum UserSetting
        BlankValue
        [Key]
        [Value]
    End Enum

    ''' <summary>
    ''' Holds the pair being written. SetValueForKey fills it before GetUpdateQuery or
    ''' GetInsertQuery read it, so those two builders only produce a meaningful query when called
    ''' after that assignment; being Shared, one array serves all callers.
    ''' </summary>
    Private Shared CurrentUserSetting As String()

    '19May08
    Private Shared NUMBER_OF_COLUMNS As Int32 = 2
    ''' <summary>
    ''' NUMBER_OF_COLUMNS of 2 is used as an upper bound, so an array declared with it has indices 0
    ''' to 2, three slots, matching the enum's last value. TABLE_NAME is the table every query here
    ''' targets.
    ''' </summary>
    Private Shared TABLE_NAME As String = "UserSettings"

    ''' <summary>
    ''' Each public key name is the string stored in UStKey, and that stored text, not the field
    ''' name, ties a row to a setting. Several fields differ from their values (UseDefaultOrderPice
    ''' stores "UseDefaultOrderPrice", UseColoredReports stores "ShowColoredReports"), and changing
    ''' a string means rows saved under the old text are no longer found. The fields are Shared but
    ''' not ReadOnly, so assigning one changes the key used by every later call.
    ''' </summary>
    Public Shared DefaultMarket As String = "DefaultMarket"    '21Jan08
    Public Shared DefaultMarketWatch As String = "DefaultMarketWatch"  '19Feb08

    Public Shared UseDefaultOrderDQ As String = "UseDefaultOrderDQ"
    Public Shared UseDefaultOrderDQPercentage As String = "UseDefaultOrderDQPercentage"
    Public Shared UseDefaultOrderQuantity As String = "UseDefaultOrderQuantity"
    Public Shared UseDefaultOrderPice As String = "UseDefaultOrderPrice"
    Public Shared UseDefaultOrderProtectionPercentage As String = "UseDefaultOrderProtectionPercentage"
    Public Shared DefaultOrderEntryPrice As String = "DefaultOrderEntryPrice"
    Public Shared DefaultOrderEntryQuantity As String = "DefaultOrderEntryQuantity"
    Public Shared DefaultOrderEntryDQ As String = "DefaultOrderEntryDQ"
    Public Shared DefaultDQPercentage As String = "DefaultDQPercentage"
    Public Shared DefaultOrderEntryProtectionPercentage As String = "DefaultOrderEntryProtectionPercentage"
    Public Shared DefaultProClientSelection As String = "DefaultProClientSelection"
    Public Shared DelayInScripSearchInMW As String = "DelayInScripSearchInMW"
    Public Shared MaxOrderQuantity As String = "MaxOrderQuantity"
    Public Shared MinOrderQuantity As String = "MinOrderQuantity"
    Public Shared MaxOrderValue As String = "MaxOrderValue"
    Public Shared ShowAdminPopUp As String = "ShowAdminPopUp"
    Public Shared DisableConfirmationPopUp As String = "DisableConfirmationPopUp"
    Public Shared RetainClient As String = "RetainClient"
    Public Shared ReportAccountPrefix As String = "ReportAccountPrefix"
    Public Shared AccountPrefix As String = "AccountPrefix"
    Public Shared BeepOnTrade As String = "BeepOnTrade"
    Public Shared FloatingIndices As String = "FloatingIndices"
    Public Shared HighlightedDecimal As String = "HighlightedDecimal"
    Public Shared RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"
    Public Shared RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Shared ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Shared DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"
    Public Shared OrdRetentionStatus As String = "OrdRetentionStatus"  '02Apr09
    Public Shared DoNotCloseMWonLock As String = "DoNotCloseMWonLock"  '06Apr09
    Public Shared SaveWindowLocationAndState As String = "SaveWindowLocationAndState" '16Apr09
    Public Shared ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin" '25Jun09
    Public Shared ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"   '23Jun09
    Public Shared ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"  '23Jun09
    Public Shared ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"     '23Jun09
    Public Shared ControlOnOrderEntry As String = "ControlOnOrderEntry"  '17Jun09
    Public Shared CustomOrderEntryKeys As String = "CustomOrderEntryKeys"  '24Jun09
    Public Shared CustomOrderKey1 As String = "CustomOrderKey1"     '22Jun09
    Public Shared CustomOrderKey2 As String = "CustomOrderKey2"    '22Jun09
    Public Shared ShowOrderDetails As String = "ShowOrderDetails" '22Jun09
    Public Shared FocusOnOrderControl As String = "FocusOnOrderControl"  '26Apr10
    Public Shared AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"  '27May10 
    Public Shared SelectedInteractiveMessageFont As String = "InteractiveMessageFont" '10Jun10
    Public Shared ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast" '11Jun10
    Public Shared BUYConfirmMsgColor As String = "BUYMessageColor" '10Jun10
    Public Shared SELLConfirmMsgColor As String = "SELLMessageColor" '10Jun10
    Public Shared BUYTradeMsgColor As String = "BUYTradeMsgColor" ''11Jun10
    Public Shared SELLTradeMsgColor As String = "SELLTradeMsgColor" '11Jun10
    Public Shared ShowHeader As String = "ShowHeader" ' 23Jul10
    Public Shared ShowTitleBar As String = "ShowTitleBar" '23Jul10
    Public Shared MBPBuyFOREColor As String = "MBPBuyColor" ' 28jul10
    Public Shared MBPSellFOREColor As String = "MBPSellColor"
    Public Shared MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Shared MBPSellBackGroundColor As String = "MBPSellBackGroundColor"
    Public Shared TimeInStatusBarDefault As String = "TimeInStatusBarDefault" ' 20Aug10
    Public Shared TimeInStatusBarForeGroundColor As String = "TimeInStatusBarForeColor" '25aug10
    Public Shared TimeInStatusBarBackGroundColor As String = "TimeInStatusBarBackColor"
    Public Shared SetBlankBackOfficeId As String = "SetBlankBackOfficeId" '31aug10
    Public Shared DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin" '27Aug10
    Public Shared AccountCode As String = "AccountCode" ' 08Sep10
    Public Shared MBPConcise As String = "MBPConcise" ' 08Sep10
    Public Shared MBPHideGridLines As String = "MBPHideGridLines" ' 08Sep10
    Public Shared ShowTradeTicker As String = "ShowTradeTicker"
    Public Shared TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Shared TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Shared TradeTickerSellColor As String = "TradeTickerSellColor"
    Public Shared ShowSymbolColor As String = "ShowSymbolColor"
    Public Shared ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Shared ShowFormBackColor As String = "ShowFormBackColor"
    Public Shared ShowTabBackColor As String = "ShowTabBackColor"
    Public Shared UseColoredReports As String = "ShowColoredReports" ' 24Dec10
    Public Shared FreezeKeyBooks As String = "FreezeKeyBooks"
    Public Shared ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"
    Public Shared DefaultIndices As String = "DefaultIndices"

    ''' <summary>
    ''' Builds the column-name array with the key column UStKey at index 1, the value column
    ''' UStValue at index 2 and index 0 left Nothing. A new array is returned on each call, so
    ''' callers may keep or overwrite it.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strTempArray(NUMBER_OF_COLUMNS) As String


        strTempArray(UserSetting.Key) = "UStKey"

        strTempArray(UserSetting.Value) = "UStValue"

        Return strTempArray

    End Function

    ''' <summary>
    ''' Delegates to LocalDbUtilitySQL.OpenUserSpecificDatabase with the user id and the database
    ''' name "UserScreenFields_Express", and passes back its Boolean. Any exception is written to
    ''' debug output with message and stack trace and turned into False, so callers see failure only
    ''' through the return value.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Try
            OpenTable = LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", False, "")
        Catch ex As Exception
            Debug.WriteLine("Error in UserSettingSQL.OpenTable : " & ex.Message)
            Debug.WriteLine("Error in UserSettingSQL.OpenTable : " & ex.StackTrace)
            OpenTable = False
        End Try
    End Function

    '05June08
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As System.Data.SqlClient.SqlConnection) As Object

        ' Opens the shared database of the same name without a user id. If the helper throws, the
        ' message goes to debug output and the function falls through with its implicit Object
        ' result of Nothing.
        Try

            OpenGlobalTable = LocalDbUtilitySQL.OpenDatabase(pobjConnection, "UserScreenFields_Express", False)

        Catch ex As Exception
            Debug.WriteLine("Error in OpenGlobalTable . " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Builds the INSERT for the pair in CurrentUserSetting by pairing GetNames with a value array
    ''' in the same enum order. Index 1 lines up UStKey with the key, index 2 lines up UStValue with
    ''' the value, and slot 0 of both arrays stays empty.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        '19May08
        'assumption that names are always in the same order (same as defined in the enum UserSetting)

        Dim strLocalNames(NUMBER_OF_COLUMNS) As String
        Dim strLocalValues(NUMBER_OF_COLUMNS) As String

        ' The array allocated above is replaced by the one GetNames returns.
        strLocalNames = GetNames()
        Try
            ' Each stored string goes through GetSQLStringValue before entering the value array.
            ' If CurrentUserSetting has never been set, indexing it throws and the Catch returns
            ' an empty string.
            strLocalValues(UserSetting.Key) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserSetting.Key))
            strLocalValues(UserSetting.Value) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserSetting.Value))

            ' The helper receives the table, both arrays, the upper bound 2 and True, and its
            ' query text is returned unchanged.
            Return LocalDbUtilitySQL.GetInsertQuery(TABLE_NAME, strLocalNames, strLocalValues, NUMBER_OF_COLUMNS, True)

        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds an UPDATE that sets UStValue on the row whose UStKey equals the current key. Single
    ''' quotes in both strings are doubled so they stay inside the quoted literals, e.g. a value
    ''' it's becomes 'it''s'. On any exception it logs and returns an empty string.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        '19May08
        Try
            Dim strArrNames As String() = GetNames()

            Dim strUpdateQuery As String = "UPDATE " & TABLE_NAME & " SET " & strArrNames(UserSetting.Value) & " = '" & Replace(CurrentUserSetting(UserSetting.Value), "'", "''") & "' WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(CurrentUserSetting(UserSetting.Key), "'", "''") & "'"


            Return strUpdateQuery
        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reports whether a row with this key exists. Only a scalar that is not Nothing, not DBNull
    ''' and not empty text yields True; no row, DBNull, an empty key or any exception all yield
    ''' False, so a failing lookup sends SetValueForKey down the insert path.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrKey As String) As Boolean
        '20May08

        Dim lobjSQLCommand As System.Data.SqlClient.SqlCommand = Nothing

        Dim lobjCheckValue As Object

        Try

            Dim strArrNames As String() = GetNames()

            lobjSQLCommand = pobjConnection.CreateCommand()
            lobjSQLCommand.CommandText = "SELECT " & strArrNames(UserSetting.Key) & " FROM " & TABLE_NAME & " WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(pstrKey, "'", "''") & "'"

            ' ExecuteScalar returns the first column of the first row, or Nothing when no row
            ' matches; several matching rows still give a single value.
            lobjCheckValue = lobjSQLCommand.ExecuteScalar()

            If lobjCheckValue Is Nothing Then Return False
            If IsDBNull(lobjCheckValue) Then Return False
            If lobjCheckValue.ToString() <> "" Then Return True ' and not DBNull.Value

            Return False

        Catch ex As Exception
            Return False
        Finally
            ' The command is disposed in Finally, so it is released whether the lookup returned
            ' early or threw.
            If Not lobjSQLCommand Is Nothing Then lobjSQLCommand.Dispose()
            lobjSQLCommand = Nothing
            lobjCheckValue = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Upserts one setting: the pair is put in CurrentUserSetting, then an existing key is updated
    ''' and a missing key is inserted. It returns True after an update without checking rows
    ''' affected, the helper's result after an insert, and False on any exception.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Int64, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim lobjCommand As System.Data.SqlClient.SqlCommand = Nothing

        Dim strQuery As String '20May08

        Try
            '19May08

            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)

            ' The ReDim just above gives a fresh three-slot array, dropping the previous pair
            ' before the key and value go into indices 1 and 2. This must happen before
            ' IsKeyPresent and the query builders run, because GetUpdateQuery and GetInsertQuery
            ' read only this shared array.
            CurrentUserSetting(UserSetting.Key) = pstrKey
            CurrentUserSetting(UserSetting.Value) = pstrValue
            ' Example: setting BeepOnTrade to "1" when a BeepOnTrade row exists runs UPDATE
            ' UserSettings SET UStValue = '1' WHERE UStKey = 'BeepOnTrade'. With no such row, the
            ' INSERT built by GetInsertQuery runs instead.
            If IsKeyPresent(pobjConnection, pstrKey) Then
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = GetUpdateQuery()
                lobjCommand.ExecuteNonQuery()
                Return True
            End If

            strQuery = GetInsertQuery()

            Return LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery)

        Catch ex As Exception
            ' The log line holds the key and the value, followed directly by the exception
            ' message.
            Debug.WriteLine("Error in UserSetting.SetValueForKey : For Key = " & pstrKey & " For  Value = " & pstrValue & ex.Message)
            Return False
        Finally
            ' Only the update path creates this command; after an insert it is still Nothing and
            ' the check skips disposal.
            If Not lobjCommand Is Nothing Then lobjCommand.Dispose()
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads one setting's value, falling back to pstrDefaultValue when the key has no row, the
    ''' value is DBNull or empty, or the query throws, so callers get the stored text or the default
    ''' and never an exception. Example: reading MaxOrderQuantity with default "0" returns "0" until
    ''' a non-empty value has been saved.
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String


        Dim lobjSQLCommand As System.Data.SqlClient.SqlCommand = Nothing

        '02May08
        'does not depend on the tally of columns

        Try
            Dim lobjValue As Object

            '20May08
            Dim strArrNames As String() = GetNames()

            lobjSQLCommand = pobjConnection.CreateCommand()
            ' Selects only UStValue for the matching key, quoting the key the same way as the
            ' writers so a key with an apostrophe finds the same row.
            lobjSQLCommand.CommandText = "SELECT " & strArrNames(UserSetting.Value) & " FROM " & TABLE_NAME & " WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(pstrKey, "'", "''") & "'"


            '20May08

            lobjValue = lobjSQLCommand.ExecuteScalar()

            ' The three checks run in order, each replacing the result with the default: Nothing
            ' covers no matching row, DBNull covers a stored NULL, and the empty-string comparison
            ' covers a blank stored value.
            If lobjValue Is Nothing Then lobjValue = pstrDefaultValue ' and not DBNull.Value
            If IsDBNull(lobjValue) Then lobjValue = pstrDefaultValue ' and not DBNull.Value

            If lobjValue = "" Then lobjValue = pstrDefaultValue ' and not DBNull.Value

            ' Converts the object to text, so a non-string column value comes back in its string
            ' form.
            Return CType(lobjValue, String)
            '20May08

        Catch ex As Exception
            ' Any exception while building or running the query returns the default.
            Return pstrDefaultValue
        Finally
            If Not lobjSQLCommand Is Nothing Then lobjSQLCommand.Dispose()
            lobjSQLCommand = Nothing
        End Try

    End Function

End Class

''' <summary>
''' Provides the same key/value store as UserSettingsSQL over a Finisar SQLite connection with the
''' LocalDbUtility helpers. It keeps its own CurrentUserSetting array and key fields, separate from
''' those in UserSettingsSQL.
''' </summary>
Public Class UserSettings

    ''' <summary>
    ''' Same index layout: BlankValue takes 0, leaving Key at 1 and Value at 2 in every name and
    ''' value array.
    ''' </summary>
    Private Enum UserSetting
        BlankValue
        [Key]
        [Value]
    End Enum

    ''' <summary>
    ''' Holds the pair that SetValueForKey stages for GetUpdateQuery and GetInsertQuery to read; it
    ''' is a different array from the one in UserSettingsSQL.
    ''' </summary>
    Private Shared CurrentUserSetting As String()

    '19May08
    Private Shared NUMBER_OF_COLUMNS As Int32 = 2
    ''' <summary>
    ''' The upper bound of 2 gives three slots, 0 to 2, and every query targets the UserSettings
    ''' table in the SQLite database.
    ''' </summary>
    Private Shared TABLE_NAME As String = "UserSettings"

    ''' <summary>
    ''' These key strings match those in UserSettingsSQL, so a setting has the same stored text in
    ''' either store. As there, the string value, not the field name, is what is written to UStKey.
    ''' </summary>
    Public Shared DefaultMarket As String = "DefaultMarket"    '21Jan08
    Public Shared DefaultMarketWatch As String = "DefaultMarketWatch"  '19Feb08

    Public Shared UseDefaultOrderDQ As String = "UseDefaultOrderDQ"
    Public Shared UseDefaultOrderDQPercentage As String = "UseDefaultOrderDQPercentage"
    Public Shared UseDefaultOrderQuantity As String = "UseDefaultOrderQuantity"
    Public Shared UseDefaultOrderPice As String = "UseDefaultOrderPrice"
    Public Shared UseDefaultOrderProtectionPercentage As String = "UseDefaultOrderProtectionPercentage"
    Public Shared DefaultOrderEntryPrice As String = "DefaultOrderEntryPrice"
    Public Shared DefaultOrderEntryQuantity As String = "DefaultOrderEntryQuantity"
    Public Shared DefaultOrderEntryDQ As String = "DefaultOrderEntryDQ"
    Public Shared DefaultDQPercentage As String = "DefaultDQPercentage"
    Public Shared DefaultOrderEntryProtectionPercentage As String = "DefaultOrderEntryProtectionPercentage"
    Public Shared DefaultProClientSelection As String = "DefaultProClientSelection"
    Public Shared DelayInScripSearchInMW As String = "DelayInScripSearchInMW"
    Public Shared MaxOrderQuantity As String = "MaxOrderQuantity"
    Public Shared MinOrderQuantity As String = "MinOrderQuantity"
    Public Shared MaxOrderValue As String = "MaxOrderValue"
    Public Shared ShowAdminPopUp As String = "ShowAdminPopUp"
    Public Shared DisableConfirmationPopUp As String = "DisableConfirmationPopUp"
    Public Shared RetainClient As String = "RetainClient"
    Public Shared ReportAccountPrefix As String = "ReportAccountPrefix"
    Public Shared AccountPrefix As String = "AccountPrefix"
    Public Shared BeepOnTrade As String = "BeepOnTrade"
    Public Shared FloatingIndices As String = "FloatingIndices"
    Public Shared HighlightedDecimal As String = "HighlightedDecimal"
    Public Shared RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"
    Public Shared RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Shared ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Shared DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"
    Public Shared OrdRetentionStatus As String = "OrdRetentionStatus"  '02Apr09
    Public Shared DoNotCloseMWonLock As String = "DoNotCloseMWonLock"  '06Apr09
    Public Shared SaveWindowLocationAndState As String = "SaveWindowLocationAndState" '16Apr09
    Public Shared ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin" '25Jun09
    Public Shared ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"   '23Jun09
    Public Shared ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"  '23Jun09
    Public Shared ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"     '23Jun09
    Public Shared ControlOnOrderEntry As String = "ControlOnOrderEntry"  '17Jun09
    Public Shared CustomOrderEntryKeys As String = "CustomOrderEntryKeys"  '24Jun09
    Public Shared CustomOrderKey1 As String = "CustomOrderKey1"     '22Jun09
    Public Shared CustomOrderKey2 As String = "CustomOrderKey2"    '22Jun09
    Public Shared ShowOrderDetails As String = "ShowOrderDetails" '22Jun09
    Public Shared FocusOnOrderControl As String = "FocusOnOrderControl"  '26Apr10
    Public Shared AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"  '27May10 
    Public Shared SelectedInteractiveMessageFont As String = "InteractiveMessageFont" '10Jun10
    Public Shared ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast" '11Jun10
    Public Shared BUYConfirmMsgColor As String = "BUYMessageColor" '10Jun10
    Public Shared SELLConfirmMsgColor As String = "SELLMessageColor" '10Jun10
    Public Shared BUYTradeMsgColor As String = "BUYTradeMsgColor" ''11Jun10
    Public Shared SELLTradeMsgColor As String = "SELLTradeMsgColor" '11Jun10
    Public Shared ShowHeader As String = "ShowHeader" ' 23Jul10
    Public Shared ShowTitleBar As String = "ShowTitleBar" '23Jul10
    Public Shared MBPBuyFOREColor As String = "MBPBuyColor" ' 28jul10
    Public Shared MBPSellFOREColor As String = "MBPSellColor"
    Public Shared MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Shared MBPSellBackGroundColor As String = "MBPSellBackGroundColor"
    Public Shared TimeInStatusBarDefault As String = "TimeInStatusBarDefault" ' 20Aug10
    Public Shared TimeInStatusBarForeGroundColor As String = "TimeInStatusBarForeColor" '25aug10
    Public Shared TimeInStatusBarBackGroundColor As String = "TimeInStatusBarBackColor"
    Public Shared SetBlankBackOfficeId As String = "SetBlankBackOfficeId" '31aug10
    Public Shared DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin" '27Aug10
    Public Shared AccountCode As String = "AccountCode" ' 08Sep10
    Public Shared MBPConcise As String = "MBPConcise" ' 08Sep10
    Public Shared MBPHideGridLines As String = "MBPHideGridLines" ' 08Sep10
    Public Shared ShowTradeTicker As String = "ShowTradeTicker"
    Public Shared TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Shared TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Shared TradeTickerSellColor As String = "TradeTickerSellColor"
    Public Shared ShowSymbolColor As String = "ShowSymbolColor"
    Public Shared ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Shared ShowFormBackColor As String = "ShowFormBackColor"
    Public Shared ShowTabBackColor As String = "ShowTabBackColor"
    Public Shared UseColoredReports As String = "ShowColoredReports" ' 24Dec10
    Public Shared FreezeKeyBooks As String = "FreezeKeyBooks"
    Public Shared ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"
    Public Shared DefaultIndices As String = "DefaultIndices"

    ''' <summary>
    ''' Returns a new array with UStKey at index 1 and UStValue at index 2 on each call.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strTempArray(NUMBER_OF_COLUMNS) As String


        strTempArray(UserSetting.Key) = "UStKey"

        strTempArray(UserSetting.Value) = "UStValue"

        Return strTempArray

    End Function

    ''' <summary>
    ''' Opens the per-user database named by Constants.General.DATABASE_USER_SCREEN_FIELDS through
    ''' LocalDbUtility.OpenUserSpecificDatabase, passing no trailing string argument. Exceptions are
    ''' logged with message and stack trace and reported as False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Try

            OpenTable = LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.OpenTable : " & ex.Message)
            Debug.WriteLine("Error in UserSetting.OpenTable : " & ex.StackTrace)
            OpenTable = False
        End Try
    End Function

    '05June08
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Object

        Try
            ' Opens the shared, non-user database of the same name; on an exception the Object
            ' result is left as Nothing.
            OpenGlobalTable = LocalDbUtility.OpenDatabase(pobjConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        Catch ex As Exception
            Debug.WriteLine("Error in OpenGlobalTable . " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Pairs GetNames with the escaped values in enum order and lets LocalDbUtility.GetInsertQuery
    ''' assemble the statement. Returns an empty string if CurrentUserSetting is unset or anything
    ''' else throws.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        '19May08
        'assumption that names are always in the same order (same as defined in the enum UserSetting)

        Dim strLocalNames(NUMBER_OF_COLUMNS) As String
        Dim strLocalValues(NUMBER_OF_COLUMNS) As String

        strLocalNames = GetNames()
        Try
            strLocalValues(UserSetting.Key) = LocalDbUtility.GetSQLStringValue(CurrentUserSetting(UserSetting.Key))
            strLocalValues(UserSetting.Value) = LocalDbUtility.GetSQLStringValue(CurrentUserSetting(UserSetting.Value))

            Return LocalDbUtility.GetInsertQuery(TABLE_NAME, strLocalNames, strLocalValues, NUMBER_OF_COLUMNS, True)

        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds an UPDATE of UStValue for the current key with apostrophes doubled in both literals;
    ''' SQLite reads '' inside a single-quoted string as one quote.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        '19May08
        Try
            Dim strArrNames As String() = GetNames()

            Dim strUpdateQuery As String = "UPDATE " & TABLE_NAME & " SET " & strArrNames(UserSetting.Value) & " = '" & Replace(CurrentUserSetting(UserSetting.Value), "'", "''") & "' WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(CurrentUserSetting(UserSetting.Key), "'", "''") & "'"


            Return strUpdateQuery
        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True only for a UStKey result that is not Nothing, not DBNull and not empty.
    ''' Everything else, exceptions included, gives False and leads SetValueForKey to insert.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String) As Boolean
        '20May08

        Dim lobjSQLCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Dim lobjCheckValue As Object

        Try

            Dim strArrNames As String() = GetNames()

            lobjSQLCommand = pobjConnection.CreateCommand()
            lobjSQLCommand.CommandText = "SELECT " & strArrNames(UserSetting.Key) & " FROM " & TABLE_NAME & " WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(pstrKey, "'", "''") & "'"

            ' The Nothing and DBNull checks below cover both an absent row and a NULL column from
            ' the Finisar command.
            lobjCheckValue = lobjSQLCommand.ExecuteScalar()

            If lobjCheckValue Is Nothing Then Return False
            If IsDBNull(lobjCheckValue) Then Return False
            If lobjCheckValue.ToString() <> "" Then Return True ' and not DBNull.Value

            Return False

        Catch ex As Exception
            Return False
        Finally
            If Not lobjSQLCommand Is Nothing Then lobjSQLCommand.Dispose()
            lobjSQLCommand = Nothing
            lobjCheckValue = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Follows the same upsert as UserSettingsSQL.SetValueForKey, but the debug line on failure
    ''' carries only the exception message, not the key or value.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Int64, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Dim strQuery As String '20May08

        Try
            '19May08

            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)

            CurrentUserSetting(UserSetting.Key) = pstrKey
            CurrentUserSetting(UserSetting.Value) = pstrValue
            ' IsKeyPresent runs after the shared array is filled, because the update branch reads
            ' the pair back from it. An UPDATE reports True regardless of rows affected.
            If IsKeyPresent(pobjConnection, pstrKey) Then
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = GetUpdateQuery()
                lobjCommand.ExecuteNonQuery()
                Return True
            End If

            strQuery = GetInsertQuery()

            ' The insert result comes from LocalDbUtility.ExecuteInsertQuery, which receives an
            ' empty string if GetInsertQuery failed.
            Return LocalDbUtility.ExecuteInsertQuery(pobjConnection, strQuery)

        Catch ex As Exception
            Debug.WriteLine("Error in UserSetting.SetValueForKey : " & ex.Message)
            Return False
        Finally
            ' Disposes the update command when one was created; the insert path never creates it.
            If Not lobjCommand Is Nothing Then lobjCommand.Dispose()
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the stored UStValue for the key, or pstrDefaultValue for no row, NULL, empty text or
    ''' any exception. Example: a key never saved, read with default "True", yields "True".
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String

        Dim lobjSQLCommand As Finisar.SQLite.SQLiteCommand = Nothing

        '02May08
        'does not depend on the tally of columns

        Try
            Dim lobjValue As Object

            '20May08
            Dim strArrNames As String() = GetNames()

            lobjSQLCommand = pobjConnection.CreateCommand()
            ' Uses the same escaped SELECT as the read in UserSettingsSQL, so keys with
            ' apostrophes match the rows written by SetValueForKey.
            lobjSQLCommand.CommandText = "SELECT " & strArrNames(UserSetting.Value) & " FROM " & TABLE_NAME & " WHERE " & strArrNames(UserSetting.Key) & " = '" & Replace(pstrKey, "'", "''") & "'"


            '20May08

            lobjValue = lobjSQLCommand.ExecuteScalar()

            ' The fallbacks run in order: Nothing for no row, DBNull for a NULL value, empty
            ' string for blank text.
            If lobjValue Is Nothing Then lobjValue = pstrDefaultValue ' and not DBNull.Value
            If IsDBNull(lobjValue) Then lobjValue = pstrDefaultValue ' and not DBNull.Value

            If lobjValue = "" Then lobjValue = pstrDefaultValue ' and not DBNull.Value

            Return CType(lobjValue, String)
            '20May08

        Catch ex As Exception
            Return pstrDefaultValue
        Finally
            ' The command is disposed on every exit path, including the early default on an
            ' exception.
            If Not lobjSQLCommand Is Nothing Then lobjSQLCommand.Dispose()
            lobjSQLCommand = Nothing
        End Try

    End Function

End Class
