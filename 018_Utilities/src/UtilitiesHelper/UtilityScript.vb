' Each query method takes the shared lock mobjSharedObj and calls ConnectToSQLLiteMasters to open
' or reopen the one shared SQLite connection before building its SQL. Equity requests for the two
' equity exchanges, or for exchange 0, read the Securities table directly. Other requests ask
' MyContractFieldController for the table and column names that belong to an exchange and market
' pair, and map that table's rows into Contract objects. Symbols, instrument names, expiry dates
' and contracts fetched by id are cached per pair in instance tables, and the expiry cache also
' translates between display and numeric expiry dates. Database errors inside the query methods
' are caught, so a failed lookup shows up as Nothing or as an empty or shorter collection. Option
' Strict Off lets reader values, strings and numbers convert implicitly throughout.
Option Strict Off
Option Explicit On

Imports System
Imports Finisar.SQLite
Imports System.Text
Imports System.Globalization

Namespace UtilitiesHelper
    ''' <summary>
    ''' Masters lookups (securities, contracts, symbols, expiry dates) over the local SQLite
    ''' Masters.db; the twin of UtilityScritSql, which does the same over SQL Server Express. One
    ''' shared instance (GetInstance) goes into BusinessLogic.data with its caches; the connection
    ''' is Shared and so is not serialized.
    ''' </summary>
    <Serializable()> Public Class UtilityScript

        ''' <summary>
        ''' One connection for every call. ConnectToSQLLiteMasters opens it lazily and clears it
        ''' when opening throws. MastersConnection lets other code read or replace it.
        ''' </summary>
        Private Shared mobjSQLMastersCon As SQLiteConnection
        ''' <summary>
        ''' Guards the lazy creation of the instance and serializes the query methods on the one
        ''' connection. SyncLock is re-entrant on the same thread, so GetSecureServletList can take
        ''' it again when ConnectToSQLLiteMasters is reached from inside another locked lookup.
        ''' </summary>
        Private Shared mobjSharedObj As New Object
        Private Shared mobjInstance As UtilityScript
        ''' <summary>
        ''' Maps an exchange and market pair to the table and column names of its contract table. It
        ''' is created along with the connection, so methods that use it without connecting first,
        ''' such as GetInstrumentNames and GetMaxSeqIdForScript, depend on an earlier successful
        ''' connect.
        ''' </summary>
        Private mobjMyContractFieldController As MyContractFieldController
        ''' <summary>
        ''' Expiry dates per pair in both display and numeric form. GetExpiryDates fills it only
        ''' when called without symbol or instrument filters.
        ''' </summary>
        Private mobjMyExpiryDatesSQL As New MyExpiryDatesSQLHash
        ''' <summary>
        ''' Servlet names from the SecureServlets table, each stored as both key and value; loaded
        ''' on connect or on the first IsServletInSecureList call.
        ''' </summary>
        Private mobjSecureServletList As Hashtable
        ''' <summary>
        ''' Full symbol lists per pair, filled only by unfiltered GetSymbolsForScript calls.
        ''' </summary>
        Private mobjMySymbolsSQL As New MySymbolsSQL
        ''' <summary>
        ''' Contracts found by GetScript by id, keyed "id^exchange^market".
        ''' </summary>
        Private mobjContractsColl As New Hashtable

        Private Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Double-checked creation: the outer test skips the lock once the instance exists, and the
        ''' inner test stops two threads that both saw Nothing from each creating an instance.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityScript
            Get
                If mobjInstance Is Nothing Then
                    SyncLock mobjSharedObj
                        If mobjInstance Is Nothing Then
                            mobjInstance = New UtilityScript
                        End If
                    End SyncLock
                End If
                Return mobjInstance
            End Get
        End Property

        ''' <summary>
        ''' Builds the field controller only after a successful connect. ConnectToSQLLiteMasters
        ''' creates it itself when it opens the database, so the second test covers a connection
        ''' that was set through MastersConnection and only reopened.
        ''' </summary>
        Public Sub InitializeUtilityScrip()
            Try
                ' A False result means opening threw; the controller is then left as it was.
                If Not ConnectToSQLLiteMasters() Then
                    Return
                End If

                If mobjMyContractFieldController Is Nothing Then
                    mobjMyContractFieldController = New MyContractFieldController(mobjSQLMastersCon)
                End If
            Catch ex As Exception
                ' Errors are only written to the debug output; callers get no signal apart from
                ' later lookups returning Nothing.
                System.Diagnostics.Debug.WriteLine("Error in InitializeUtilityScrip" & ex.Message)
                System.Diagnostics.Debug.WriteLine("Error in InitializeUtilityScrip" & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' A connection set here makes ConnectToSQLLiteMasters take its existing-connection branch,
        ''' which reopens it if closed but loads neither the servlet list nor the controller.
        ''' </summary>
        Public Shared Property MastersConnection() As SQLiteConnection
            Get
                Return mobjSQLMastersCon
            End Get
            Set(ByVal Value As SQLiteConnection)
                mobjSQLMastersCon = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing until a connect or IsServletInSecureList has loaded it, and also when the
        ''' SecureServlets table does not exist.
        ''' </summary>
        Public ReadOnly Property SecureServlets() As Hashtable
            Get
                Return mobjSecureServletList
            End Get
        End Property

        ''' <summary>
        ''' Loaded from Securities on first read and then served from mobjBseScripCodes; a Nothing
        ''' result is fetched again on the next read.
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
        ''' Returns Nothing while the field controller has not been created.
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
        ''' Handles three cases. With no connection yet, it opens Masters through LocalDbUtility and
        ''' loads the servlet list and controller. A closed connection is reopened in place. A
        ''' connection still not open after that is dropped and opened afresh with a new controller.
        ''' Only an exception returns False.
        ''' </summary>
        Public Function ConnectToSQLLiteMasters() As Boolean
            Try
                If mobjSQLMastersCon Is Nothing Then
                    ' OpenDatabase fills the ByRef connection. GetSecureServletList then calls
                    ' back into this method, finds the connection set and takes the other branch,
                    ' so the recursion stops after one level.
                    If LocalDbUtility.OpenDatabase(mobjSQLMastersCon, "Masters", False) Then
                        mobjSecureServletList = GetSecureServletList()
                        If mobjMyContractFieldController Is Nothing Then
                            mobjMyContractFieldController = New MyContractFieldController(mobjSQLMastersCon)
                        End If
                    End If
                Else
                    ' Reopening keeps the same connection object, so the controller and servlet
                    ' list stay as they are.
                    If mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Open()
                    End If
                    ' Any state other than Open, such as Broken, throws the old connection away.
                    ' Unlike the first case, this path replaces the controller even when one
                    ' exists.
                    If Not (mobjSQLMastersCon.State = ConnectionState.Open) Then
                        mobjSQLMastersCon = Nothing
                        If LocalDbUtility.OpenDatabase(mobjSQLMastersCon, "Masters", False) Then
                            mobjSecureServletList = GetSecureServletList()
                            mobjMyContractFieldController = New MyContractFieldController(mobjSQLMastersCon)
                        End If
                    Else
                    End If
                End If
                Return True
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("Error in ConnectToSQLLiteMasters " & ex.Message)
                System.Diagnostics.Debug.WriteLine("Error in ConnectToSQLLiteMasters " & ex.StackTrace)
                ' Clearing the connection makes the next call start again from the first case.
                mobjSQLMastersCon = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Closes and clears the shared connection for every caller; the next lookup reopens
        ''' Masters through ConnectToSQLLiteMasters. The controller and the servlet list are kept.
        ''' </summary>
        Public Function DisConnectSQLLiteMasters() As Boolean
            Try
                If Not mobjSQLMastersCon Is Nothing Then
                    ' Close is skipped for a connection that is already closed; the reference is
                    ' cleared either way.
                    If Not mobjSQLMastersCon.State = ConnectionState.Closed Then
                        mobjSQLMastersCon.Close()
                    End If

                    mobjSQLMastersCon = Nothing
                End If
                Return True
            Catch ex As Exception
                ' A failing Close returns False and leaves the reference set.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' True when GetSecurity finds any matching row; a failed query also gives False, because
        ''' GetSecurity catches its own errors.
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
        ''' Matches either the symbol and series pair or, when the symbol text equals a BSE scrip
        ''' code cast to text, that code alone. For example, "123456" with any series finds the row
        ''' whose BSCScripCode is 123456.
        ''' </summary>
        Private Function GetSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pintExchange As Integer) As Security
            Dim objSecurity As Security
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As New StringBuilder

            ' The whole read, from connecting to closing the reader, runs under the shared lock so
            ' no other lookup uses the connection meanwhile.
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery.Append("SELECT * FROM Securities WHERE ((")
                        strQuery.Append(Constants.SecurityBean.f_Symbol & " = @Symbol AND ")
                        strQuery.Append(Constants.SecurityBean.f_Series & " = @Series) OR ")
                        strQuery.Append("CAST(BSCScripCode AS TEXT) = @Symbol)")

                        ' Exchange 0 means any exchange. For the two equity exchanges a filter is
                        ' added that the security is listed there, marked by a token other than
                        ' -1. Other exchange values add no filter.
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
                        ' Nothing becomes an empty string so the parameter has a value.
                        objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                        objSqlleCmd.Parameters.AddWithValue("@Series", If(pstrSeries, ""))

                        objDataReader = objSqlleCmd.ExecuteReader

                        ' Only the first matching row is used, in whatever order SQLite returns
                        ' the rows.
                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtility.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            ' ISIN is read in its own Try so a missing ISIN column leaves ISIN
                            ' unset instead of losing the whole security.
                            Try
                                objSecurity.ISIN = LocalDbUtility.GetStringValue((objDataReader("ISIN")))
                            Catch ex As Exception
                                System.Diagnostics.Debug.WriteLine("Error while fetching ISIN Number in GetSecurity Function ." & ex.Message)
                            End Try
                            objSecurity.NORVEVOToken = objDataReader(Constants.NORVEVOSecurityBean.f_Token)
                            objSecurity.NORVEVOBoardLotQuantity = objDataReader(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)
                            objSecurity.NORVEVOTickSize = objDataReader(Constants.NORVEVOSecurityBean.f_TickSize)
                            objSecurity.BSEToken = objDataReader("BSCScripCode")
                            objSecurity.BSEBoardLotQuantity = objDataReader("BSCBoardLot")

                            objSecurity.BSETickSize = objDataReader("BSCTickSize")
                            ' A BSE token of 0 or more marks a BSE listing and brings the BSE id,
                            ' name and group; a negative token sets the exchange to the other
                            ' equity exchange.
                            If objSecurity.BSEToken >= 0 Then
                                objSecurity.BSEScriptId = CStr(objDataReader("BSCScriptId"))
                                objSecurity.BSEScriptName = CStr(objDataReader("BSCScriptName"))
                                objSecurity.BSEGroupName = CStr(objDataReader("BSCGroupName"))
                                objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            Else
                                objSecurity.ExchangeId = Constants.General.EX_NORVEVO_VALUE
                            End If

                            ' A non-zero exchange from the caller replaces the one derived from
                            ' the token.
                            If pintExchange <> 0 Then
                                objSecurity.ExchangeId = pintExchange
                            End If
                            ' Securities rows are equity by definition here, so the market is
                            ' fixed rather than read.
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                        End If
                    End If
                Catch ex As Exception

                Finally
                    ' Closing the reader in Finally releases it even when mapping a column throws,
                    ' which matters on the shared connection. A failure after the row was read
                    ' returns the security as far as it was filled.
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
        ''' Looks up a security by primary id. Ids of 0 or less return Nothing without touching the
        ''' database. The mapping matches the symbol lookup, but with no exchange filter and no
        ''' override, so ExchangeId comes from the BSE token alone.
        ''' </summary>
        Private Function GetSecurity(ByVal plngSecurityId As Long) As Security
            If plngSecurityId <= 0 Then Return Nothing
            Dim objSecurity As Security
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery = "SELECT * FROM Securities WHERE " & Constants.SecurityBean.f_Id & " = @Id"

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery
                        objSqlleCmd.Parameters.AddWithValue("@Id", plngSecurityId)

                        objDataReader = objSqlleCmd.ExecuteReader

                        If objDataReader.Read = True Then
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtility.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            Try
                                objSecurity.ISIN = LocalDbUtility.GetStringValue((objDataReader("ISIN")))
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

                            ' Market is fixed to equity for every row of Securities.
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
            ' Nothing when no row matched, the connection could not be made or the query failed.
            Return objSecurity
        End Function

#Region "Contract Utility"

        ''' <summary>
        ''' As the class's default property, instance(exchange, market) returns the symbol list
        ''' through GetSymbolsForScript and its cache.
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
        ''' Company names come only from Securities, so only the equity market returns a list; other
        ''' markets return Nothing.
        ''' </summary>
        Public ReadOnly Property GetScriptCompanyName(ByVal pintExchangeId As Integer, _
                                                      ByVal pintMarketId As Integer, _
                                                      Optional ByVal pstrSymbol As String = "") As String()
            Get
                Return GetCompanyNameForScrips(pintExchangeId, pintMarketId, pstrSymbol)
            End Get
        End Property

        ''' <summary>
        ''' The ids arrive as text. A blank id becomes "-1" before CInt, so the cache is asked for
        ''' the -1 pair, and text that is not a number makes CInt throw to the caller.
        ''' </summary>
        Public ReadOnly Property FetchScriptLongExpiryDates(ByVal pintExchangeId As String, Optional ByVal pintMaketId As String = "") As String()
            Get
                If pintExchangeId Is Nothing OrElse pintExchangeId.Trim.Length = 0 Then
                    pintExchangeId = "-1"
                End If
                If pintMaketId Is Nothing OrElse pintMaketId.Trim.Length = 0 Then
                    pintMaketId = "-1"
                End If

                ' Reads the numeric expiry list from the cache only; a pair GetExpiryDates has not
                ' cached yet is answered by the cache object.
                Return mobjMyExpiryDatesSQL.GetLongExpiryDates(CInt(pintExchangeId), CInt(pintMaketId))
            End Get
        End Property

        ''' <summary>
        ''' Same defaults as FetchScriptLongExpiryDates, but returns the display-form dates.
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
        ''' Instrument names per pair, keyed "exchange|market" (exchange 1 and market 2 give "1|2");
        ''' filled by GetInstrumentNames.
        ''' </summary>
        Private mobjInstrumentTypes As New Hashtable

        ''' <summary>
        ''' Loads the pair into the cache on first use. With segment 0 it returns the whole list, or
        ''' a one-element array holding "" when nothing was loaded. Other segments filter the cached
        ''' names by prefix.
        ''' </summary>
        Public ReadOnly Property FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMaketId As Integer, _
                                                      Optional ByVal pintSegmentId As Integer = 0) As String()
            Get
                ' A failed load adds no key, so the next call runs the query again.
                If mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMaketId) = False Then
                    GetInstrumentNames(pintExchangeId, pintMaketId)
                End If
                If pintSegmentId = 0 Then
                    If mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId) Is Nothing Then
                        Dim strInstrum(0) As String
                        strInstrum(0) = ""
                        Return strInstrum
                    End If

                    ' The cached array itself is returned, so a caller that edits it changes what
                    ' later callers see.
                    Return CType(mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId), String())
                Else
                    Dim intCtr As Int16
                    Dim arrList As New ArrayList
                    Dim strInstrument() As String

                    strInstrument = CType(mobjInstrumentTypes.Item(pintExchangeId & "|" & pintMaketId), String())

                    If Not strInstrument Is Nothing Then
                        ' Futures segments keep names starting "FUT", options segments "OPT", and
                        ' commodity cash "COM"; any other segment keeps nothing and gets an empty
                        ' array. For example, ["FUTIDX", "OPTSTK"] with an options segment gives
                        ' ["OPTSTK"].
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
                        Return CType(arrList.ToArray(GetType(String)), String())
                    Else
                    End If
                    ' Reached only when the pair has no cached list.
                    Return Nothing
                End If

            End Get
        End Property

        ''' <summary>
        ''' Equity requests for the two equity exchanges or exchange 0 check Securities by symbol
        ''' and series. Everything else, including equity on another exchange, which jumps to
        ''' OtherExchanges, looks up a contract by its full instrument key.
        ''' </summary>
        Public Function ValidateScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                    Optional ByVal pstrInstrumentName As String = Nothing, Optional ByVal pstrExpiryDate As String = Nothing, _
                    Optional ByVal pstrStrikePrice As String = Nothing, Optional ByVal pstrOptionType As String = Nothing, _
                    Optional ByVal pstrSymbol As String = Nothing, Optional ByVal pstrSeries As String = Nothing) As Boolean

            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                ' The empty branch lets the two equity exchanges fall through to the security
                ' check, together with exchange 0.
                If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                ElseIf pintExchangeId <> 0 Then
                    GoTo OtherExchanges
                End If

                Return ValidateSecurity(pstrSymbol, pstrSeries, pintExchangeId)
            End If

OtherExchanges:
            Dim objContract As Contract
            ' GetScript gives Nothing both when no row matches and when the lookup throws, so both
            ' end as False.
            objContract = GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType)
            If objContract Is Nothing Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Equity ids for the equity exchanges or exchange 0 resolve through GetSecurity. The rest
        ''' read the pair's contract table and cache the result, so id 42 on exchange 2 and market 3
        ''' is stored under "42^2^3" and served from memory on the next call.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngScriptId As Long, ByVal pintMarketId As Integer) As IScript
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                ElseIf pintExchangeId <> 0 Then
                    GoTo OtherExchanges
                End If

                Return GetSecurity(plngScriptId)
            End If

OtherExchanges:
            ' Ids of 0 or less return Nothing before the lock is taken.
            If plngScriptId <= 0 Then Return Nothing
            Dim objContract As Contract
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try

                    Dim strKey As String = plngScriptId & "^" & pintExchangeId & "^" & pintMarketId
                    ' A cached contract is returned without touching the database.
                    If mobjContractsColl.ContainsKey(strKey) Then
                        objContract = CType(mobjContractsColl(strKey), Contract)
                    Else
                        Dim objMyContractFieldName As MyContractFieldName
                        ' Nothing when the pair has no contract table; the method then returns
                        ' Nothing.
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        If Not objMyContractFieldName Is Nothing Then
                            strQuery = "SELECT * FROM " & objMyContractFieldName.TableName & " WHERE " & objMyContractFieldName.Id & " = @Id"

                            objSqlleCmd = mobjSQLMastersCon.CreateCommand

                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@Id", plngScriptId)
                            ' This lookup does not go through ConnectToSQLLiteMasters, so it
                            ' reopens a closed connection itself; a connection that is Nothing
                            ' throws at CreateCommand and the Catch returns Nothing.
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
                                ' The display expiry column is reformatted with the expiry date
                                ' format; text that CDate cannot read passes through unchanged.
                                objContract.DisplayExpiryDate = GetFormatedExpiryDate(CStr(objDataReader(objMyContractFieldName.DisplayExpiryDate)))
                                objContract.BoardLotQuantity = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                                objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                                ' A Name mapping of "" or "0" means the table has no such column,
                                ' so the symbol is used as the name.
                                If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                    objContract.Name = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                                Else
                                    objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                                End If

                                ' PQFactor is read only when the table maps it; otherwise the
                                ' contract keeps its default.
                                If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                    objContract.PQFactor = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                                End If
                                ' TradingUnit becomes 0 when the mapping is "0" or the mapped
                                ' column holds NULL, and is read as text otherwise. A blank
                                ' mapping leaves the default.
                                If objMyContractFieldName.TradingUnit.Trim = "0" OrElse (objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objDataReader(objMyContractFieldName.TradingUnit) Is DBNull.Value) Then
                                    objContract.TradingUnit = 0
                                ElseIf objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                    objContract.TradingUnit = CStr(objDataReader(objMyContractFieldName.TradingUnit))
                                End If
                                ' The exchange and market come from the arguments, since the
                                ' contract tables are per pair.
                                objContract.ExchangeId = pintExchangeId
                                objContract.MarketId = pintMarketId

                                ' Only contracts that were found are cached, so a missing id is
                                ' queried again each time.
                                If Not mobjContractsColl.ContainsKey(strKey) Then mobjContractsColl.Add(strKey, objContract)
                            End If

                        End If
                    End If
                Catch ex As Exception
                    ' The query text and base exception are logged to help match a failure to its
                    ' table.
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
            Return objContract
        End Function

        ''' <summary>
        ''' Resolves only equity scripts on the two equity exchanges or exchange 0, through
        ''' GetSecurity by symbol and series; for every other input it returns Nothing.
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
        ''' Finds one contract in the pair's table by instrument, symbol, expiry, strike and option
        ''' type, without caching it. The expiry and strike strings are parsed as invariant-culture
        ''' numbers, so "1234.5" reads the same in any locale.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                        ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                        ByVal pstrOptionType As String) As IScript
            Dim objContract As Contract
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As New StringBuilder

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        ' A blank strike becomes -1 before parsing, converted to "-1" under Option
                        ' Strict Off. A Nothing strike makes Trim throw, and the Catch turns that
                        ' into a Nothing result.
                        If (pstrStrikePrice.Trim = "") Then
                            pstrStrikePrice = -1
                        End If

                        ' Table and column names come from the field controller and are
                        ' concatenated; only the values go in as parameters.
                        strQuery.Append("SELECT * FROM " & objMyContractFieldName.TableName & " WHERE ")
                        strQuery.Append(objMyContractFieldName.InstrumentName & " = @InstrumentName AND ")
                        strQuery.Append(objMyContractFieldName.Symbol & " = @Symbol AND ")
                        strQuery.Append(objMyContractFieldName.ExpiryDate & " = @ExpiryDate AND ")
                        strQuery.Append(objMyContractFieldName.StrikePrice & " = @StrikePrice AND ")
                        ' An option type of "XX" or blank matches rows holding either "XX" or an
                        ' empty string. Any other value, including Nothing, is matched exactly
                        ' through @OptionType, with Nothing bound as "".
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
                        ' A missing or non-numeric expiry makes Double.Parse throw, which the
                        ' Catch turns into a Nothing result.
                        objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", Double.Parse(pstrExpiryDate, CultureInfo.InvariantCulture))
                        objSqlleCmd.Parameters.AddWithValue("@StrikePrice", Double.Parse(pstrStrikePrice, CultureInfo.InvariantCulture))
                        objSqlleCmd.Parameters.AddWithValue("@OptionType", If(pstrOptionType, ""))

                        objDataReader = objSqlleCmd.ExecuteReader

                        ' Only the first matching row is mapped.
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
                            objContract.BoardLotQuantity = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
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
            ' Nothing when there is no match, no connection or an error.
            Return objContract
        End Function

        ''' <summary>
        ''' Every contract of one symbol in the pair's table, ordered by instrument name. If the
        ''' field lookup gives Nothing, building the query throws and the Catch leaves the
        ''' collection empty.
        ''' </summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String) As ScriptCollection
            Dim objScriptColl As New ScriptCollection
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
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
                        ' Each row becomes a new Contract. A row that throws part way stops the
                        ' loop, and the contracts added before it are still returned.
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
                            objContract.BoardLotQuantity = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
                            End If
                            objContract.ExchangeId = pintExchangeId
                            objContract.MarketId = pintMarketId

                            objScriptColl.Add(objContract)
                        End While

                    End If
                Catch ex As Exception
                    ' Logs the pair, the symbol and the query built so far to trace which table
                    ' failed.
                    System.Diagnostics.Debug.WriteLine("Error in GetScrips." & ex.Message)
                    System.Diagnostics.Debug.WriteLine("Error in GetScrips." & ex.StackTrace)
                    System.Diagnostics.Debug.WriteLine("----------------------------------")
                    System.Diagnostics.Debug.WriteLine("Exchange : " & pintExchangeId)
                    System.Diagnostics.Debug.WriteLine("Market : " & pintMarketId)
                    System.Diagnostics.Debug.WriteLine("Symbol : " & pstrSymbol)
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
            ' The collection is returned even when empty, never Nothing.
            Return objScriptColl
        End Function

        ''' <summary>
        ''' Contracts of one expiry whose token is above pintAfterToken, ordered by instrument name.
        ''' Passing 0 reads every contract with a positive token; passing a larger token leaves out
        ''' every contract at or below it.
        ''' </summary>
        Public Function GetContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExpDate As String, Optional ByVal pintAfterToken As Long = 0) As ScriptCollection
            Dim objScriptColl As New ScriptCollection
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As New StringBuilder
            Dim objContract As Contract

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        strQuery.Append("SELECT * FROM " & objMyContractFieldName.TableName & " WHERE ")
                        strQuery.Append(objMyContractFieldName.ExpiryDate & " = @ExpiryDate ")
                        strQuery.Append(" AND " & objMyContractFieldName.Token & " > @AfterToken")
                        strQuery.Append(" ORDER BY " & objMyContractFieldName.InstrumentName)

                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString
                        ' The display date is turned into its numeric form through the expiry
                        ' cache, so the pair's expiry list should have been cached first. The If
                        ' keeps a Nothing from that lookup off the parameter. A Nothing
                        ' pstrExpDate throws at Trim and ends as an empty collection.
                        objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", If(GetLongExpiryDateForScript(pintExchangeId, pstrExpDate.Trim, pintMarketId), ""))
                        objSqlleCmd.Parameters.AddWithValue("@AfterToken", pintAfterToken)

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
                            objContract.BoardLotQuantity = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.BoardLotQuantity)))
                            objContract.TickSize = objDataReader(objMyContractFieldName.TickSize)

                            If objMyContractFieldName.Name.Trim.Length > 0 AndAlso objMyContractFieldName.Name.Trim <> "0" Then
                                objContract.Name = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.Name)))
                            Else
                                objContract.Name = CStr(objDataReader(objMyContractFieldName.Symbol))
                            End If

                            If objMyContractFieldName.PQFactor.Trim.Length > 0 AndAlso objMyContractFieldName.PQFactor <> "0" Then
                                objContract.PQFactor = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.PQFactor)))
                            End If
                            If objMyContractFieldName.TradingUnit.Trim.Length > 0 AndAlso objMyContractFieldName.TradingUnit <> "0" Then
                                objContract.TradingUnit = LocalDbUtility.GetStringValue((objDataReader(objMyContractFieldName.TradingUnit)))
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
        ''' Warms the caches for a pair: it loads the symbol list and, for markets above the equity
        ''' value, the expiry dates. A blank market becomes "-1", and a non-numeric market makes
        ''' CInt throw to the caller.
        ''' </summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pstrMarketId As String, Optional ByVal pstrSymbol As String = "")
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            InitializeSymbolsForScript(pintExchangeId, CInt(pstrMarketId))
            ' The market text is compared with the equity value as a number. A non-empty
            ' pstrSymbol makes the expiry fetch filtered, so its result is not cached.
            If Not pstrMarketId Is Nothing AndAlso pstrMarketId > Constants.General.MKT_EQUITY_VALUE Then
                GetExpiryDates(pintExchangeId, CInt(pstrMarketId), pstrSymbol, "", False)
            End If
        End Sub
        ''' <summary>
        ''' Runs SELECT DISTINCT on the pair's instrument column, sorted, and stores the array under
        ''' "exchange|market". It uses the connection and controller as they stand, without
        ''' ConnectToSQLLiteMasters. Any error is swallowed and leaves the key absent.
        ''' </summary>
        Private Sub GetInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String
            Dim objMyContractFieldName As MyContractFieldName
            Dim arrList As New ArrayList

            SyncLock mobjSharedObj
                Try
                    objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                    If Not objMyContractFieldName Is Nothing Then
                        ' Checked again inside the lock so two threads that both missed the cache
                        ' do not both Add the key, which Hashtable rejects.
                        If mobjInstrumentTypes.Contains(pintExchangeId & "|" & pintMarketId) = False Then
                            strQuery = " SELECT DISTINCT " & objMyContractFieldName.InstrumentName & " FROM " & objMyContractFieldName.TableName & "  Order By " & objMyContractFieldName.InstrumentName

                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandText = strQuery
                            objDataReader = objSqlleCmd.ExecuteReader

                            While objDataReader.Read()
                                ' Column 0 is the only selected column.
                                arrList.Add(objDataReader(0))
                            End While

                            ' The array is stored even when empty; FetchInstrumentNames then
                            ' returns it, not the one-element fallback.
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
        ''' Returns the pair's distinct expiry dates, optionally narrowed to a symbol and an
        ''' instrument type. It returns them as numeric values or as display strings, both in
        ''' numeric expiry order. Without filters it answers from the cache when it can and fills
        ''' the cache from the query otherwise; filtered results are not cached. Nothing comes back
        ''' when the pair has no table, the connection fails or the query throws.
        ''' </summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                        ByVal pstrInstType As String, ByVal pblnGetLongExpiryDates As Boolean) As String()
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As New StringBuilder
            Dim objMyContractFieldName As MyContractFieldName
            Dim strStringExpiryDates As StringBuilder
            Dim strLongExpiryDates As StringBuilder
            Dim blnIsSymbolFound As Boolean
            Dim strStringExpDates() As String
            Dim strLongExpDates() As String

            ' Only the symbol is defaulted; a Nothing instrument type makes Trim throw, and the
            ' Catch then gives Nothing.
            If pstrSymbol Is Nothing Then pstrSymbol = ""
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then

                        ' The cache is consulted only without filters; a Nothing from it falls
                        ' through to the query.
                        If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                            If pblnGetLongExpiryDates = True Then
                                ' The integer ids pass into the String parameters of the Fetch
                                ' properties by implicit conversion.
                                strLongExpDates = FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
                                If Not strLongExpDates Is Nothing Then
                                    ' Returning inside SyncLock and Try still runs the Finally and
                                    ' releases the lock.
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

                            ' The command is created before the text so parameters can be added as
                            ' each clause is appended.
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand

                            ' Both columns are selected so that each row supplies one entry to
                            ' each of the two lists.
                            strQuery.Append(" SELECT DISTINCT " & objMyContractFieldName.ExpiryDate & " , " & objMyContractFieldName.DisplayExpiryDate & " FROM " & objMyContractFieldName.TableName & "  ")
                            If pstrSymbol.Trim.Length > 0 Then
                                strQuery.Append(" WHERE ")
                                strQuery.Append(objMyContractFieldName.Symbol)
                                strQuery.Append(" = @Symbol ")
                                objSqlleCmd.Parameters.AddWithValue("@Symbol", pstrSymbol)
                                blnIsSymbolFound = True
                            End If
                            ' WHERE or AND depends on whether a symbol clause came first, so both
                            ' filters give "... WHERE symbolColumn = @Symbol AND instrumentColumn
                            ' = @InstType ORDER BY ...".
                            If pstrInstType.Trim.Length > 0 Then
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

                            ' Each row appends to both builders, so index i of the numeric and
                            ' display lists is the same expiry.
                            While objDataReader.Read()
                                If strStringExpiryDates Is Nothing Then
                                    strStringExpiryDates = New StringBuilder
                                    ' Values are joined with "|" and split after the loop; rows
                                    ' (1001, d1) and (1002, d2) give "1001|1002" and "d1|d2".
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
                                ' CType of "|" to Char gives the single separator character for
                                ' Split.
                                strLongExpDates = strLongExpiryDates.ToString.Split(CType("|", Char))
                                If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                                    ' Only unfiltered results go into the cache, because a
                                    ' symbol's or instrument's dates are a subset of the pair's.
                                    mobjMyExpiryDatesSQL.AddLongExpiryList(strLongExpDates, pintExchangeId, pintMarketId)
                                End If
                            End If
                            If Not strStringExpiryDates Is Nothing Then
                                strStringExpDates = strStringExpiryDates.ToString.Split(CType("|", Char))
                                If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
                                    mobjMyExpiryDatesSQL.AddStringExpiryList(strStringExpDates, pintExchangeId, pintMarketId)
                                End If
                            End If
                            ' AddExpiryList receives both arrays together; with no rows both are
                            ' still Nothing here.
                            If pstrSymbol.Trim.Length = 0 AndAlso pstrInstType.Trim.Length = 0 Then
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
        ''' Converts a display expiry date to its numeric form through the expiry cache object, with
        ''' a blank market turned into "-1".
        ''' </summary>
        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrStringExpiryDate As String, ByVal pstrMarketId As String) As String
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetLongExpiryDate(pstrStringExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        ''' <summary>
        ''' The reverse of GetLongExpiryDateForScript: numeric expiry to display text, through the
        ''' same cache object.
        ''' </summary>
        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngLongExpiryDate As Long, ByVal pstrMarketId As String) As String
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                pstrMarketId = "-1"
            End If
            Return mobjMyExpiryDatesSQL.GetStringExpiryDate(plngLongExpiryDate, pintExchangeId, pstrMarketId)
        End Function

        ''' <summary>
        ''' Highest sequence id in the table behind a pair, or 0 when no table applies or the query
        ''' fails; for example, a newest row with sequence 57 gives 57. Equity on the two equity
        ''' exchanges reads Securities, and everything else reads the pair's contract table. Equity
        ''' whose Securities table is missing also falls back to the pair's contract table.
        ''' </summary>
        Public Function GetMaxSeqIdForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Integer
            Dim intSeqId As Integer = 0
            Dim strQuery As String
            Dim blnIsTable As Boolean = False
            Dim objSqlleCmd As SQLiteCommand
            SyncLock mobjSharedObj
                Try
                    If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                        If pintExchangeId = Constants.General.EX_BSE_VALUE Or pintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                            ' The table is checked first so a missing table yields 0 instead of a
                            ' query error.
                            If LocalDbUtility.DoesTableExist("Securities", mobjSQLMastersCon) Then
                                strQuery = "SELECT MAX(scsequenceid) FROM Securities"
                                blnIsTable = True
                            End If
                        End If
                    End If
                    If Not blnIsTable Then
                        Dim objMyContractFieldName As MyContractFieldName
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                        If Not objMyContractFieldName Is Nothing Then
                            If Not LocalDbUtility.DoesTableExist(objMyContractFieldName.TableName, mobjSQLMastersCon) Then
                                Dim objContractController As New ContractSearchController
                                objContractController = Nothing
                            End If
                            ' Without a contract table for the pair, intSeqId stays 0.
                            If LocalDbUtility.DoesTableExist(objMyContractFieldName.TableName, mobjSQLMastersCon) Then
                                strQuery = "SELECT MAX(" & objMyContractFieldName.SequenceId & " ) FROM " & objMyContractFieldName.TableName
                                blnIsTable = True
                            End If
                        End If
                    End If
                    If blnIsTable Then
                        objSqlleCmd = mobjSQLMastersCon.CreateCommand
                        objSqlleCmd.CommandType = CommandType.Text
                        objSqlleCmd.CommandText = strQuery.ToString

                        ' MAX gives NULL on an empty table; the scalar goes through
                        ' GetFormattedValue as an integer before CInt.
                        intSeqId = CInt(LocalDbUtility.GetFormattedValue(objSqlleCmd.ExecuteScalar, ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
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
        ''' Returns the distinct symbols for a pair. Equity symbols come from Securities, filtered
        ''' by listing on the chosen exchange and optionally by a company-name prefix. Other markets
        ''' read the pair's contract table, optionally narrowed by instrument. Non-equity requests
        ''' without an instrument are answered from the symbol cache first.
        ''' </summary>
        Private Function GetSymbolsForScript(ByVal pintExchangeId As Integer, _
                                             ByVal pintMarketId As Integer, _
                                             Optional ByVal pstrInstrumentName As String = "", _
                                             Optional ByVal pstrCompanyName As String = "") As String()

            Dim strSymbols() As String
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String
            Dim blnIsQueryDefined As Boolean = False
            Dim strColumnName As String = ""
            Dim objMyContractFieldName As MyContractFieldName
            Dim arrList As ArrayList

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        If pintMarketId <> Constants.General.MKT_EQUITY_VALUE AndAlso pstrInstrumentName.Trim.Length = 0 Then
                            Dim strSymbolsTmp As String()
                            ' The cached list for the pair, or Nothing when it has not been
                            ' loaded.
                            strSymbolsTmp = mobjMySymbolsSQL.GetSymbols(pintExchangeId, pintMarketId)
                            If Not strSymbolsTmp Is Nothing Then
                                Return strSymbolsTmp
                            End If
                        End If

                        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                            If LocalDbUtility.DoesTableExist(Constants.General.TABLE_SECURITIES, mobjSQLMastersCon) Then
                                strQuery = "SELECT DISTINCT " & Constants.SecurityBean.f_Symbol & " FROM Securities "
                                ' A BSE listing is a positive scrip code and the other exchange's
                                ' a positive token; exchange 0 or less uses "1 = 1" so the
                                ' optional AND clause still has a WHERE before it.
                                If (pintExchangeId = Constants.General.EX_BSE_VALUE) Then
                                    strQuery += " WHERE BscScripCode > 0 "
                                ElseIf (pintExchangeId = Constants.General.EX_NORVEVO_VALUE) Then
                                    strQuery += " WHERE NscToken > 0 "
                                ElseIf pintExchangeId <= 0 Then
                                    strQuery += " WHERE 1 = 1 "
                                End If

                                If (pstrCompanyName <> "") Then
                                    ' LIKE with the trimmed name plus "%" is a prefix match, so
                                    ' "Tata" finds "Tata Steel".
                                    strQuery += " AND sccompanyname like @CompanyName"
                                End If

                                strQuery += " ORDER BY " & Constants.SecurityBean.f_Symbol & " asc"
                                blnIsQueryDefined = True
                                strColumnName = Constants.SecurityBean.f_Symbol
                            End If
                        End If

                        ' Also fetched for equity, where it is used only when the Securities table
                        ' is missing.
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pintMarketId)

                        If Not blnIsQueryDefined AndAlso Not objMyContractFieldName Is Nothing Then
                            strQuery = "SELECT DISTINCT " & objMyContractFieldName.Symbol & " FROM " & objMyContractFieldName.TableName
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
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))

                            objDataReader = objSqlleCmd.ExecuteReader()

                            arrList = New ArrayList

                            While objDataReader.Read()
                                arrList.Add(CStr(objDataReader(strColumnName)))
                            End While

                            strSymbols = CType(arrList.ToArray(GetType(String)), String())
                        End If

                        ' Only unfiltered lists are cached, so filtered calls query every time.
                        If Not strSymbols Is Nothing AndAlso pstrInstrumentName.Trim.Length = 0 AndAlso pstrCompanyName = "" Then
                            mobjMySymbolsSQL.Add(strSymbols, pintExchangeId, pintMarketId)
                        End If

                        ' Returning inside the Try still runs the Finally, which closes the reader
                        ' before the lock is released.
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

        Private Function GetCompanyNameForScrips(ByVal pintExchangeId As Integer, _
                                                 ByVal pintMarketId As Integer, _
                                                 Optional ByVal pstrSymbol As String = "") As String()

            Dim strSymbols() As String
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String
            Dim blnIsQueryDefined As Boolean = False
            Dim strColumnName As String = ""
            Dim arrList As ArrayList

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                            strQuery = "SELECT DISTINCT " & Constants.SecurityBean.f_CompanyName & " FROM Securities "

                            ' The same listing filters as the symbol query: positive scrip code
                            ' for BSE, positive token for the other exchange, and none for
                            ' exchange 0 or less.
                            If (pintExchangeId = Constants.General.EX_BSE_VALUE) Then
                                strQuery += " WHERE BscScripCode > 0 "
                            ElseIf (pintExchangeId = Constants.General.EX_NORVEVO_VALUE) Then
                                strQuery += " WHERE NscToken > 0 "
                            ElseIf pintExchangeId <= 0 Then
                                strQuery += " WHERE 1 = 1 "
                            End If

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

                            ' An empty array, not Nothing, when no company matches.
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
        ''' Runs the symbol query only for its caching side effect; the array is discarded.
        ''' </summary>
        Private Sub InitializeSymbolsForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            GetSymbolsForScript(pintExchangeId, pintMarketId)
        End Sub

        ''' <summary>
        ''' Returns the first Securities row for the symbol that is listed on BSE, that is, with a
        ''' scrip code other than -1. Exchange and market are set to BSE equity directly. A blank or
        ''' Nothing symbol returns Nothing before the lock is taken.
        ''' </summary>
        Public Function GetBseScripCodeForSymbol(ByVal pstrSymbol As String) As Security
            If pstrSymbol Is Nothing OrElse pstrSymbol.Trim.Length <= 0 Then Return Nothing

            Dim objSecurity As Security
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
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
                            objSecurity.Series = LocalDbUtility.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))
                            ' A missing ISIN column is ignored here without a log entry.
                            Try
                                objSecurity.ISIN = LocalDbUtility.GetStringValue((objDataReader("ISIN")))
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
        ''' Cache behind BseScriptCodes.
        ''' </summary>
        Private mobjBseScripCodes() As String

        ''' <summary>
        ''' Returns the distinct positive BSE scrip codes as text, ordered by the column value. The
        ''' result is Nothing when the connection or the query fails.
        ''' </summary>
        Public Function GetBseScripCodes() As String()
            Dim arrBseScrips() As String
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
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

                    ' Returning inside the Try runs the Finally that closes the reader.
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
        ''' Finds securities by ISIN, optionally limited to one equity exchange. LIKE is used, so %
        ''' and _ in the argument act as wildcards. Blank arguments return Nothing at once.
        ''' </summary>
        Public Function GetSecurityWithISIN_No(ByVal pstrExchangeId As String, ByVal pstrISIN_No As String) As Security
            If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then Return Nothing
            If pstrISIN_No Is Nothing OrElse pstrISIN_No.Trim.Length = 0 Then Return Nothing
            Dim objSecurity As Security
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String

            Dim objSecurityColl As New ScriptCollection
            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        strQuery = "Select * from Securities Where ISIN  like  @ISIN and "
                        ' The exchange text is compared with the constants as a number; text that
                        ' is not a number throws, and the Catch makes the result Nothing.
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
                            objSecurity = New Security
                            objSecurity.Id = objDataReader(Constants.SecurityBean.f_Id)
                            objSecurity.Symbol = CStr(objDataReader(Constants.SecurityBean.f_Symbol))
                            objSecurity.Series = LocalDbUtility.GetStringValue((objDataReader(Constants.SecurityBean.f_Series)))
                            objSecurity.CompanyName = CStr(objDataReader(Constants.SecurityBean.f_CompanyName))

                            objSecurity.ISIN = LocalDbUtility.GetStringValue((objDataReader("ISIN")))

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
                            objSecurity.ExchangeId = Constants.General.EX_BSE_VALUE
                            objSecurity.MarketId = Constants.General.MKT_EQUITY_VALUE
                            ' Every match is collected so the choice among several rows can be
                            ' made after the read.
                            objSecurityColl.Add(objSecurity)

                        End While
                    End If
                    ' With several matches the last row read wins, unless scrip codes starting "5"
                    ' and "6" both occur, in which case the last code starting "5" wins. For
                    ' example, codes 512345 and 612345 give the 512345 row; codes 612345 and
                    ' 612346 give whichever was read last.
                    If objSecurityColl.Count > 1 Then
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

                    End If
                    ' Nothing when no row matched.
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
        ''' Parses with CDate, which follows the current culture, and formats with the expiry date
        ''' format; text CDate cannot read comes back unchanged.
        ''' </summary>
        Public Shared Function GetFormatedExpiryDate(ByVal pstrExpiryDate As String) As String
            Try
                Dim strExpiryDate As String
                Dim objExpiryDateTime As DateTime

                objExpiryDateTime = CDate(pstrExpiryDate)
                strExpiryDate = Format(objExpiryDateTime, Constants.StockConstants.EXPIRY_DATE_FORMAT)
                Return strExpiryDate

            Catch ex As Exception
                Return pstrExpiryDate
            End Try
        End Function

        ''' <summary>
        ''' Scales a strike by 100 into the stored form, so "12.5" becomes "1250", which
        ''' GetStrikePrices divides back. "" and the "-1" placeholder pass unchanged. CDbl follows
        ''' the current culture, and other non-numbers throw to the caller.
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
        ''' Strips spaces at both ends and every "/", so "/Login/" is checked as the key "Login".
        ''' The servlet list is loaded on first use. A blank or Nothing name, a missing table, an
        ''' empty list and any error all give False.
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
                            ' The Hashtable compares keys with the default string equality, so the
                            ' match is exact and case-sensitive.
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
        ''' Reads every ServletNames row into a Hashtable with the name as both key and value. It
        ''' gives Nothing when the table does not exist, the connection fails or the read throws. A
        ''' name that occurs twice makes Add throw, so the whole list comes back Nothing.
        ''' </summary>
        Private Function GetSecureServletList() As Hashtable
            Dim objDataReader As SQLiteDataReader
            Dim objSecureServletList As Hashtable
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String

            SyncLock mobjSharedObj
                Try
                    If ConnectToSQLLiteMasters() Then
                        If LocalDbUtility.DoesTableExist("SecureServlets", mobjSQLMastersCon) Then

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
        ''' Returns the distinct strikes for one symbol and instrument, divided by 100 in SQL to
        ''' undo the scaling of GetActualStrikePrice; a stored 150000 comes back as "1500". An
        ''' expiry of 0 or less drops the expiry filter. Sorting uses the stored column.
        ''' </summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim strStrikePrices() As String
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
            Dim strQuery As String
            Dim arrList As ArrayList
            Dim objMyContractFieldName As MyContractFieldName
            SyncLock mobjSharedObj
                Try
                    If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                        pstrMarketId = "-1"
                    End If
                    If ConnectToSQLLiteMasters() Then
                        ' The exchange and market texts pass into the controller's lookup by
                        ' implicit conversion; an unknown pair gives Nothing, the query build
                        ' throws, and the Catch returns Nothing.
                        objMyContractFieldName = mobjMyContractFieldController.GetMyContractFieldNames(pintExchangeId, pstrMarketId)
                        strQuery = "SELECT DISTINCT ( " & objMyContractFieldName.StrikePrice & " / 100 ) FROM " & objMyContractFieldName.TableName
                        strQuery += " WHERE " & objMyContractFieldName.InstrumentName & " = @InstrumentName "
                        strQuery += " AND " & objMyContractFieldName.Symbol & " = @Symbol "
                        If plngExpiryDate > 0 Then
                            strQuery += " AND " & objMyContractFieldName.ExpiryDate & " = @ExpiryDate"
                        End If

                        strQuery += " ORDER BY " & objMyContractFieldName.StrikePrice & " ASC "

                        If strQuery.Trim.Length > 0 Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                            ' @ExpiryDate is bound in every call; the query refers to it only when
                            ' the expiry clause was added.
                            objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", plngExpiryDate)
                            objDataReader = objSqlleCmd.ExecuteReader
                            arrList = New ArrayList

                            While objDataReader.Read()
                                arrList.Add(CStr(objDataReader(0)))
                            End While
                            strStrikePrices = CType(arrList.ToArray(GetType(String)), String())
                        End If
                    End If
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
        ''' Returns the distinct option types for one symbol and instrument, with the same filters
        ''' and failure behaviour as GetStrikePrices, sorted as text.
        ''' </summary>
        Public Function GetOptionTypes(ByVal pintExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal plngExpiryDate As Long, ByVal pstrMarketId As String) As String()
            Dim strOptionTypes() As String
            Dim objDataReader As SQLiteDataReader
            Dim objSqlleCmd As SQLiteCommand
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
                            strQuery += " AND " & objMyContractFieldName.ExpiryDate & " = @ExpiryDate"
                        End If

                        strQuery += " ORDER BY " & objMyContractFieldName.OptionType & " ASC "
                        If strQuery.Trim.Length > 0 Then
                            objSqlleCmd = mobjSQLMastersCon.CreateCommand
                            objSqlleCmd.CommandType = CommandType.Text
                            objSqlleCmd.CommandText = strQuery
                            objSqlleCmd.Parameters.AddWithValue("@InstrumentName", If(pstrInstrumentName, ""))
                            objSqlleCmd.Parameters.AddWithValue("@Symbol", If(pstrSymbol, ""))
                            objSqlleCmd.Parameters.AddWithValue("@ExpiryDate", plngExpiryDate)
                            objDataReader = objSqlleCmd.ExecuteReader
                            arrList = New ArrayList

                            While objDataReader.Read()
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
