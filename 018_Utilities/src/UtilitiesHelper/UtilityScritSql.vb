' Serves as the gateway to the masters database, turning exchange, market, symbol and id requests
' into queries on the Securities table or on contract tables whose table and column names come
' from MyContractFieldControllerSQL. Callers reach one instance through GetInstance. Most lookups
' first call ConnectToSQLLiteMasters, which opens or reopens the Shared connection and, on a fresh
' open, loads the secure servlet list and builds the field controller. Queries run under SyncLock
' on mobjSharedObj, the same object that guards instance creation, so work on the one connection
' is serialised. Per-instance tables cache contracts, instrument names, symbols, expiry dates and
' BSE scrip codes.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Text
Imports System.Globalization

Namespace UtilitiesHelper
    ''' <summary>
    ''' Only GetInstance creates this class, because the constructor is private. The connection and
    ''' the lock are Shared, while the caches are instance fields. Because the one instance is kept
    ''' in a Shared field, each cache lasts as long as the process. Nothing in this class clears a
    ''' cache, so a value read once stays until the process ends.
    ''' </summary>
    <Serializable()> Public Class UtilityScritSql

        ''' <summary>
        ''' The one connection every query uses. ConnectToSQLLiteMasters fills and repairs it, the
        ''' MastersConnection setter can replace it, and DisConnectSQLLiteMasters or a failed
        ''' connect sets it back to Nothing.
        ''' </summary>
        Private Shared mobjSQLMastersCon As System.Data.SqlClient.SqlConnection
        ''' <summary>
        ''' Lock object for two jobs: creating the singleton and running queries. SyncLock is
        ''' re-entrant for the same thread, so a locked method that calls another locked method
        ''' (GetSecuritiesDetail calling getColumnName, for example) does not deadlock.
        ''' </summary>
        Private Shared mobjSharedObj As New Object
        Private Shared mobjInstance As UtilityScritSql
        ''' <summary>
        ''' Maps an exchange and market pair to a contract table name and its column names. It is
        ''' built from the current connection when ConnectToSQLLiteMasters opens a new one, or by
        ''' InitializeUtilityScrip. GetScript by id and GetInstrumentNames use it without checking
        ''' for Nothing, so a call made before it exists fails inside their Try blocks.
        ''' </summary>
        Private mobjMyContractFieldController As MyContractFieldControllerSQL
        ''' <summary>
        ''' Expiry dates per exchange and market; written only by GetExpiryDates, and only when no
        ''' symbol or instrument type filter is given.
        ''' </summary>
        Private mobjMyExpiryDatesSQL As New MyExpiryDatesSQLHash
        ''' <summary>
        ''' Servlet names held as both key and value. It is filled when a connection is opened, or
        ''' on first use by IsServletInSecureList. It stays Nothing when the SecureServlets table is
        ''' missing or cannot be read.
        ''' </summary>
        Private mobjSecureServletList As Hashtable
        ''' <summary>
        ''' Symbol lists per exchange and market. GetSymbolsForScript reads this first for
        ''' non-equity requests that have no instrument filter, and writes to it after any
        ''' unfiltered query.
        ''' </summary>
        Private mobjMySymbolsSQL As New MySymbolsSQL
        ''' <summary>
        ''' Contracts read by GetScript by id, keyed as "id^exchange^market". Only successful reads
        ''' are stored, so a missing contract is queried again on every request.
        ''' </summary>
        Private mobjContractsColl As New Hashtable

        Private Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Double-checked creation. The outer test skips the lock once the instance exists. The
        ''' inner test stops a second thread, which also saw Nothing before the first thread
        ''' finished, from creating a second instance.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityScritSql
            Get
                If mobjInstance Is Nothing Then
                    SyncLock mobjSharedObj
                        If mobjInstance Is Nothing Then
                            mobjInstance = New UtilityScritSql
                        End If
                    End SyncLock
                End If
                Return mobjInstance
            End Get
        End Property

        ''' <summary>
        ''' Makes sure the connection is open and the field controller exists. Failures only reach
        ''' the debug output, and an unopened connection returns quietly, so callers cannot tell
        ''' from this call whether it worked.
        ''' </summary>
        Public Sub InitializeUtilityScrip()
            Try
                If Not ConnectToSQLLiteMasters() Then
                    Return
                End If

                ' Needed when the connection was already open, for example when it was supplied
                ' through MastersConnection. ConnectToSQLLiteMasters builds the controller only
                ' when it opens a connection itself, so without this step the controller would
                ' stay Nothing.
                If mobjMyContractFieldController Is Nothing Then
                    mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("Error in InitializeUtilityScrip" & ex.Message)
                System.Diagnostics.Debug.WriteLine("Error in InitializeUtilityScrip" & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Lets other code read or supply the Shared connection. A connection set here that is
        ''' already open is used as it is. ConnectToSQLLiteMasters then neither reloads the servlet
        ''' list nor builds the controller, so InitializeUtilityScrip is what creates the controller
        ''' in that case.
        ''' </summary>
        Public Shared Property MastersConnection() As SqlClient.SqlConnection
            Get
                Return mobjSQLMastersCon
            End Get
            Set(ByVal Value As SqlClient.SqlConnection)
                mobjSQLMastersCon = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the current table and does not load it, so the result is Nothing until a connect
        ''' or IsServletInSecureList has filled it.
        ''' </summary>
        Public ReadOnly Property SecureServlets() As Hashtable
            Get
                Return mobjSecureServletList
            End Get
        End Property

        ''' <summary>
        ''' Loaded on first read and then kept. While GetBseScripCodes returns Nothing (no
        ''' connection or a read error), every read tries the query again.
        ''' </summary>
        Public ReadOnly Property BseScriptCodes() As String()
            Get
                If mobjBseScripCodes Is Nothing Then
                    mobjBseScripCodes = GetBseScripCodes()
                End If
                Return mobjBseScripCodes
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when the field controller has not been built yet, because the property
        ''' then ends without a Return.
        ''' </summary>
        Public ReadOnly Property MyContractFieldNameColl() As MyContractFieldNameColl
            Get
                If (Not (mobjMyContractFieldController Is Nothing)) Then
                    Return mobjMyContractFieldController.MyContractInfoNameColl
                Else
                End If
            End Get
        End Property

        ''' <summary>
        ''' Turns the two ids into a key. A blank or Nothing exchange or market gives a default key.
        ''' Otherwise both ids must be integer text, or Int32.Parse throws; for example "12" and "3"
        ''' give ExchangeId 12 and MarketId 3.
        ''' </summary>
        Private Function GetExMktKey(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As MyExMktKeySQL
            If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then
                Return New MyExMktKeySQL()
            ElseIf pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                Return New MyExMktKeySQL()

            Else
                Return New MyExMktKeySQL With {.ExchangeId = Int32.Parse(pstrExchangeId), .MarketId = Int32.Parse(pstrMarketId)}
            End If
        End Function

        ''' <summary>
        ''' Has three paths. With no connection, it opens one through OpenDatabase and then loads
        ''' the servlet list and the controller. A Closed connection is reopened. A connection that
        ''' still is not Open after that (for example one in the Broken state, which is not Closed
        ''' and so is not reopened) is disposed and rebuilt. The result is True only when the field
        ''' holds an open connection at the end.
        ''' </summary>
        Public Function ConnectToSQLLiteMasters() As Boolean
            Try
                If mobjSQLMastersCon Is Nothing Then
                    ' The final check reads the field itself, so success depends on OpenDatabase
                    ' having set mobjSQLMastersCon, not only on it returning True.
                    If LocalDbUtilitySQL.OpenDatabase(mobjSQLMastersCon, "Masters_Express", False) Then
                        ' GetSecureServletList calls this method again and takes the same lock. At
                        ' that point the field is already set and open, so the nested call goes
                        ' through the open branch and does nothing more, and the re-entrant lock
                        ' lets the same thread in.
                        mobjSecureServletList = GetSecureServletList() ' Added on 21102011
                        If mobjMyContractFieldController Is Nothing Then
                            mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                        End If
                    End If
                Else  ' mobjSQLMastersCon Is Not Nothing
                    If mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Open()
                    End If
                    ' Reached when Open did not bring the connection to Open, or when the state
                    ' was neither Closed nor Open before. The old object is disposed so that a
                    ' fresh one can be requested through the same field.
                    If Not (mobjSQLMastersCon.State = ConnectionState.Open) Then
                        mobjSQLMastersCon.Dispose()
                        mobjSQLMastersCon = Nothing
                        If LocalDbUtilitySQL.OpenDatabase(mobjSQLMastersCon, "Masters_Express", False) Then
                            mobjSecureServletList = GetSecureServletList() ' Added on 21102011
                            ' The controller is always rebuilt here, because the previous one was
                            ' built with the connection object that was just disposed.
                            mobjMyContractFieldController = New MyContractFieldControllerSQL(mobjSQLMastersCon)
                        End If
                    Else
                    End If
                End If
                Return Not mobjSQLMastersCon Is Nothing AndAlso mobjSQLMastersCon.State = ConnectionState.Open
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("Error in ConnectToSqlteMasters  SQL " & ex.Message)
                System.Diagnostics.Debug.WriteLine("Error in ConnectToSqlteMasters  SQL " & ex.StackTrace)
                ' The field is dropped without Close or Dispose. The next call then starts again
                ' from the first branch and opens a fresh connection.
                mobjSQLMastersCon = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Closes and forgets the Shared connection, so the next lookup makes
        ''' ConnectToSQLLiteMasters open a new one. It returns False only when Close throws, and in
        ''' that case the field keeps the old object.
        ''' </summary>
        Public Function DisConnectSQLLiteMasters() As Boolean
            Try
                If Not mobjSQLMastersCon Is Nothing Then
                    If Not mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Close()
                    End If

                    mobjSQLMastersCon = Nothing
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Existence check only. GetSecurity swallows its own errors, so a query failure reads here
        ''' as not found.
        ''' </summary>
        Private Function ValidateSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pintExchangeId As Integer) As Boolean
            Dim objSecurity As Security

            objSecurity = GetSecurity(pstrSymbol, pstrSeries, pintExchangeId)
            If objSecurity Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Returns the first Securities row whose symbol and series both match, or whose BSE scrip
        ''' code, as text, equals pstrSymbol. For example, a symbol of "123456" finds a row with
        ''' that scrip code whatever its series. The result is Nothing when the connection fails, no
        ''' row matches, or any read throws.
        ''' </summary>
        Private Function GetSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pintExchange As Integer) As Security
            Dim objSecurity As Security
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As New StringBuilder

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' Fetch Bse ScriptCode while fetching with Symbol and Series.
                        strQuery.Append("SELECT * FROM Securities WHERE ((")
                        ' The parentheses group (symbol AND series) OR scrip code as one
                        ' condition. Because the exchange filter below is appended after the
                        ' closing parenthesis, it applies to both alternatives.
                        strQuery.Append(Constants.SecurityBean.f_Symbol & " = @Symbol AND ")
                        strQuery.Append(Constants.SecurityBean.f_Series & " = @Series) OR ")
                        ' convert(varchar, ...) turns the numeric scrip code into text so that it
                        ' can be compared with the same string parameter as the symbol.
                        strQuery.Append("convert(varchar,BSCScripCode) = @Symbol)")

                        ' Exchange 0 adds no exchange filter. A -1 in the BSE scrip code or NORVEVO
                        ' token column is treated as not listed on that exchange, so BSE and NORVEVO
                        ' requests skip such rows.
                        If pintExchange <> 0 Then
                            If pintExchange = Constants.General.EX_BSE_VALUE Then
                                strQuery.Append(" AND " & Constants.SearchConstants.PARAMSCRIPTCODE & " <> -1 ")
                            ElseIf pintExchange = Constants.General.EX_NORVEVO_VALUE Then
                                strQuery.Append(" AND " & Constants.NORVEVOSecurityBean.f_Token & " <> -1 ")
                            End If
                        End If

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString
                        ' A Nothing argument becomes an empty string, so the parameter always
                        ' carries a value when the command runs.
                        objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                        objSqlleCmd.Parameters.AddWithValue("@Series", If(pstrSeries, ""))

                        objDataReader = objSqlleCmd.ExecuteReader

                        ' Only the first row is read. With no ORDER BY, which of several matching
                        ' rows comes first depends on the database.
                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            ' With Option Strict Off, these assignments convert each column value
                            ' at run time. A DBNull in any of them throws, and the outer Catch
                            ' then leaves the method returning what objSecurity holds.
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtilitySQL.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            ' The ISIN read has its own Try, so a missing ISIN column or an
                            ' unreadable value only leaves ISIN unset. The rest of the row is
                            ' still returned.
                            Try
                                objSecurity.ISIN = LocalDbUtilitySQL.GetStringValue((objDataReader("ISIN")))
                            Catch ex As Exception
                                System.Diagnostics.Debug.WriteLine("Error while fetching ISIN Number in GetSecurity Function ." & ex.Message)
                            End Try
                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")
                            ' A BSE token of 0 or more counts as listed on BSE. The BSE text
                            ' fields are then read, and BSE becomes the default exchange. A
                            ' negative token, such as the -1 used for unlisted rows, defaults the
                            ' exchange to NORVEVO.
                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                                objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            Else
                                objSecurity.ExchangeId = Constants.General.EX_NORVEVO_VALUE
                            End If

                            ' A non-zero requested exchange overrides the default chosen from the
                            ' token. Exchange 0 keeps the default.
                            If pintExchange <> 0 Then
                                objSecurity.ExchangeId = pintExchange
                            End If
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception

                Finally
                    ' Closing the reader frees the shared connection for the next command.
                    ' SqlClient allows only one open reader per connection unless multiple active
                    ' result sets are enabled.
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objSecurity
        End Function

        ''' <summary>
        ''' Reads one Securities row by id. An id of 0 or less returns Nothing before any connection
        ''' work. Unlike the symbol overload, there is no exchange argument, so the exchange always
        ''' follows the BSE token rule.
        ''' </summary>
        Private Function GetSecurity(ByVal plngSecurityId As Long) As Security
            If plngSecurityId <= 0 Then Return Nothing
            Dim objSecurity As Security
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' The id is a Long, so only its digits and sign go into the text. For
                        ' example, id 42 gives "... WHERE <id column> = 42".
                        strQuery = "SELECT * FROM Securities WHERE " & Constants.SecurityBean.f_Id & " = " & plngSecurityId

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery

                        objDataReader = objSqlleCmd.ExecuteReader

                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtilitySQL.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            Try
                                objSecurity.ISIN = LocalDbUtilitySQL.GetStringValue((objDataReader("ISIN")))
                            Catch ex As Exception
                                System.Diagnostics.Debug.WriteLine("ISIN Column not present in Securities table " & ex.Message)
                            End Try

                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")
                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                                objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            Else
                                objSecurity.ExchangeId = Constants.General.EX_NORVEVO_VALUE
                            End If

                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objSecurity
        End Function

        ''' <summary>
        ''' Returns one column of the Securities row with the given id. The column name is the
        ''' ScreenFields name for lintFieldID, spliced into the SELECT list. The result of
        ''' ConnectToSQLLiteMasters is not checked. When no connection exists, CreateCommand on
        ''' Nothing throws, and that failure arrives wrapped like the others.
        ''' </summary>
        Public Function GetSecuritiesDetail(ByVal plngTokenId As Long, ByVal lintFieldID As Short) As String
            Dim mlngTokenId As Long = plngTokenId
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim objDataReader As SqlClient.SqlDataReader
            Dim strQuery As String
            Dim strFieldName As String = ""

            SyncLock mobjSharedObj
                Try
                    ConnectToSQLLiteMasters()
                    ' getColumnName runs its own query under the same lock before this command is
                    ' built. Both readers are closed one after the other on the single connection.
                    strQuery = "SELECT " & getColumnName(lintFieldID) & " FROM Securities WHERE " & Constants.SecurityBean.f_Id & " = " & mlngTokenId
                    objSqlleCmd = mobjSQLMastersCon.CreateCommand
                    objSqlleCmd.CommandType = CommandType.Text
                    objSqlleCmd.CommandText = strQuery

                    objDataReader = objSqlleCmd.ExecuteReader

                    If objDataReader.Read = True Then
                        ' Returning inside Try still runs the Finally block, so the reader is
                        ' closed before the value reaches the caller. CStr of a DBNull throws, and
                        ' that error is wrapped below.
                        Return CStr(objDataReader(0))
                    Else
                        Throw New Exception("NO " & strFieldName & " Found in Securities Table where SCID = " & mlngTokenId.ToString)
                    End If
                Catch ex As Exception
                    ' This Catch also wraps the not-found exception thrown just above. Callers
                    ' always see the "Error While Finding" message, with the cause in
                    ' InnerException.
                    Throw New Exception("Error While Finding " & strFieldName & " in Securities Table where SCID = " & mlngTokenId.ToString & "....", ex)
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Same pattern as GetSecuritiesDetail, but it reads the Contracts table. The column name
        ''' comes from getDisplayName, which runs the same ScreenFields query as getColumnName, so
        ''' both methods map a field id to the same name.
        ''' </summary>
        Public Function GetContractDetail(ByVal plngTokenId As Long, ByVal lintFieldID As Short) As String
            Dim mlngTokenId As Long = plngTokenId
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim objDataReader As SqlClient.SqlDataReader
            Dim strQuery As String
            Dim strFieldName As String = ""

            SyncLock mobjSharedObj
                Try
                    ConnectToSQLLiteMasters()
                    strQuery = "SELECT " & getDisplayName(lintFieldID) & " FROM Contracts WHERE " & Constants.SecurityBean.f_Id & " = " & mlngTokenId
                    objSqlleCmd = mobjSQLMastersCon.CreateCommand
                    objSqlleCmd.CommandType = CommandType.Text
                    objSqlleCmd.CommandText = strQuery

                    objDataReader = objSqlleCmd.ExecuteReader

                    If objDataReader.Read = True Then
                        Return CStr(objDataReader(0))
                    Else
                        Throw New Exception("NO " & strFieldName & " Found in Securities Table where SCID = " & mlngTokenId.ToString)
                    End If
                Catch ex As Exception
                    Throw New Exception("Error While Finding " & strFieldName & " in Securities Table where SCID = " & mlngTokenId.ToString & "....", ex)
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

#Region "Contract Utility"

        ''' <summary>
        ''' As the Default property, it lets instance(exchange, market, instrument, company) stand
        ''' for the symbol lookup. The optional arguments default to market 0 and empty strings,
        ''' which leave the instrument and company filters off.
        ''' </summary>
        Default Public ReadOnly Property GetScriptSymbols(ByVal pintExchangeId As Integer, _
                                                          Optional ByVal pintMarketId As Integer = 0, _
                                                          Optional ByVal pstrInstrumentName As String = "", _
                                                          Optional ByVal pstrCompanyName As String = "") As String()
            Get
                Return GetSymbolsForScript(pintExchangeId, pintMarketId, pstrInstrumentName, pstrCompanyName)
            End Get
        End Property

        ''' <summary>
        ''' Company names for an exchange and market, optionally narrowed by symbol. Only equity
        ''' requests produce a list.
        ''' </summary>
        Public ReadOnly Property GetScriptCompanyName(ByVal pintExchangeId As Integer, _
                                                      ByVal pintMarketId As Integer, _
                                                      Optional ByVal pstrSymbol As String = "") As String()
            Get
                Return GetCompanyNameForScrips(pintExchangeId, pintMarketId, pstrSymbol)
            End Get
        End Property

        ''' <summary>
        ''' Reads only the expiry cache and never queries. Blank or Nothing ids become "-1" before
        ''' CInt. A non-numeric id throws InvalidCastException to the caller.
        ''' </summary>
        Public ReadOnly Property FetchScriptLongExpiryDates(ByVal pintExchangeId As String, Optional ByVal pintMaketId As String = "") As String()
            Get
                If pintExchangeId Is Nothing OrElse pintExchangeId.Trim.Length = 0 Then
                    pintExchangeId = "-1"
                End If
                If pintMaketId Is Nothing OrElse pintMaketId.Trim.Length = 0 Then
                    pintMaketId = "-1"
                End If

                Return mobjMyExpiryDatesSQL.GetLongExpiryDates(CInt(pintExchangeId), CInt(pintMaketId))
            End Get
        End Property

        ''' <summary>
        ''' Same as the long form, but returns the formatted display dates held in the cache.
        ''' </summary>
        Public ReadOnly Property FetchScriptExpiryDates(ByVal pintExchangeId As String, Optional ByVal pintMaketId As String = "") As String()
            Get
                If pintExchangeId Is Nothing OrElse pintExchangeId.Trim.Length = 0 Then
                    pintExchangeId = "-1"
                End If
                If pintMaketId Is Nothing OrElse pintMaketId.Trim.Length = 0 Then
                    pintMaketId = "-1"
                End If

                Return mobjMyExpiryDatesSQL.GetStringExpiryDates(CInt(pintExchangeId), CInt(pintMaketId))
            End Get
        End Property
        ''' <summary>
        ''' Instrument names per pair, keyed as "exchange|market"; for example, exchange 1 and
        ''' market 2 give "1|2". Values are String arrays built by GetInstrumentNames.
        ''' </summary>
        Private mobjInstrumentTypes As New Hashtable

        ''' <summary>
        ''' Loads the list on first use for the pair. Segment 0 returns the whole list. The futures,
        ''' options and commodity cash segments keep only names beginning with "FUT", "OPT" or
        ''' "COM". Any other segment yields an empty array. When no list could be loaded, segment 0
        ''' gives a single empty string and other segments give Nothing.
        ''' </summary>
        Public ReadOnly Property FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMaketId As Integer, _
                                                      Optional ByVal pintSegmentId As Integer = 0) As String()
            Get
                ' A failed load adds no key, so the next call tries the query again.
                If mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMaketId) = False Then
                    GetInstrumentNames(pintExchangeId, pintMaketId)
                End If
                If pintSegmentId = 0 Then
                    If mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId) Is Nothing Then
                        ' A one-element array holding an empty string is returned instead of
                        ' Nothing.
                        Dim strInstrum(0) As String
                        strInstrum(0) = ""
                        Return strInstrum
                    End If

                    Return CType(mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId), String())
                Else
                    Dim intCtr As Int16
                    Dim arrList As New ArrayList
                    Dim strInstrument() As String

                    strInstrument = CType(mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId), String())

                    If Not strInstrument Is Nothing Then
                        ' For example, {"FUTIDX","FUTSTK","OPTIDX"} with a futures segment gives
                        ' {"FUTIDX","FUTSTK"}. The same list with an options segment gives
                        ' {"OPTIDX"}.
                        For intCtr = 0 To strInstrument.Length() - 1
                            If pintSegmentId = Constants.General.SGT_FUTURES_VALUE Or pintSegmentId = Constants.General.SGT_COMM_FUTURES_VALUE Then
                                If strInstrument(intCtr).StartsWith("FUT") Then
                                    arrList.Add(strInstrument(intCtr))
                                End If
                            ElseIf pintSegmentId = Constants.General.SGT_OPTIONS_VALUE Or pintSegmentId = Constants.General.SGT_COMM_OPTIONS_VALUE Then
                                If strInstrument(intCtr).StartsWith("OPT") Then
                                    arrList.Add(strInstrument(intCtr))
                                End If
                            ElseIf pintSegmentId = Constants.General.SGT_COMM_CASH_VALUE Then
                                If strInstrument(intCtr).StartsWith("COM") Then
                                    arrList.Add(strInstrument(intCtr))
                                End If
                            End If
                        Next
                        ' A segment that matches no name returns an empty array, not Nothing.
                        Return CType(arrList.ToArray(GetType(String)), String())
                    Else
                    End If
                    Return Nothing
                End If

            End Get
        End Property

        ''' <summary>
        ''' Equity on BSE, NORVEVO or exchange 0 is checked against Securities by symbol and series. Any
        ''' other exchange, and every non-equity market, is checked against the contract table by
        ''' the full key.
        ''' </summary>
        Public Function ValidateScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                    Optional ByVal pstrInstrumentName As String = Nothing, Optional ByVal pstrExpiryDate As String = Nothing, _
                    Optional ByVal pstrStrikePrice As String = Nothing, Optional ByVal pstrOptionType As String = Nothing, _
                    Optional ByVal pstrSymbol As String = Nothing, Optional ByVal pstrSeries As String = Nothing) As Boolean

            ' The empty Then branch lets BSE and NORVEVO fall through to the Securities check.
            ' Other non-zero exchanges jump to the contract check. Exchange 0 also falls through,
            ' because neither condition sends it away.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                ElseIf pintExchangeId <> 0 Then
                    GoTo OtherExchanges
                End If

                Return ValidateSecurity(pstrSymbol, pstrSeries, pintExchangeId)
            End If

OtherExchanges:
            Dim objContract As Contract
            ' Errors inside GetScript are swallowed. A Nothing strike price, or an expiry that is
            ' not a number, therefore gives False here, the same as a contract that does not
            ' exist.
            objContract = GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            If objContract Is Nothing Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Lookup by id. Equity on BSE, NORVEVO or exchange 0 reads Securities. Everything else reads
        ''' the mapped contract table and caches the result per id, exchange and market.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngScriptId As Long, ByVal pintMarketId As Integer) As IScript
            ' Same routing as ValidateScript: equity on BSE, NORVEVO or exchange 0 goes to the
            ' Securities row by id, and everything else continues at the label.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                ElseIf pintExchangeId <> 0 Then
                    GoTo OtherExchanges
                End If

                Return GetSecurity(plngScriptId)
            End If

OtherExchanges:
            ' Ids of 0 or less return Nothing before the cache or the database is touched.
            If plngScriptId <= 0 Then Return Nothing
            Dim objContract As Contract
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try

                    ' For example, id 1001 on exchange 2, market 3 gives "1001^2^3". The same id
                    ' in another exchange or market is cached on its own.
                    Dim strKey As String = plngScriptId & "^" & pintExchangeId & "^" & pintMarketId
                    ' A cache hit returns without any database work. This path does not call
                    ' ConnectToSQLLiteMasters; it only reopens a Closed connection below, so it
                    ' relies on the connection and controller already existing.
                    If mobjContractsColl.ContainsKey(strKey) Then
                        objContract = CType(mobjContractsColl(strKey), Contract)
                    Else
                        Dim objMyContractFieldName As MyContractFieldName
                        ' Nothing comes back for a pair with no mapping, which leaves the result
                        ' Nothing without a query.
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        If Not objMyContractFieldName Is Nothing Then
                            strQuery = "SELECT * FROM " & objMyContractFieldName.TableName & " WHERE " & objMyContractFieldName.Id & " = " & plngScriptId

                            objSqlleCmd = mobjSQLMastersCon.CreateCommand

                            ' CommandTimeout is in seconds, so this read waits up to 90 seconds
                            ' instead of the default 30.
                            objSqlleCmd.CommandTimeout = 90

                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            If (mobjSQLMastersCon.State = ConnectionState.Closed) Then
                                mobjSQLMastersCon.Open()
                            End If
                            objDataReader = objSqlleCmd.ExecuteReader

                            If objDataReader.Read = True Then
                                objContract = New Contract
                                objContract.Id = objDataReader(objMyContractFieldName.Id)
                                objContract.Token = objDataReader(objMyContractFieldName.Token)
                                objContract.InstrumentName = CStr(objDataReader(objMyContractFieldName.InstrumentName))
                                objContract.Symbol = CStr(objDataReader(objMyContractFieldName.Symbol))
                                objContract.ExpiryDate = objDataReader(objMyContractFieldName.ExpiryDate)
                                objContract.StrikePrice = objDataReader(objMyContractFieldName.StrikePrice)
                                objContract.OptionType = CStr(objDataReader(objMyContractFieldName.OptionType))
                                ' GetFormatedExpiryDate returns the raw text when it cannot parse
                                ' it as a date, so the display expiry may be unformatted.
                                objContract.DisplayExpiryDate = GetFormatedExpiryDate(CStr(objDataReader(objMyContractFieldName.DisplayExpiryDate)))
                                objContract.BoardLotQuantity = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                                objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                                ' A blank mapping, or one of "0", is treated as the table having
                                ' no name column, and the symbol is used as the name.
                                If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                    objContract.Name = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                                Else
                                    objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                                End If

                                ' PQFactor is set only when the mapping names a column. Otherwise
                                ' the property keeps the default of the Contract class.
                                If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                    objContract.PQFactor = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                                End If
                                ' Three cases. A mapping of "0" sets 0 without touching the
                                ' reader, because OrElse stops there. A mapped column that is
                                ' DBNull also gives 0. Any other mapped column is read as text. A
                                ' blank mapping leaves TradingUnit as it is.
                                If objMyContractFieldName.TradingUnit.Trim = "0" OrElse (objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objDataReader(objMyContractFieldName.TradingUnit) Is DBNull.Value) Then
                                    objContract.TradingUnit = 0
                                ElseIf objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                    objContract.TradingUnit = CStr(objDataReader(objMyContractFieldName.TradingUnit))
                                End If
                                objContract.ExchangeId = pintExchangeId
                                objContract.MarketId = pintMarketId

                                ' Hashtable.Add throws on a duplicate key. The repeated
                                ' ContainsKey test keeps a second Add of the same key from turning
                                ' a good read into an error.
                                If Not mobjContractsColl.ContainsKey(strKey) Then mobjContractsColl.Add(strKey, objContract)
                            End If

                        End If
                    End If
                Catch ex As Exception
                    ' The exception, the query text and the innermost message go to the debug
                    ' output only. The caller just receives the return value.
                    Debug.WriteLine("Error in GetScrip " & ex.ToString)
                    If Not strQuery Is Nothing AndAlso strQuery.Trim.Length > 0 Then
                        Debug.WriteLine("Query   " & strQuery)
                    End If
                    If Not ex.GetBaseException Is Nothing Then
                        Debug.WriteLine("----------------------Base Exception---------------------------------")
                        Debug.WriteLine(ex.GetBaseException.Message)
                    End If
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            ' An exception thrown after New Contract leaves objContract partly filled. Such an
            ' object is returned but not cached, because the cache Add is the last step.
            Return objContract
        End Function

        ''' <summary>
        ''' For equity on BSE, NORVEVO or exchange 0, this returns the first Securities row that
        ''' matches symbol and series, with the exchange filter applied.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                    ByVal pstrSymbol As String, ByVal pstrSeries As String) As IScript

            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                ElseIf pintExchangeId <> 0 Then
                    GoTo OtherExchanges
                End If

                Return GetSecurity(pstrSymbol, pstrSeries, pintExchangeId)
            End If
OtherExchanges:
        End Function

        ''' <summary>
        ''' Exact lookup in the mapped contract table by instrument, symbol, expiry number, strike
        ''' number and option type. The result is not cached. It is Nothing when the connection
        ''' fails, the pair has no mapping, an argument cannot be parsed, or no row matches.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                        ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                        ByVal pstrOptionType As String) As IScript
            Dim objContract As Contract
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As New StringBuilder

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        ' With Option Strict Off, the Integer -1 is stored as the text "-1" and
                        ' parsed below as -1.0. A blank strike therefore matches rows stored with
                        ' -1.
                        If (pstrStrikePrice.Trim = "") Then
                            pstrStrikePrice = -1
                        End If

                        strQuery.Append("SELECT * FROM " & objMyContractFieldName.TableName & " WHERE ")
                        strQuery.Append(objMyContractFieldName.InstrumentName & " = @InstrumentName AND ")
                        strQuery.Append(objMyContractFieldName.Symbol & " = @Symbol AND ")
                        strQuery.Append(objMyContractFieldName.ExpiryDate & " = @ExpiryDate AND ")
                        strQuery.Append(objMyContractFieldName.StrikePrice & " = @StrikePrice AND ")
                        ' "XX" in any case, or a blank option type, matches rows holding either
                        ' 'XX' or an empty string. A Nothing option type takes the Else branch
                        ' with an empty parameter, so only rows holding '' match.
                        If Not pstrOptionType Is Nothing AndAlso (pstrOptionType.Trim.ToUpper = "XX" OrElse pstrOptionType.Trim.Length = 0) Then
                            strQuery.Append("( " & objMyContractFieldName.OptionType & " = 'XX' OR " & objMyContractFieldName.OptionType & "='')")
                        Else
                            strQuery.Append(objMyContractFieldName.OptionType & " = @OptionType ")
                        End If

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString
                        objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                        objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                        ' Both numbers are parsed with the invariant culture, so "101.5" always
                        ' means one hundred one and a half. Non-numeric text throws
                        ' FormatException, and Nothing throws ArgumentNullException. Either is
                        ' caught, and the result is Nothing.
                        objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", Double.Parse(pstrExpiryDate, CultureInfo.InvariantCulture))
                        objSqlleCmd.Parameters.AddWithValue("@StrikePrice", Double.Parse(pstrStrikePrice, CultureInfo.InvariantCulture))
                        ' The @OptionType parameter is added even when the query text uses the
                        ' literal 'XX' test. An extra parameter that the text never references
                        ' does not change the result.
                        objSqlleCmd.Parameters.AddWithValue("@OptionType", If(pstrOptionType, ""))

                        objDataReader = objSqlleCmd.ExecuteReader

                        If objDataReader.Read = True Then
                            objContract = New Contract
                            objContract.Id = objDataReader(objMyContractFieldName.Id)
                            objContract.Token = objDataReader(objMyContractFieldName.Token)
                            objContract.InstrumentName = CStr(objDataReader(objMyContractFieldName.InstrumentName))
                            objContract.Symbol = CStr(objDataReader(objMyContractFieldName.Symbol))
                            objContract.ExpiryDate = objDataReader(objMyContractFieldName.ExpiryDate)
                            objContract.StrikePrice = objDataReader(objMyContractFieldName.StrikePrice)
                            objContract.OptionType = CStr(objDataReader(objMyContractFieldName.OptionType))

                            objContract.DisplayExpiryDate = GetFormatedExpiryDate(CStr((objDataReader(objMyContractFieldName.DisplayExpiryDate))))
                            objContract.BoardLotQuantity = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            ' Unlike the id lookup, a mapping of "0" here leaves TradingUnit
                            ' untouched, and a mapped column goes through GetStringValue instead
                            ' of being forced to 0 on DBNull.
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
                            End If
                            objContract.ExchangeId = pintExchangeId
                            objContract.MarketId = pintMarketId
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objContract
        End Function

        ''' <summary>
        ''' Returns every contract for one symbol in the mapped table, ordered by instrument name.
        ''' Rows within the same instrument come in the database's order. On error, the collection
        ''' keeps the rows read before the failure. When nothing matches or the connection fails, it
        ''' is empty.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String) As ScriptCollection
            Dim objScriptColl As New ScriptCollection
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As New StringBuilder
            Dim objContract As Contract

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        strQuery.Append("SELECT * FROM " & objMyContractFieldName.TableName & " WHERE ")
                        strQuery.Append(objMyContractFieldName.Symbol & " = @Symbol ")
                        strQuery.Append(" ORDER BY " & objMyContractFieldName.InstrumentName)

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString
                        objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))

                        objDataReader = objSqlleCmd.ExecuteReader
                        While (objDataReader.Read)
                            objContract = New Contract
                            objContract.Id = objDataReader(objMyContractFieldName.Id)
                            objContract.Token = objDataReader(objMyContractFieldName.Token)
                            objContract.InstrumentName = CStr(objDataReader(objMyContractFieldName.InstrumentName))
                            objContract.Symbol = CStr(objDataReader(objMyContractFieldName.Symbol))
                            objContract.ExpiryDate = objDataReader(objMyContractFieldName.ExpiryDate)
                            objContract.StrikePrice = objDataReader(objMyContractFieldName.StrikePrice)
                            objContract.OptionType = CStr(objDataReader(objMyContractFieldName.OptionType))

                            objContract.DisplayExpiryDate = GetFormatedExpiryDate(CStr((objDataReader(objMyContractFieldName.DisplayExpiryDate))))
                            objContract.BoardLotQuantity = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
                            End If
                            objContract.ExchangeId = pintExchangeId
                            objContract.MarketId = pintMarketId

                            objScriptColl.Add(objContract)
                        End While

                    End If
                Catch ex As Exception
                    System.Diagnostics.Debug.WriteLine("Error in GetScrips." & ex.Message)
                    System.Diagnostics.Debug.WriteLine("Error in GetScrips." & ex.StackTrace)
                    System.Diagnostics.Debug.WriteLine("----------------------------------")
                    System.Diagnostics.Debug.WriteLine("Exchange : " & pintExchangeId)
                    System.Diagnostics.Debug.WriteLine("Market : " & pintMarketId)
                    System.Diagnostics.Debug.WriteLine("Symbol : " & pstrSymbol)
                    ' Building the query text for the log has its own Try, so a failure there
                    ' cannot replace the original error.
                    Try
                        System.Diagnostics.Debug.WriteLine("Query : " & strQuery.ToString)
                    Catch

                    End Try

                    System.Diagnostics.Debug.WriteLine("----------------------------------")
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objScriptColl
        End Function

        ''' <summary>
        ''' Returns the contracts of one expiry whose token is above pintAfterToken, ordered by
        ''' instrument name. The expiry comes in as display text and is turned into its stored value
        ''' through the expiry cache. That cache is filled only by an unfiltered GetExpiryDates for
        ''' the same exchange and market, for example through Initialize.
        ''' </summary>
        Public Function GetContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExpDate As String, Optional ByVal pintAfterToken As Long = 0) As ScriptCollection
            Dim objScriptColl As New ScriptCollection
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As New StringBuilder
            Dim objContract As Contract

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        strQuery.Append("SELECT * FROM " & objMyContractFieldName.TableName & " WHERE ")
                        strQuery.Append(objMyContractFieldName.ExpiryDate & " = @ExpiryDate ")
                        ' pintAfterToken is a number and goes into the text as digits. The default
                        ' of 0 keeps every row with a positive token.
                        strQuery.Append(" AND " & objMyContractFieldName.Token & " > " & pintAfterToken)
                        strQuery.Append(" ORDER BY " & objMyContractFieldName.InstrumentName)

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString
                        ' A Nothing result from the cache lookup is sent as an empty string, so
                        ' the parameter always has a value.
                        objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", If(GetLongExpiryDateForScript(pintExchangeId, pstrExpDate.Trim, pintMarketId), ""))

                        objDataReader = objSqlleCmd.ExecuteReader
                        While (objDataReader.Read)
                            objContract = New Contract
                            objContract.Id = objDataReader(objMyContractFieldName.Id)
                            objContract.Token = objDataReader(objMyContractFieldName.Token)
                            objContract.InstrumentName = CStr(objDataReader(objMyContractFieldName.InstrumentName))
                            objContract.Symbol = CStr(objDataReader(objMyContractFieldName.Symbol))
                            objContract.ExpiryDate = objDataReader(objMyContractFieldName.ExpiryDate)
                            objContract.StrikePrice = objDataReader(objMyContractFieldName.StrikePrice)
                            objContract.OptionType = CStr(objDataReader(objMyContractFieldName.OptionType))

                            objContract.DisplayExpiryDate = GetFormatedExpiryDate(CStr((objDataReader(objMyContractFieldName.DisplayExpiryDate))))
                            objContract.BoardLotQuantity = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtilitySQL.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
                            End If
                            objContract.ExchangeId = pintExchangeId
                            objContract.MarketId = pintMarketId

                            objScriptColl.Add(objContract)
                        End While

                    End If
                Catch ex As Exception
                    Debug.WriteLine("Error in GetScrips." & ex.Message)
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objScriptColl
        End Function

        ''' <summary>
        ''' Fills the caches for a pair. It loads the symbols for every market, and the expiry dates
        ''' only for markets above the equity value. There is no Try here, so a non-numeric market
        ''' id throws InvalidCastException at CInt straight to the caller.
        ''' </summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pstrMarketId As String, Optional ByVal pstrSymbol As String = "")
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            ' The returned array is discarded. The useful effect is the store into
            ' mobjMySymbolsSQL made by the unfiltered query.
            InitializeSymbolsForScript(pintExchangeId, CInt(pstrMarketId))
            ' With Option Strict Off, the string is converted to a number for this comparison, so
            ' the test acts on the numeric market id.
            If Not pstrMarketId Is Nothing AndAlso pstrMarketId > Constants.General.MKT_EQUITY_VALUE Then
                ' With a blank pstrSymbol, this fills the expiry cache. With a symbol, it only
                ' queries, because GetExpiryDates caches unfiltered results only.
                GetExpiryDates(pintExchangeId, CInt(pstrMarketId), pstrSymbol, "", False)
            End If
        End Sub
        ''' <summary>
        ''' Reads the distinct instrument names of the mapped table, in order, and stores them under
        ''' "exchange|market". It uses the connection as it is, without ConnectToSQLLiteMasters.
        ''' Errors are swallowed and leave the key absent, so a later call tries again.
        ''' </summary>
        Private Sub GetInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String
            Dim objMyContractFieldName As MyContractFieldName
            Dim arrList As New ArrayList

            SyncLock mobjSharedObj
                Try
                    objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                    If Not objMyContractFieldName Is Nothing Then
                        ' The key is tested again inside the lock, because two threads can both
                        ' miss it in FetchInstrumentNames. Without this test the second Add would
                        ' throw on the duplicate key.
                        If mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMarketId) = False Then
                            strQuery = " SELECT DISTINCT " & objMyContractFieldName.InstrumentName & " FROM " & objMyContractFieldName.TableName & "  Order By " & objMyContractFieldName.InstrumentName

                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandText = strQuery
                            objDataReader = objSqlleCmd.ExecuteReader

                            While objDataReader.Read()
                                ' Values are stored as read. ToArray(GetType(String)) throws if
                                ' any value is not a String, for example a DBNull. The exception
                                ' is swallowed and nothing is cached.
                                arrList.Add(objDataReader.GetValue(0))
                            End While

                            mobjInstrumentTypes.Add(pintExchangeId & "|" & pintMarketId, arrList.ToArray(GetType(System.String)))
                        End If
                    End If
                Catch
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                End Try
            End SyncLock
        End Sub

        ''' <summary>
        ''' Returns expiry dates for a pair, either as stored long values or as formatted display
        ''' text, depending on pblnGetLongExpiryDates. Unfiltered requests are answered from the
        ''' cache when possible. A Nothing pstrInstType throws at Trim and gives Nothing. No
        ''' connection, no mapping or no rows also give Nothing.
        ''' </summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                        ByVal pstrInstType As String, ByVal pblnGetLongExpiryDates As Boolean) As String()
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As New StringBuilder
            Dim objMyContractFieldName As MyContractFieldName
            Dim strStringExpiryDates As StringBuilder
            Dim strLongExpiryDates As StringBuilder
            Dim blnIsSymbolFound As Boolean
            Dim strStringExpDates() As String
            Dim strLongExpDates() As String


            ' Only pstrSymbol is guarded here; pstrInstType must not be Nothing.
            If pstrSymbol Is Nothing Then pstrSymbol = ""
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then

                        ' The cache is used only when no filter is given. A Nothing from the cache
                        ' falls through to the query, which then refills it.
                        If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                            If pblnGetLongExpiryDates = True Then
                                ' With Option Strict Off, the Integer ids are converted to the
                                ' String parameters. Since they are never blank, the "-1"
                                ' substitution in the property does not happen.
                                strLongExpDates = FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
                                If Not strLongExpDates Is Nothing Then
                                    Return strLongExpDates
                                End If
                            Else
                                strStringExpDates = FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                                If Not strStringExpDates Is Nothing Then
                                    Return strStringExpDates
                                End If
                            End If
                        End If

                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        If Not objMyContractFieldName Is Nothing Then

                            objSqlleCmd = mobjSQLMastersCon.CreateCommand

                            ' DISTINCT applies to the pair of columns, so one expiry value that
                            ' has two different display texts appears twice.
                            strQuery.Append(" SELECT DISTINCT " & objMyContractFieldName.ExpiryDate & " , " & objMyContractFieldName.DisplayExpiryDate & " FROM " & objMyContractFieldName.TableName & "  ")
                            If pstrSymbol.Trim.Length > 0 Then
                                strQuery.Append(" WHERE ")
                                strQuery.Append(objMyContractFieldName.Symbol)
                                strQuery.Append(" = @Symbol ")
                                objSqlleCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)
                                blnIsSymbolFound = True
                            End If
                            If pstrInstType.Trim.Length > 0 Then
                                ' The flag decides whether the instrument clause starts the WHERE
                                ' or extends it. For example, a symbol and an instrument type
                                ' together give "WHERE <symbol> = @Symbol AND <instrument> =
                                ' @InstType".
                                If Not blnIsSymbolFound Then
                                    strQuery.Append(" WHERE ")
                                Else
                                    strQuery.Append(" AND ")
                                End If
                                strQuery.Append(objMyContractFieldName.InstrumentName)
                                strQuery.Append(" = @InstType ")
                                objSqlleCmd.Parameters.AddWithValue("@InstType", pstrInstType)
                            End If
                            strQuery.Append(" ORDER BY ")
                            strQuery.Append(objMyContractFieldName.ExpiryDate)
                            strQuery.Append(" ; ")

                            objSqlleCmd.CommandText = strQuery.ToString

                            objDataReader = objSqlleCmd.ExecuteReader

                            ' Each row appends to both builders in the same order. Element i of
                            ' the long list and element i of the display list therefore come from
                            ' the same row. For example, stored values 100 and 200 give "100|200".
                            While objDataReader.Read()
                                If strStringExpiryDates Is Nothing Then
                                    strStringExpiryDates = New StringBuilder
                                    strStringExpiryDates.Append(GetFormatedExpiryDate(CStr(objDataReader(objMyContractFieldName.DisplayExpiryDate))))
                                Else
                                    strStringExpiryDates.Append("|").Append(GetFormatedExpiryDate(CStr(objDataReader(objMyContractFieldName.DisplayExpiryDate))))
                                End If

                                If strLongExpiryDates Is Nothing Then
                                    strLongExpiryDates = New StringBuilder
                                    strLongExpiryDates.Append(objDataReader(objMyContractFieldName.ExpiryDate))
                                Else
                                    strLongExpiryDates.Append("|").Append(objDataReader(objMyContractFieldName.ExpiryDate))
                                End If
                            End While

                            If Not strLongExpiryDates Is Nothing Then
                                ' Splitting on "|" undoes the joining above. When no row was read,
                                ' both builders are still Nothing, and both arrays stay Nothing.
                                strLongExpDates = strLongExpiryDates.ToString.Split(CType("|", Char))
                                ' The result is cached only when both the symbol and the
                                ' instrument type are blank.
                                If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                                    mobjMyExpiryDatesSQL.AddLongExpiryList(strLongExpDates, pintExchangeId, pintMarketId)
                                End If
                            End If
                            If Not strStringExpiryDates Is Nothing Then
                                strStringExpDates = strStringExpiryDates.ToString.Split(CType("|", Char))
                                If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                                    mobjMyExpiryDatesSQL.AddStringExpiryList(strStringExpDates, pintExchangeId, pintMarketId)
                                End If
                            End If
                            If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                                ' Both arrays go to the cache together, so each long value can be
                                ' matched to its display text in either direction.
                                mobjMyExpiryDatesSQL.AddExpiryList(strLongExpDates, strStringExpDates, pintExchangeId, pintMarketId)
                            End If
                            If pblnGetLongExpiryDates Then
                                Return strLongExpDates
                            Else
                                Return strStringExpDates
                            End If
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Converts a display expiry into its stored long form through the cache alone, with no
        ''' query. A blank market becomes "-1", the same substitution the Fetch properties make.
        ''' </summary>
        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrStringExpiryDate As String, ByVal pstrMarketId As String) As String
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetLongExpiryDate(pstrStringExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        ''' <summary>
        ''' The reverse of GetLongExpiryDateForScript: it looks up the display text for a stored
        ''' expiry through the cache.
        ''' </summary>
        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngLongExpiryDate As Long, ByVal pstrMarketId As String) As String
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetStringExpiryDate(plngLongExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        ''' <summary>
        ''' Highest sequence id in the master table for an exchange and market; 0 when no table is
        ''' found or on error. Only equity on BSE or NORVEVO reads Securities; everything else,
        ''' including equity on exchange 0, uses the mapped table. It uses the connection as is,
        ''' without ConnectToSQLLiteMasters.
        ''' </summary>
        Public Function GetMaxSeqIdForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Integer
            Dim intSeqId As Integer = 0
            Dim strQuery As String
            Dim blnIsTable As Boolean = False
            Dim objSqlleCmd As SqlClient.SqlCommand
            SyncLock mobjSharedObj
                Try
                    If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then  ' Changed on 05022010
                        If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then  ' BSE or NORVEVO
                            ' The Securities column name is fixed here, while every other case
                            ' takes its sequence column from the mapping.
                            If LocalDbUtilitySQL.DoesTableExist("Securities", mobjSQLMastersCon) Then
                                strQuery = "SELECT MAX(scsequenceid) FROM Securities"
                                blnIsTable = True
                            End If
                        End If
                    End If
                    If Not blnIsTable Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                        If Not objMyContractFieldName Is Nothing Then
                            If Not LocalDbUtilitySQL.DoesTableExist(objMyContractFieldName.TableName, mobjSQLMastersCon) Then
                                ' A ContractSearchController is constructed and released when the
                                ' mapped table is missing. The existence check is then repeated,
                                ' so the table is used if it exists by the second check.
                                Dim objContractController As New ContractSearchController
                                objContractController = Nothing
                            End If
                            If LocalDbUtilitySQL.DoesTableExist(objMyContractFieldName.TableName, mobjSQLMastersCon) Then
                                strQuery = "SELECT MAX(" & objMyContractFieldName.SequenceId & " ) FROM " & objMyContractFieldName.TableName
                                blnIsTable = True
                            End If
                        End If
                    End If
                    If blnIsTable Then
                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString

                        ' MAX over an empty table returns NULL. The scalar goes through
                        ' GetFormattedValue as an integer before CInt.
                        intSeqId = CInt(LocalDbUtilitySQL.GetFormattedValue(objSqlleCmd.ExecuteScalar, ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
                    End If
                Catch ex As Exception
                    Debug.WriteLine("Error in GetMaxSeqIdForScript: " & ex.Message)
                Finally
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return intSeqId
        End Function

        ''' <summary>
        ''' Distinct symbols in ascending order. Non-equity requests without an instrument filter
        ''' are answered from mobjMySymbolsSQL when it holds the pair. Equity reads Securities,
        ''' limited to a positive BSE scrip code or NORVEVO token for those exchanges; other markets
        ''' read the mapped table. A Nothing pstrInstrumentName throws on .Trim, and Nothing is
        ''' returned.
        ''' </summary>
        Private Function GetSymbolsForScript(ByVal pintExchangeId As Integer, _
                                             ByVal pintMarketId As Integer, _
                                             Optional ByVal pstrInstrumentName As String = "", _
                                             Optional ByVal pstrCompanyName As String = "") As String()

            Dim strSymbols() As String
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String
            Dim blnIsQueryDefined As Boolean = False
            Dim strColumnName As String = ""
            Dim objMyContractFieldName As MyContractFieldName
            Dim arrList As ArrayList

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' The cache is read only for non-equity requests without an instrument
                        ' filter. Equity lists are written to the cache below but always come from
                        ' a fresh query.
                        If pintMarketId <> Constants.General.MKT_EQUITY_VALUE AndAlso pstrInstrumentName.Trim.Length = 0 Then
                            Dim strSymbolsTmp As String()
                            strSymbolsTmp = mobjMySymbolsSQL.GetSymbols(pintExchangeId, pintMarketId)
                            If Not strSymbolsTmp Is Nothing Then
                                Return strSymbolsTmp
                            End If
                        End If

                        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                            ' When the Securities table is missing, no equity query is defined and
                            ' the mapped table for the pair is tried instead.
                            If LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_SECURITIES, mobjSQLMastersCon) Then
                                strQuery = "SELECT DISTINCT " & Constants.SecurityBean.f_Symbol & " FROM Securities "
                                ' BSE keeps rows with a positive scrip code, NORVEVO keeps rows
                                ' with a positive token, and an exchange of 0 or less uses "WHERE
                                ' 1 = 1". That form lets the company clause start with AND.
                                If (pintExchangeId = Constants.General.EX_BSE_VALUE) Then
                                    strQuery += " WHERE BscScripCode > 0 "
                                ElseIf (pintExchangeId = Constants.General.EX_NORVEVO_VALUE) Then
                                    strQuery += " WHERE NscToken > 0 "
                                ElseIf pintExchangeId <= 0 Then
                                    strQuery += " WHERE 1 = 1 "
                                End If

                                If (pstrCompanyName <> "") Then
                                    ' The parameter is given a trailing %, so this is a prefix
                                    ' match. For example, "Abc" becomes "Abc%" and matches company
                                    ' names that begin with Abc.
                                    strQuery += " AND sccompanyname like @CompanyName"
                                End If

                                strQuery += " ORDER BY " & Constants.SecurityBean.f_Symbol & " asc"
                                blnIsQueryDefined = True
                                strColumnName = Constants.SecurityBean.f_Symbol
                            End If
                        End If

                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        If Not blnIsQueryDefined AndAlso Not objMyContractFieldName Is Nothing Then
                            strQuery = "SELECT DISTINCT " & objMyContractFieldName.Symbol & " FROM " & objMyContractFieldName.TableName
                            ' The instrument filter exists only for the mapped contract tables.
                            ' Equity queries ignore pstrInstrumentName.
                            If (pstrInstrumentName.Trim.Length > 0) Then
                                strQuery += " WHERE " & objMyContractFieldName.InstrumentName & " = @InstrumentName "
                            End If
                            strQuery += " ORDER BY " & objMyContractFieldName.Symbol & " ASC "
                            blnIsQueryDefined = True
                            strColumnName = objMyContractFieldName.Symbol
                        End If

                        If blnIsQueryDefined Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            If (pstrCompanyName <> "") Then
                                objSqlleCmd.Parameters.AddWithValue("@CompanyName", pstrCompanyName.Trim & "%")
                            End If
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", pstrInstrumentName)

                            objDataReader = objSqlleCmd.ExecuteReader()

                            arrList = New ArrayList

                            While objDataReader.Read()
                                ' CStr of a DBNull symbol throws, and the whole call returns
                                ' Nothing.
                                arrList.Add(CStr(objDataReader(strColumnName)))
                            End While

                            strSymbols = CType(arrList.ToArray(GetType(String)), String())
                        End If

                        ' Only a non-Nothing result with no instrument or company filter is
                        ' passed to mobjMySymbolsSQL.Add.
                        If Not strSymbols Is Nothing AndAlso pstrInstrumentName.Trim.Length = 0 AndAlso pstrCompanyName = "" Then
                            mobjMySymbolsSQL.Add(strSymbols, pintExchangeId, pintMarketId)
                        End If

                        Return strSymbols

                    End If

                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock

        End Function

        ''' <summary>
        ''' Returns distinct company names, in order, from Securities. Only equity requests define a
        ''' query. Other markets, a failed connection or an error give Nothing.
        ''' </summary>
        Private Function GetCompanyNameForScrips(ByVal pintExchangeId As Integer, _
                                                 ByVal pintMarketId As Integer, _
                                                 Optional ByVal pstrSymbol As String = "") As String()

            Dim strSymbols() As String
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String
            Dim blnIsQueryDefined As Boolean = False
            Dim strColumnName As String = ""
            Dim arrList As ArrayList

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                            strQuery = "SELECT DISTINCT " & Constants.SecurityBean.f_CompanyName & " FROM Securities "

                            If (pintExchangeId = Constants.General.EX_BSE_VALUE) Then
                                strQuery += " WHERE BscScripCode > 0 "
                            ElseIf (pintExchangeId = Constants.General.EX_NORVEVO_VALUE) Then
                                strQuery += " WHERE NscToken > 0 "
                            ElseIf pintExchangeId <= 0 Then
                                strQuery += " WHERE 1 = 1 "
                            End If

                            ' The symbol goes to LIKE unchanged, with no wildcard added. Plain
                            ' text acts as an exact match, while a caller can pass % or _ as a
                            ' pattern.
                            If (pstrSymbol.Trim.Length > 0) Then
                                strQuery += " AND " & Constants.SecurityBean.f_Symbol & " Like @Symbol"
                            End If

                            strQuery += " ORDER BY " & Constants.SecurityBean.f_CompanyName & " asc"
                            blnIsQueryDefined = True
                            strColumnName = Constants.SecurityBean.f_CompanyName
                        End If

                        If blnIsQueryDefined Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)

                            objDataReader = objSqlleCmd.ExecuteReader()

                            arrList = New ArrayList

                            While objDataReader.Read()
                                arrList.Add(CStr(objDataReader(strColumnName)))
                            End While

                            strSymbols = CType(arrList.ToArray(GetType(String)), String())
                        End If

                        Return strSymbols

                    End If

                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock

        End Function

        ''' <summary>
        ''' The result is discarded. The call exists for its side effect of filling mobjMySymbolsSQL
        ''' with the unfiltered list.
        ''' </summary>
        Private Sub InitializeSymbolsForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            GetSymbolsForScript(pintExchangeId, pintMarketId)
        End Sub

        ''' <summary>
        ''' Looks a Security up by BSE scrip code. The Trim test sits outside any Try, so a Nothing
        ''' argument throws NullReferenceException to the caller. Blank or non-numeric text returns
        ''' Nothing before the connection is used.
        ''' </summary>
        Public Function GetSecurityWithBseScripCode(ByVal pstrBseScripCode As String) As Security
            If pstrBseScripCode.Trim.Length <= 0 Then Return Nothing
            If Not IsNumeric(pstrBseScripCode) Then Return Nothing

            Dim objSecurity As Security
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        ' Only text that passed IsNumeric reaches this concatenation. For example,
                        ' "123456" gives "... WHERE <scrip code column> = 123456".
                        strQuery = "SELECT * FROM Securities WHERE " & Constants.SearchConstants.PARAMSCRIPTCODE & " = " & pstrBseScripCode

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery

                        objDataReader = objSqlleCmd.ExecuteReader

                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtilitySQL.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            Try
                                objSecurity.ISIN = LocalDbUtilitySQL.GetStringValue((objDataReader("ISIN")))
                            Catch ex As Exception

                            End Try

                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")

                            ' Unlike GetSecurity, the exchange is set to BSE below whatever the
                            ' token, because a scrip code lookup is by definition a BSE lookup.
                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                            End If

                            objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objSecurity
        End Function

        ''' <summary>
        ''' Returns the full Security, not only its code, for the first row with this symbol and a
        ''' BSE scrip code other than -1. A blank or Nothing symbol returns Nothing.
        ''' </summary>
        Public Function GetBseScripCodeForSymbol(ByVal pstrSymbol As String) As Security
            If pstrSymbol Is Nothing OrElse pstrSymbol.Trim.Length <= 0 Then Return Nothing

            Dim objSecurity As Security
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery = "SELECT * FROM Securities WHERE BSCScripCode <>-1 and  SCSymbol   = @Symbol"

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery
                        objSqlleCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)

                        objDataReader = objSqlleCmd.ExecuteReader

                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtilitySQL.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))
                            Try
                                objSecurity.ISIN = LocalDbUtilitySQL.GetStringValue((objDataReader("ISIN")))
                            Catch ex As Exception

                            End Try

                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")

                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                            End If

                            objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
            Return objSecurity
        End Function

        ''' <summary>
        ''' Cache behind BseScriptCodes. GetBseScripCodes itself does not write it; only the
        ''' property does.
        ''' </summary>
        Private mobjBseScripCodes() As String

        ''' <summary>
        ''' Returns the distinct positive BSE scrip codes as strings, in the column's ascending
        ''' order. That order is kept when the values are turned into text, so numeric 9 stays
        ''' before 10. The result is Nothing when the connection fails or a read throws.
        ''' </summary>
        Public Function GetBseScripCodes() As String()
            Dim arrBseScrips() As String
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String
            Dim arrList As ArrayList

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery = "SELECT DISTINCT BSCScripCode FROM Securities WHERE BSCScripCode > 0 ORDER BY BSCScripCode asc"

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery

                        objDataReader = objSqlleCmd.ExecuteReader()

                        arrList = New ArrayList

                        While objDataReader.Read()
                            arrList.Add(CStr(objDataReader("BSCScripCode")))
                        End While

                        arrBseScrips = CType(arrList.ToArray(GetType(String)), String())

                    End If

                    Return arrBseScrips

                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Returns one Security for an ISIN on an exchange. The ISIN goes to LIKE, so a caller may
        ''' pass a pattern. BSE and NORVEVO keep only listed rows, and other exchanges apply no
        ''' listing filter. Every match is collected, and by default the last row read is returned.
        ''' A non-numeric exchange string throws when compared with the constants, and the result is
        ''' Nothing.
        ''' </summary>
        Public Function GetSecurityWithISIN_No(ByVal pstrExchangeId As String, ByVal pstrISIN_No As String) As Security
            If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then Return Nothing
            If pstrISIN_No Is Nothing OrElse pstrISIN_No.Trim.Length = 0 Then Return Nothing
            Dim objSecurity As Security
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            Dim objSecurityColl As New ScriptCollection
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery = "Select * from Securities Where ISIN  like  @ISIN and "
                        ' With Option Strict Off, the exchange string is compared as a number with
                        ' the Integer constant.
                        If pstrExchangeId = Constants.General.EX_BSE_VALUE Then
                            strQuery &= " BSCSCRIPCODE <> -1"
                        ElseIf pstrExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                            strQuery &= " NSCTOKEN <> -1 "
                        Else
                            strQuery &= " 1 = 1 "
                        End If

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery
                        objSqlleCmd.Parameters.AddWithValue("@ISIN", pstrISIN_No)

                        objDataReader = objSqlleCmd.ExecuteReader
                        While objDataReader.Read()
                            '---  While Loop runs if ISIN No. is available for BSE and NORVEVO
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtilitySQL.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            objSecurity.ISIN = LocalDbUtilitySQL.GetStringValue((objDataReader("ISIN")))


                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")

                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                                objSecurity.BSEScripCode = CStr(objDataReader("BSCSCRIPCODE"))
                            End If
                            ' The exchange is always set to BSE here, even for rows found through
                            ' an NORVEVO request.
                            objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                            objSecurityColl.Add(objSecurity)

                        End While
                    End If
                    ' With several matches, the choice changes only when the codes include both a
                    ' "5" prefix and a "6" prefix. For example, rows with codes "600001" and
                    ' "500001" return the "500001" row. Any other mix keeps the last row read.
                    If objSecurityColl.Count > 1 Then
                        ''Change lead to lag Start
                        Dim objSecTemp As Security
                        Dim v_bse5grpFnd As Boolean = False
                        Dim v_bse6grpFnd As Boolean = False
                        For Each objScript As IScript In objSecurityColl
                            objSecTemp = objScript
                            If objSecTemp.BSEScripCode.Trim.Length > 0 Then
                                If objSecTemp.BSEScripCode.Trim.StartsWith("6") Then
                                    v_bse6grpFnd = True
                                ElseIf objSecTemp.BSEScripCode.Trim.StartsWith("5") Then
                                    v_bse5grpFnd = True
                                End If
                            End If

                        Next
                        If v_bse5grpFnd Then
                            If v_bse6grpFnd Then
                                For Each objScript As IScript In objSecurityColl
                                    objSecTemp = objScript
                                    If objSecTemp.BSEScripCode.Trim.StartsWith("5") Then
                                        objSecurity = objSecTemp
                                    End If

                                Next
                            End If
                        End If

                        ''Change lead to lag End
                    End If
                    ' The result is Nothing when no row matched or the connection failed.
                    Return objSecurity
                Catch ex As Exception

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function
#End Region

#Region "Private Utility Functions"

        ''' <summary>
        ''' CDate parses with the current culture. Text it cannot read as a date, such as "ABC", is
        ''' returned unchanged instead of throwing.
        ''' </summary>
        Public Shared Function GetFormatedExpiryDate(ByVal pstrExpiryDate As String) As String
            Try
                Dim strExpiryDate As String
                Dim objExpiryDateTime As DateTime

                objExpiryDateTime = CDate(pstrExpiryDate)
                ' format expiry date according to user format
                strExpiryDate = Format(objExpiryDateTime, Constants.StockConstants.EXPIRY_DATE_FORMAT)
                Return strExpiryDate

            Catch ex As Exception
                Return pstrExpiryDate
            End Try
        End Function

        ''' <summary>
        ''' Multiplies a strike price by 100 and leaves "" and "-1" as they are; for example, "12.5"
        ''' becomes "1250". CDbl uses the current culture, and non-numeric text throws
        ''' InvalidCastException to the caller. GetStrikePrices divides stored strikes by 100, the
        ''' reverse step.
        ''' </summary>
        Public Shared Function GetActualStrikePrice(ByVal pstrStrikePrice As String) As String
            Dim strStrikePrice As String = pstrStrikePrice

            Select Case strStrikePrice
                Case "", "-1"

                Case Else
                    strStrikePrice = CStr(CDbl(pstrStrikePrice) * 100)

            End Select

            Return strStrikePrice
        End Function

        ''' <summary>
        ''' Strips every "/" and then checks for an exact key, so "/Login/" is looked up as "Login".
        ''' Hashtable keys compare case-sensitively by default. A Nothing argument equals "" in VB
        ''' string comparison and returns False. The list is loaded on first use, and when it cannot
        ''' be loaded the method ends with False.
        ''' </summary>
        Public Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
            Try
                If pstrServlet <> "" Then
                    pstrServlet = pstrServlet.Trim.Replace("/", "")
                    If mobjSecureServletList Is Nothing Then
                        mobjSecureServletList = GetSecureServletList()
                    End If
                    If Not mobjSecureServletList Is Nothing Then
                        If mobjSecureServletList.Count > 0 Then
                            Return mobjSecureServletList.ContainsKey(pstrServlet)
                        Else
                            Return False
                        End If
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds a Hashtable of servlet names, with each name as both key and value. The result is
        ''' Nothing when the connection fails, the table is missing, or the read throws. A name
        ''' repeated in the table makes Add throw, so a single duplicate row gives Nothing for the
        ''' whole list.
        ''' </summary>
        Private Function GetSecureServletList() As Hashtable
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSecureServletList As Hashtable
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    ' This call can be nested inside ConnectToSQLLiteMasters. The connection is
                    ' already open by then, so it returns True without reloading anything.
                    If ConnectToSQLLiteMasters() Then
                        If LocalDbUtilitySQL.DoesTableExist("SecureServlets", mobjSQLMastersCon) Then

                            strQuery = " SELECT ServletNames FROM SecureServlets"
                            Try
                                objSqlleCmd = mobjSQLMastersCon.CreateCommand
                                objSqlleCmd.CommandType = CommandType.Text
                                objSqlleCmd.CommandText = strQuery.ToString

                                objDataReader = objSqlleCmd.ExecuteReader()
                                objSecureServletList = New Hashtable
                                While objDataReader.Read
                                    objSecureServletList.Add(objDataReader("ServletNames"), objDataReader("ServletNames"))
                                End While
                                Return objSecureServletList
                            Catch ex As Exception
                                Debug.WriteLine("Error in GetSecureServletList : " & ex.Message)
                                Return Nothing
                            Finally
                                If Not objDataReader Is Nothing Then
                                    objDataReader.Close()
                                    objDataReader = Nothing
                                End If
                                objSqlleCmd = Nothing
                            End Try
                        Else
                            Return Nothing
                        End If
                    End If
                Catch ex As Exception
                    Return Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Looks up the ScreenFields name for a field id. A missing row or any failure is rethrown
        ''' wrapped, with the cause in InnerException. The connect result is not checked, so a
        ''' missing connection surfaces as that wrapped error.
        ''' </summary>
        Public Function getDisplayName(ByVal pintSFSCRID As Short) As String
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim objDataReader As SqlClient.SqlDataReader
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    ConnectToSQLLiteMasters()
                    strQuery = "SELECT " & Constants.ScreenFieldBean.f_Name & " FROM ScreenFields WHERE " & Constants.ScreenFieldBean.f_Id & " = " & CStr(pintSFSCRID)
                    objSqlleCmd = mobjSQLMastersCon.CreateCommand
                    objSqlleCmd.CommandType = CommandType.Text
                    objSqlleCmd.CommandText = strQuery

                    objDataReader = objSqlleCmd.ExecuteReader

                    If objDataReader.Read = True Then
                        Return objDataReader(0).ToString
                    Else
                        Throw New Exception("NO " & Constants.ScreenFieldBean.f_Name & " Found in Securities Table where " & Constants.ScreenFieldBean.f_Id & " = " & pintSFSCRID.ToString)
                    End If
                Catch ex As Exception
                    Throw New Exception("Error While Finding sfname in ScreenFields Table ", ex)
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Runs the same ScreenFields query as getDisplayName and returns the same text.
        ''' GetSecuritiesDetail uses it as a column name in the SELECT list.
        ''' </summary>
        Public Function getColumnName(ByVal pintSFSCRID As Short) As String
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim objDataReader As SqlClient.SqlDataReader
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    ConnectToSQLLiteMasters()
                    strQuery = "SELECT " & Constants.ScreenFieldBean.f_Name & " FROM ScreenFields WHERE " & Constants.ScreenFieldBean.f_Id & " = " & CStr(pintSFSCRID)
                    objSqlleCmd = mobjSQLMastersCon.CreateCommand
                    objSqlleCmd.CommandType = CommandType.Text
                    objSqlleCmd.CommandText = strQuery

                    objDataReader = objSqlleCmd.ExecuteReader

                    If objDataReader.Read = True Then
                        Return objDataReader(0).ToString
                    Else
                        Throw New Exception("NO " & Constants.ScreenFieldBean.f_Name & " Found in Securities Table where " & Constants.ScreenFieldBean.f_Id & " = " & pintSFSCRID.ToString)
                    End If
                Catch ex As Exception
                    Throw New Exception("Error While Finding sfname in ScreenFields Table ", ex)
                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Returns the distinct strike prices for an instrument and symbol, divided by 100 and in
        ''' ascending order. The ids come in as strings and are converted when passed to the
        ''' controller. For an integer column, SQL Server divides as integers, so a stored 1250
        ''' gives "12". For a float column it gives "12.5".
        ''' </summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim strStrikePrices() As String
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim strQuery As String
            Dim arrList As ArrayList
            Dim objMyContractFieldName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                        pstrMarketId = "-1"
                    End If
                    If ConnectToSQLLiteMasters() Then
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pstrMarketId)
                        strQuery = "SELECT DISTINCT ( " & objMyContractFieldName.StrikePrice & " / 100 ) FROM " & objMyContractFieldName.TableName
                        strQuery += " WHERE " & objMyContractFieldName.InstrumentName & " = @InstrumentName "
                        strQuery += " AND " & objMyContractFieldName.Symbol & " = @Symbol "
                        ' An expiry of 0 or less leaves the expiry filter off, so strikes from
                        ' every expiry are merged. A positive value goes into the text as digits.
                        If plngExpiryDate > 0 Then
                            strQuery += " AND " & objMyContractFieldName.ExpiryDate & " = " & CStr(plngExpiryDate)
                        End If

                        ' ORDER BY 1 sorts by the first selected column, the divided strike, which
                        ' has no name of its own.
                        strQuery += " ORDER BY 1 ASC "

                        If strQuery.Trim.Length > 0 Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                            objDataReader = objSqlleCmd.ExecuteReader
                            arrList = New ArrayList

                            While objDataReader.Read()
                                arrList.Add(CStr(objDataReader(0)))
                            End While
                            strStrikePrices = CType(arrList.ToArray(GetType(String)), String())
                        End If
                    End If
                    ' Nothing is returned when the connection fails. Errors are swallowed and also
                    ' end with Nothing.
                    Return strStrikePrices
                Catch

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Returns the distinct option types for an instrument and symbol, optionally limited to
        ''' one expiry, in ascending order. It uses the same mapping, blank-market substitution and
        ''' expiry rule as GetStrikePrices.
        ''' </summary>
        Public Function GetOptionTypes(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim strOptionTypes() As String
            Dim objDataReader As System.Data.SqlClient.SqlDataReader
            Dim objSqlleCmd As SqlClient.SqlCommand
            Dim arrList As ArrayList
            Dim strQuery As String
            Dim objMyContractFieldName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                        pstrMarketId = "-1"
                    End If
                    If ConnectToSQLLiteMasters() Then
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pstrMarketId)
                        strQuery = "SELECT DISTINCT ( " & objMyContractFieldName.OptionType & " ) FROM " & objMyContractFieldName.TableName
                        strQuery += " WHERE " & objMyContractFieldName.InstrumentName & " = @InstrumentName "
                        strQuery += " AND " & objMyContractFieldName.Symbol & " = @Symbol "
                        If plngExpiryDate > 0 Then
                            strQuery += " AND " & objMyContractFieldName.ExpiryDate & " = " & CStr(plngExpiryDate)
                        End If

                        strQuery += " ORDER BY " & objMyContractFieldName.OptionType & " ASC "
                        If strQuery.Trim.Length > 0 Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                            objDataReader = objSqlleCmd.ExecuteReader
                            arrList = New ArrayList

                            While objDataReader.Read()
                                ' CStr of a DBNull option type throws. The bare Catch then
                                ' swallows it, and the call returns Nothing.
                                arrList.Add(CStr(objDataReader(0)))
                            End While
                            strOptionTypes = CType(arrList.ToArray(GetType(String)), String())
                        End If
                    End If
                    Return strOptionTypes
                Catch

                Finally
                    If Not objDataReader Is Nothing Then
                        objDataReader.Close()
                        objDataReader = Nothing
                    End If
                    objSqlleCmd = Nothing
                End Try
            End SyncLock
        End Function
#End Region

    End Class
End Namespace
