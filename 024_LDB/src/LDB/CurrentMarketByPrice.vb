' Keeps the last traded price and close price of each instrument in two places: a shared in-memory
' cache keyed "token-exchange-market" and a per-user SQL table. SaveLTP_FromBroadCast parses one
' broadcast message into the instance's row array, derives the segment and scales the prices to
' whole numbers. It then refreshes the cache under a lock, looks the row up and issues an update
' or an insert built by GetSaveStatement. GetLTP answers from the cache first and falls back to
' the table only in LDB mode. OpenTable and CreateTable make sure the table exists, and the close
' price lives only in the cache because the table has six columns.
Option Explicit On

Imports System.Data.SqlClient
Imports Utilities

Namespace LDB
Public Class CurrentMarketByPrice

    ''' <summary>
    ''' Cached price pair; both values are the scaled whole numbers produced by
    ''' SaveLTP_FromBroadCast, e.g. 12.3456 is held as 123456 outside the currency market.
    ''' </summary>
    Public Structure structLTPValues
        Dim LTP As Long
        Dim ClosePrice As Long
    End Structure

    Public Const CURRENT_MARKET_BY_PRICE = "CurrentMarketByPrice"
    ''' <summary>
    ''' Counts table columns, fields 1 to 6; CMBPClosePrice (7) falls outside this range, so it is
    ''' never created, named or saved in the table.
    ''' </summary>
    Public Const NUMBER_OF_COLUMNS As Integer = 6
    ''' <summary>
    ''' Indexes into the row array and the column arrays; index 0 is never used, so those arrays are
    ''' sized to the highest field number.
    ''' </summary>
    Public Enum CurrentMarketByPriceFields
        CMBPToken = 1
        CMBPExchange
        CMBPMarket
        CMBPSegment
        CMBPLastTradePrice
        CMBPLastTradeTime
        CMBPClosePrice
    End Enum
    ''' <summary>
    ''' Positions of each field in the split broadcast message. SaveLTP_FromBroadCast also reads
    ''' positions 16 and 19 (last trade price plus 8 and plus 11) as fallbacks, and position 39 for
    ''' the instrument type.
    ''' </summary>
    Public Enum CurrentMarketByPriceMessage
        CMBPToken = 4
        CMBPExchange = 2
        CMBPMarket = 3
        CMBPLastTradePrice = 8
        CMBPLastTradeTime = 13
        CMBPClosePrice = 21
    End Enum
    ''' <summary>
    ''' Row being saved, indexed by CurrentMarketByPriceFields; it belongs to the instance, is
    ''' rebuilt on each save and, unlike the cache, is not locked.
    ''' </summary>
    Dim MarketByPriceValues() As String

    Private Enum Open_NetPosition_LTPMessage
        SOURCE = 1
        MARKET
        TOKEN
        LASTTRADEPRICE
        SEGMENT
    End Enum
    ''' <summary>
    ''' Shared by all instances and threads; every read and write in this class happens inside
    ''' SyncLock on the table itself. Entries are only added or replaced, never removed.
    ''' </summary>
    Public Shared mobjLTPDataHash As New Hashtable
#Region " [Methods] Data acces related methods + [Properties] "
    Public Property g() As String()
        'E : Property for accessing all the column values
        Get
            Return MarketByPriceValues
        End Get
        Set(ByVal Value As String())
            MarketByPriceValues = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the cache key from the row array, e.g. token 1234, exchange 1, market 2 gives
    ''' "1234-1-2". It needs the eight-element array that SaveLTP_FromBroadCast allocates; a
    ''' non-null array of any other length reaches no Return and the getter yields Nothing.
    ''' Assigning to it has no effect.
    ''' </summary>
    Public Property GetKey() As String
        Get
            If Not MarketByPriceValues Is Nothing Then
                If MarketByPriceValues.Length = 8 Then
                    Return MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken) & "-" & MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange) & "-" & MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket)
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    ''' <summary>
    ''' Passed to OpenUserSpecificDatabase when OpenTable has to open its own connection, so it
    ''' should be set before that call.
    ''' </summary>
    Public Shared mstrAppPath As String

    'Table creation (at user license time) 
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean

        Try

            ' With pblnCheckTable False the call returns True and touches nothing. Because
            ' pobjConnection is ByRef, a connection the helper sets here also reaches the caller.
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then
                    ' An existing table is left as it is, so a column change in CreateTable does
                    ' not reach tables that already exist. Any exception below becomes False and
                    ' is only written to debug output.
                    If Not LocalDbUtilitySQL.DoesTableExist(CURRENT_MARKET_BY_PRICE, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " & ex.Message)
            Return False
        End Try

    End Function


    'Table creation (at user license time) 
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        ' Eight slots let fields be indexed 1 to 7 directly; only 1 to 6 are filled, and
        ' NUMBER_OF_COLUMNS tells the helper to use six, which leaves out the close price.
        Dim strColumns(7) As String
        Dim strCreateQuery As String

        strColumns(CurrentMarketByPriceFields.CMBPToken) = "CMBPToken bigint NOT NULL"
        strColumns(CurrentMarketByPriceFields.CMBPExchange) = "CMBPExchange int NOT NULL"
        strColumns(CurrentMarketByPriceFields.CMBPMarket) = "CMBPMarket int NOT NULL"
        strColumns(CurrentMarketByPriceFields.CMBPSegment) = "CMBPSegment int NOT NULL"
        strColumns(CurrentMarketByPriceFields.CMBPLastTradePrice) = "CMBPLastTradePrice bigint NOT NULL"
        ' Last trade time is the only column that allows NULL.
        strColumns(CurrentMarketByPriceFields.CMBPLastTradeTime) = "CMBPLastTradeTime datetime "
        Try
            strCreateQuery = LocalDbUtilitySQL.GetCreateQuery(CURRENT_MARKET_BY_PRICE, strColumns, NUMBER_OF_COLUMNS)

            ' An empty query is reported as False without calling CreateUserSpecificTable.
            If strCreateQuery <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_TRANSACTION, CURRENT_MARKET_BY_PRICE)
            Else
                Return False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Column names in field order for the insert and update builders; slot 0 stays Nothing and
    ''' there is no slot for the close price.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strNames(NUMBER_OF_COLUMNS) As String
        strNames(CurrentMarketByPriceFields.CMBPToken) = "CMBPToken"
        strNames(CurrentMarketByPriceFields.CMBPExchange) = "CMBPExchange"
        strNames(CurrentMarketByPriceFields.CMBPMarket) = "CMBPMarket"
        strNames(CurrentMarketByPriceFields.CMBPSegment) = "CMBPSegment"
        strNames(CurrentMarketByPriceFields.CMBPLastTradePrice) = "CMBPLastTradePrice"
        strNames(CurrentMarketByPriceFields.CMBPLastTradeTime) = "CMBPLastTradeTime"
        Return strNames
    End Function


    Public Shared Function GetLTP(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintToken As Integer, Optional ByVal ISLDBMode As Boolean = False) As structLTPValues

        Dim lngLTP As Long
        Dim strGetCLPRice As String
        Dim objCommand As SqlCommand
        Dim lobjLTPValues As structLTPValues
        ' The key has the same token-exchange-market form as GetKey. A hit is returned at once and
        ' the database is not read, even in LDB mode. Cached keys come from message text, so a hit
        ' needs that text to read exactly as these integers print.
        SyncLock mobjLTPDataHash
            Dim strKey As New Text.StringBuilder
            strKey.Append(pintToken).Append("-").Append(pintExchangeId).Append("-").Append(pintMarketId)

            If mobjLTPDataHash.Contains(strKey.ToString) Then
                lobjLTPValues = CType(mobjLTPDataHash.Item(strKey.ToString), structLTPValues)
                Return lobjLTPValues
            End If
        End SyncLock

        ' On a cache miss outside LDB mode both prices come back as zero.
        If ISLDBMode Then
            lngLTP = -1
            Try
                ' The lookup does not filter on segment, so if several segments share token,
                ' exchange and market, ExecuteScalar returns the price from the first row the
                ' server sends. The value read here is not put into the cache, so each miss
                ' queries again.
                strGetCLPRice = "Select CMBPLastTradePrice from CurrentMarketByPrice Where CMBPExchange= @ExchangeId and CMBPMarket = @MarketId and CMBPToken = @Token"
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandType = CommandType.Text
                objCommand.CommandText = strGetCLPRice
                objCommand.Parameters.AddWithValue("@ExchangeId", pintExchangeId)
                objCommand.Parameters.AddWithValue("@MarketId", pintMarketId)
                objCommand.Parameters.AddWithValue("@Token", pintToken)
                ' With no matching row ExecuteScalar returns Nothing and CLng turns it into 0.
                ' ClosePrice is always 0 on this path because the table does not store it.
                lngLTP = CLng(objCommand.ExecuteScalar)

                lobjLTPValues.LTP = lngLTP
                lobjLTPValues.ClosePrice = 0

                Return lobjLTPValues
            Catch ex As Exception
                ' After an error the function runs off its end and returns the zeroed local
                ' structure, not the -1 set above.
                Debug.WriteLine("Error while fetching LTP for Token" & pintToken & " for exchange " & pintExchangeId & " " & ex.Message)
            End Try
        Else
            lobjLTPValues.LTP = 0
            lobjLTPValues.ClosePrice = 0
            Return lobjLTPValues
        End If

    End Function

    ''' <summary>
    ''' Reads MarketByPriceValues, so it must run after SaveLTP_FromBroadCast has filled the row.
    ''' The helper turns values into SQL literals rather than parameters. The update matches on
    ''' token, exchange, market and segment, the same four columns the existence check uses.
    ''' </summary>
    Private Function GetSaveStatement(ByVal pblnInsert As Boolean) As String
        Dim strColNames() As String = GetNames()
        Dim strColValues(NUMBER_OF_COLUMNS) As String
        'E : function to form the save/update statement
        Try
            strColValues(CurrentMarketByPriceFields.CMBPToken) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken))
            strColValues(CurrentMarketByPriceFields.CMBPExchange) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange))
            strColValues(CurrentMarketByPriceFields.CMBPMarket) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket))
            strColValues(CurrentMarketByPriceFields.CMBPSegment) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment))
            strColValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice))
            strColValues(CurrentMarketByPriceFields.CMBPLastTradeTime) = LocalDbUtilitySQL.GetSQLDateValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime))
            If pblnInsert Then
                Return LocalDbUtilitySQL.GetInsertQuery(CURRENT_MARKET_BY_PRICE, strColNames, strColValues, NUMBER_OF_COLUMNS, True)
            Else
                Return LocalDbUtilitySQL.GetUpdateQuery(CURRENT_MARKET_BY_PRICE, strColNames, strColValues, New Integer() {CurrentMarketByPriceFields.CMBPToken, CurrentMarketByPriceFields.CMBPExchange, CurrentMarketByPriceFields.CMBPMarket, CurrentMarketByPriceFields.CMBPSegment}, NUMBER_OF_COLUMNS, True)
            End If
        Catch ex As Exception
            ' Errors go to the caller, whose outer handler logs them.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Turns one broadcast message into a cache entry and a table row. The message array must reach
    ''' index 21, and index 39 for markets other than equity and currency; a shorter array raises an
    ''' error that the outer handler only logs. No error leaves this method, so callers cannot tell
    ''' whether the save failed.
    ''' </summary>
    Public Sub SaveLTP_FromBroadCast(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBroadcastMessage() As String)
        Dim lintRowAffected As Integer
        Dim objCommand As SqlCommand
        Dim objResult As Object
        Try
            ' A blank trade time is replaced with the current local time. The array belongs to the
            ' caller, so the caller sees this change too.
            If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime).Trim.Length = 0 Then
                pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime) = Format(Now, "dd-MM-yyyy HH:mm:ss")
            End If

            ' Without a connection nothing else happens, not even the cache update.
            If Not pobjConnection Is Nothing Then
                ' Sized to index 7, which gives the eight elements GetKey checks for.
                ReDim MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPToken)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPExchange)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPMarket)

                ' Equity and currency markets get a fixed segment; every other market takes its
                ' segment from the instrument type at position 39.
                If MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_EQUITY_VALUE Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_EQUITY_VALUE
                ElseIf MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_CURRENCY_VALUE Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                Else
                    ' Order matters: the "COM" prefix comes first, then exact "FUTCOM" and
                    ' "OPTCOM", then the general "FUT" and "OPT" prefixes. So "FUTCOM" maps to
                    ' commodity futures, "FUTIDX" to futures, and anything unmatched, blank
                    ' included, to commodity cash.
                    If pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("COM") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "FUTCOM" Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_FUTURES_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "OPTCOM" Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_OPTIONS_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("FUT") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("OPT") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_OPTIONS_VALUE
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                    End If
                End If

                ' Prices become whole numbers: currency prices are multiplied by 1,000,000 and all
                ' others by 10,000, e.g. 74.1234 becomes 74123400 for currency and 741234
                ' elsewhere. The last trade price comes from position 8, else 16, else 19, else 0.
                If MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_CURRENCY_VALUE Then
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice)) * 1000000)
                    ElseIf pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 8).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 8)) * 1000000)
                    ElseIf pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 11).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 11)) * 1000000)
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If

                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice)) * 1000000)
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If

                Else
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice)) * 10000)
                    ElseIf pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 8).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 8)) * 10000)
                    ElseIf pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 11).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice + 11)) * 10000)
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If

                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = CStr(CDbl(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice)) * 10000)
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If
                End If

                ' The blank check at the start means this value is never empty here.
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime)

                ' CLng rounds any fraction left after scaling to a whole number. The cache is
                ' refreshed before the table write, so it holds the new prices even if the write
                ' below fails.
                SyncLock mobjLTPDataHash
                    Dim pstructLTPValues As structLTPValues
                    pstructLTPValues.LTP = CLng(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice))
                    pstructLTPValues.ClosePrice = CLng(MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice))

                    If Not mobjLTPDataHash.ContainsKey(GetKey) Then
                        mobjLTPDataHash.Add(GetKey, pstructLTPValues)
                    Else
                        mobjLTPDataHash.Item(GetKey) = pstructLTPValues
                    End If
                End SyncLock

                'Now based on the token , exchange and market id run a query to see if the key value exists in the db or not
                'if yes then do an update or else do an insert
                Dim strSQL As String = "SELECT CMBPLastTradePrice FROM CurrentMarketByPrice WHERE CMBPToken = @Token AND CMBPExchange = @Exchange AND CMBPMarket = @Market AND CMBPSEGMENT = @Segment"

                Try

                    objCommand = pobjConnection.CreateCommand
                    objCommand.CommandTimeout = 90

                    objCommand.CommandText = strSQL
                    objCommand.Parameters.AddWithValue("@Token", MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken))
                    objCommand.Parameters.AddWithValue("@Exchange", MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange))
                    objCommand.Parameters.AddWithValue("@Market", MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket))
                    objCommand.Parameters.AddWithValue("@Segment", MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment))
                    objResult = objCommand.ExecuteScalar
                Catch ex As Exception
                    ' Only errors whose message contains "NETWORK ERROR" are retried. The retry
                    ' waits 10 ms, reopens the connection only if it is closed, and runs the same
                    ' lookup once. Any other error is passed on, and nothing is saved.
                    If UCase(ex.Message).IndexOf("NETWORK ERROR") > -1 Then
                        System.Diagnostics.Debug.WriteLine("NW Err in currentmarketbyprice")
                        System.Threading.Thread.Sleep(10)
                        If pobjConnection.State = ConnectionState.Closed Then
                            pobjConnection.Open()
                        End If
                        ' If this second attempt also fails, the error is not caught here and goes
                        ' to the outer handler, so no row is written.
                        objResult = objCommand.ExecuteScalar
                        System.Diagnostics.Debug.WriteLine("Query Executed after nw err")
                    Else
                        Throw
                    End If

                End Try
                ' Any returned value, even a price of 0, means the row exists and is updated; only
                ' an absent row gives Nothing and leads to an insert.
                If Not objResult Is Nothing Then
                    strSQL = GetSaveStatement(False)
                Else
                    strSQL = GetSaveStatement(True)
                End If
                ' The write uses a fresh command; the affected-row count is stored but not
                ' checked.
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = strSQL
                lintRowAffected = objCommand.ExecuteNonQuery
            End If

        Catch ex As Exception
            ' Errors are logged to debug output with stack trace and inner message, then
            ' swallowed.
            Debug.WriteLine("Error in SaveLTP : " & ex.Message)

            Debug.WriteLine("Error in SaveLTP : " & ex.StackTrace)
            Debug.WriteLine("-----INNERT EXCEPTION----------")
            If Not ex.InnerException Is Nothing Then
                Debug.WriteLine("Error in SaveLTP : " & ex.InnerException.Message)
            End If

            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Sub
#End Region
End Class
End Namespace
