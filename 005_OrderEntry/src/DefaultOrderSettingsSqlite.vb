' Stores default order values for each instrument in a SQLite table inside the logged-in user's
' screen-fields database, and mirrors them in a shared in-memory Hashtable keyed by
' "token^exchange^market". readScripWiseOrdSetttings opens or creates the table and loads every
' row into that cache. saveOrderSettings then looks only at the cache to choose between an UPDATE
' through updateOrderSettings and an INSERT, keeping cache and table in step, and
' deleteOrdsetttingForScrip removes a key from both. Equity instruments are cast to
' Utilities.Security and keyed by Token, all others to Contract and keyed by Id. All SQL is built
' as text, with single quotes doubled by EscapeSql.
#Region " Imports "

Imports System
Imports System.Text
Imports Finisar.SQLite
Imports Utilities

#End Region

Public Class DefaultOrderSettingsSqlite

    ''' <summary>
    ''' The table name is spliced into every statement and is also the name passed to
    ''' CreateUserSpecificTable and DoesTableExist.
    ''' </summary>
    Private Shared TABLE_NAME As [String] = "ScripWiseOrderValues"
    ''' <summary>
    ''' Set only by OpenTable when it has to create the table. It stays False if the table already
    ''' existed and becomes False if creation failed.
    ''' </summary>
    Public Shared mblnIsTblExists As [Boolean] = False
    ''' <summary>
    ''' Cache of structOrdValues keyed by token key; for example Token 22, ExchangeId 1 and MarketId
    ''' 1 give "22^1^1". readScripWiseOrdSetttings fills it, the save and delete methods keep it in
    ''' step with the table, and it alone decides whether a save updates or inserts.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its '...' literal, so O'Neil becomes
    ''' O''Neil. Nothing comes back as Nothing, and StringBuilder.Append of Nothing adds no text, so
    ''' such a value is written as the empty literal ''.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            Return pstrValue
        End If
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the CREATE TABLE text and leaves the actual creation to
    ''' LocalDbUtility.CreateUserSpecificTable. Every column is varchar, so numeric defaults are
    ''' stored and read back as text. No key or unique constraint is declared, so the table itself
    ''' allows several rows per tokenkey. Any exception gives False.
    ''' </summary>
    Private Shared Function createTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Dim mobjUtilSQLiteCreateTbl As New StringBuilder

            mobjUtilSQLiteCreateTbl.Append("create table ").Append(TABLE_NAME).Append(" ( ")
            mobjUtilSQLiteCreateTbl.Append("tokenkey varchar(10), ")
            mobjUtilSQLiteCreateTbl.Append("symbol varchar(50), ")
            mobjUtilSQLiteCreateTbl.Append("series varchar(10) null, ")
            mobjUtilSQLiteCreateTbl.Append("scripname varchar(100) null, ")
            mobjUtilSQLiteCreateTbl.Append("instName varchar(50) null, ")
            mobjUtilSQLiteCreateTbl.Append("expirydate varchar(50) null, ")
            mobjUtilSQLiteCreateTbl.Append("defaultDQ varchar(10), ")
            mobjUtilSQLiteCreateTbl.Append("defaultQTY varchar(10), ")
            mobjUtilSQLiteCreateTbl.Append("defaultPrice varchar(20), ")
            mobjUtilSQLiteCreateTbl.Append("defaultProtPer varchar(10) ) ")

            Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, mobjUtilSQLiteCreateTbl.ToString, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Check if the table exists and if not create one.   
    ' Returns False in case of an exception.
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            ' Opens the user's database on the ByRef connection first. If the connection is still
            ' Nothing afterwards, no Return is reached and the function yields False.
            Call LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If Not pobjConnection Is Nothing Then
                If LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) = False Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves one instrument's defaults. On a hit, checkForExists has already written the new values
    ''' into the cache before the UPDATE runs, so the clone taken first is put back if the UPDATE
    ''' throws. On the INSERT path an exception is swallowed and the function ends without a Return,
    ''' giving False with the cache untouched.
    ''' </summary>
    Public Shared Function saveOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As IScript, ByVal pstrDQ As [String], ByVal pstrQTY As [String], ByVal pstrPrice As [String], ByVal pstrProtPer As [String]) As Boolean
        Dim objPrevSett As Hashtable = Nothing
        If Not mobjScripWiseOrdSett Is Nothing Then
            ' Snapshot is taken before checkForExists changes the cache and is restored below when
            ' the UPDATE fails.
            objPrevSett = CType(mobjScripWiseOrdSett.Clone(), Hashtable)
        End If
        ' A key absent from the cache goes to INSERT even when the table already holds a row for
        ' it, so readScripWiseOrdSetttings must have loaded the cache first. When the cache is
        ' Nothing, checkForExists returns False and the INSERT path is taken.
        If checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) Then
            Try
                updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Catch ex As Exception
                mobjScripWiseOrdSett = objPrevSett
                Return False
            End Try
            Return True
        Else
            Dim objCmd As SQLiteCommand
            Try
                Dim structOrdValues As DefaultOrderSettings.structOrdValues
                Dim objSQLiteSb As StringBuilder
                Dim strtokenkey As String
                Dim objSecurity As Utilities.Security
                Dim objContract As Contract
                Try
                    objSQLiteSb = New StringBuilder
                    ' The MarketId test decides the cast. Equity rows fill symbol, series and
                    ' scripname and leave instName and expirydate NULL. Other rows fill symbol,
                    ' instName and expirydate and leave series and scripname NULL; the struct
                    ' mirrors this with empty strings.
                    If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                        objSecurity = CType(pobjScript, Utilities.Security)
                        strtokenkey = (objSecurity.Token & "^" & objSecurity.ExchangeId & "^" & objSecurity.MarketId)

                        structOrdValues.token = strtokenkey
                        structOrdValues.symbol = objSecurity.Symbol
                        structOrdValues.series = objSecurity.Series
                        structOrdValues.scripname = objSecurity.Name
                        structOrdValues.instName = ""
                        structOrdValues.dispexpdt = ""

                        objSQLiteSb.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                        objSQLiteSb.Append(" Values ( ")
                        ' Writes the same token^exchange^market text as strtokenkey, so the stored
                        ' row and the cache entry share one key.
                        objSQLiteSb.Append("'").Append(objSecurity.Token).Append("^").Append(objSecurity.ExchangeId).Append("^").Append(objSecurity.MarketId).Append("'").Append(" , ")
                        objSQLiteSb.Append("'").Append(EscapeSql(objSecurity.Symbol)).Append("' , '").Append(EscapeSql(objSecurity.Series)).Append("'").Append(" , '").Append(EscapeSql(objSecurity.Name)).Append("' , ")
                        objSQLiteSb.Append("'").Append(EscapeSql(pstrDQ)).Append("' , '").Append(EscapeSql(pstrQTY)).Append("',")
                        objSQLiteSb.Append("'").Append(EscapeSql(pstrPrice)).Append("' , '").Append(EscapeSql(pstrProtPer)).Append("' )")

                    Else

                        objContract = CType(pobjScript, Contract)
                        strtokenkey = (objContract.Id & "^" & objContract.ExchangeId & "^" & objContract.MarketId)

                        structOrdValues.token = strtokenkey
                        structOrdValues.symbol = objContract.Symbol
                        structOrdValues.series = ""
                        structOrdValues.scripname = ""
                        structOrdValues.instName = objContract.InstrumentName
                        structOrdValues.dispexpdt = objContract.DisplayExpiryDate

                        objSQLiteSb.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                        objSQLiteSb.Append(" Values ( ")

                        objSQLiteSb.Append("'").Append(objContract.Id).Append("^").Append(objContract.ExchangeId).Append("^").Append(objContract.MarketId).Append("'").Append(" , ")
                        objSQLiteSb.Append("'").Append(EscapeSql(objContract.Symbol)).Append("'").Append(" , '").Append(EscapeSql(objContract.InstrumentName)).Append("' , '").Append(EscapeSql(objContract.DisplayExpiryDate)).Append("', ")
                        objSQLiteSb.Append("'").Append(EscapeSql(pstrDQ)).Append("','").Append(EscapeSql(pstrQTY)).Append("',")
                        objSQLiteSb.Append("'").Append(EscapeSql(pstrPrice)).Append("','").Append(EscapeSql(pstrProtPer)).Append("' )")

                    End If

                    ' Reopens the user database for the logged-in user id before each command, as
                    ' the other statement methods also do.
                    LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
                    objCmd = pobjConnection.CreateCommand()
                    objCmd.CommandText = objSQLiteSb.ToString

                    objCmd.ExecuteNonQuery()

                    If Not mobjScripWiseOrdSett Is Nothing Then
                        structOrdValues.DQ = pstrDQ
                        structOrdValues.QTY = pstrQTY
                        structOrdValues.PRICE = pstrPrice
                        structOrdValues.PROTPER = pstrProtPer
                        ' The guard keeps Hashtable.Add from throwing on a duplicate key, which
                        ' would otherwise land in the swallowed Catch after the INSERT has already
                        ' run.
                        If Not mobjScripWiseOrdSett.ContainsKey(strtokenkey) Then
                            mobjScripWiseOrdSett.Add(strtokenkey, structOrdValues)
                        End If
                    End If
                    Return True
                Catch ex As Exception
                End Try
            Finally
                ' objCmd is still Nothing if anything failed before CreateCommand, hence the
                ' check.
                If Not objCmd Is Nothing Then
                    objCmd.Dispose()
                End If
            End Try

        End If
    End Function

    ''' <summary>
    ''' Runs the UPDATE for the instrument's key and rethrows any failure so saveOrderSettings can
    ''' restore its cache snapshot. Only the four default columns change, on every row with that
    ''' tokenkey. If no row matches, nothing changes and no error is raised.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As IScript, ByVal pstrDQ As [String], ByVal pstrQTY As [String], ByVal pstrPrice As [String], ByVal pstrProtPer As [String])
        Dim objCmd As SQLiteCommand
        Try
            Dim objSQLiteSb As StringBuilder
            Dim strtokenkey As String
            Dim objSecurity As Utilities.Security
            Dim objContract As Contract
            Try
                objSQLiteSb = New StringBuilder
                If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                    objSecurity = CType(pobjScript, Utilities.Security)
                    strtokenkey = (objSecurity.Token & "^" & objSecurity.ExchangeId & "^" & objSecurity.MarketId)

                Else

                    objContract = CType(pobjScript, Contract)
                    strtokenkey = (objContract.Id & "^" & objContract.ExchangeId & "^" & objContract.MarketId)

                End If

                objSQLiteSb.Append("UPDATE ").Append(TABLE_NAME).Append(" SET ")
                objSQLiteSb.Append("defaultDQ =").Append("'").Append(EscapeSql(pstrDQ)).Append("',")
                objSQLiteSb.Append("defaultQTY =").Append("'").Append(EscapeSql(pstrQTY)).Append("',")
                objSQLiteSb.Append("defaultPrice =").Append("'").Append(EscapeSql(pstrPrice)).Append("',")
                objSQLiteSb.Append("defaultProtPer =").Append("'").Append(EscapeSql(pstrProtPer)).Append("'")
                objSQLiteSb.Append(" WHERE tokenkey =").Append("'").Append(EscapeSql(strtokenkey)).Append("'")

                LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
                objCmd = pobjConnection.CreateCommand()
                objCmd.CommandText = objSQLiteSb.ToString

                objCmd.ExecuteNonQuery()

            Catch ex As Exception
                Throw
            End Try
        Finally
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row with the given token^exchange^market key and then drops that key from the
    ''' cache. The cache changes only after ExecuteNonQuery returns, so a failed delete leaves both
    ''' unchanged. Errors are swallowed, and the caller gets no result.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SQLiteConnection, ByVal pstrKey As String)
        Dim objCmd As SQLiteCommand
        Try
            Dim objSQLiteSb As StringBuilder
            objSQLiteSb = New StringBuilder
            objSQLiteSb.Append("DELETE  FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("'").Append(EscapeSql(pstrKey)).Append("'")

            LocalDbUtility.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            objCmd = pobjcoon.CreateCommand()
            objCmd.CommandText = objSQLiteSb.ToString

            objCmd.ExecuteNonQuery()

            If Not mobjScripWiseOrdSett Is Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then
                    mobjScripWiseOrdSett.Remove(pstrKey)
                End If
            End If
        Catch ex As Exception
        Finally
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds the key the same way as the save methods and looks it up only in the cache, not the
    ''' table. On a hit it writes the new values into that entry and reassigns it so the Hashtable
    ''' holds them, then returns True. A miss, a Nothing cache or an exception all give False.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As IScript, ByVal pstrDQ As [String], ByVal pstrQTY As [String], ByVal pstrPrice As [String], ByVal pstrProtPer As [String]) As [Boolean]
        Try
            Dim structOrderSetting As DefaultOrderSettings.structOrdValues
            Dim strKey As String
            Dim objSecurity As Utilities.Security
            Dim objContract As Contract
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                objSecurity = CType(pobjScript, Utilities.Security)
                strKey = (objSecurity.Token & "^" & objSecurity.ExchangeId & "^" & objSecurity.MarketId)
            Else
                objContract = CType(pobjScript, Contract)
                strKey = (objContract.Id & "^" & objContract.ExchangeId & "^" & objContract.MarketId)
            End If
            If Not mobjScripWiseOrdSett Is Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(strKey) Then
                    structOrderSetting = CType(mobjScripWiseOrdSett.Item(strKey), DefaultOrderSettings.structOrdValues)
                    structOrderSetting.DQ = pstrDQ
                    structOrderSetting.QTY = pstrQTY
                    structOrderSetting.PRICE = pstrPrice
                    structOrderSetting.PROTPER = pstrProtPer
                    mobjScripWiseOrdSett.Item(strKey) = structOrderSetting
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens or creates the table through OpenTable using the logged-in user's id, then loads every
    ''' row into the cache. Keys already cached are kept, and for duplicate tokenkey rows only the
    ''' first row read is used. Exceptions are swallowed, so a failure mid-read leaves the cache
    ''' partly filled.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long)
        Dim objCmd As SQLiteCommand
        Dim objDataReader As SQLiteDataReader

        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)

            objCmd = pobjConnection.CreateCommand()

            objCmd.CommandText = "SELECT tokenkey,symbol,series,scripname,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " + TABLE_NAME
            objDataReader = objCmd.ExecuteReader()
            ' One variable is refilled for each row, and every field is reassigned on each pass,
            ' so no value carries over from the previous row.
            Dim structOrderValues As New DefaultOrderSettings.structOrdValues
            While objDataReader.Read()
                structOrderValues.token = LocalDbUtility.GetStringValue(objDataReader.Item("tokenkey"))
                structOrderValues.symbol = LocalDbUtility.GetStringValue(objDataReader.Item("symbol"))
                structOrderValues.series = LocalDbUtility.GetStringValue(objDataReader.Item("series"))
                structOrderValues.scripname = LocalDbUtility.GetStringValue(objDataReader.Item("scripname"))
                structOrderValues.instName = LocalDbUtility.GetStringValue(objDataReader.Item("instName"))
                structOrderValues.dispexpdt = LocalDbUtility.GetStringValue(objDataReader.Item("expirydate"))

                structOrderValues.DQ = LocalDbUtility.GetStringValue(objDataReader.Item("defaultDQ"))
                structOrderValues.QTY = LocalDbUtility.GetStringValue(objDataReader.Item("defaultQTY"))
                structOrderValues.PRICE = LocalDbUtility.GetStringValue(objDataReader.Item("defaultPrice"))
                structOrderValues.PROTPER = LocalDbUtility.GetStringValue(objDataReader.Item("defaultProtPer"))
                If Not mobjScripWiseOrdSett.ContainsKey(structOrderValues.token) Then
                    mobjScripWiseOrdSett.Add(structOrderValues.token, structOrderValues)
                End If
            End While

        Catch ex As Exception
        Finally
            ' The reader is closed before the command is disposed; either may be Nothing if the
            ' failure came earlier.
            If Not objDataReader Is Nothing Then
                objDataReader.Close()
            End If
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try
    End Sub
End Class
