' Keeps, per exchange and market pair, a record that maps a fixed set of common contract field
' names to the actual column and table names stored in a SQLite table called
' MyContractFieldNameMap. The public constructor creates and seeds that table when it is absent,
' then reads every distinct (ExchangeId, MarketId) pair and builds one MyContractFieldName per
' pair. Each record is filled by reflection: every property whose name matches a CommonName,
' compared in upper case, receives the matching ActualName string. The records are cached in a
' MyContractFieldNameColl keyed by both ids, and later lookups go only to that cache, not back to
' the database.
Option Strict Off
Option Explicit On
Imports Finisar.SQLite
Imports System.Reflection
''' <summary>
''' Serializable, so the cached collection in its one field travels with the instance; no open
''' connection or command is held between calls, because every command and reader is disposed or
''' closed before its method returns.
''' </summary>
<Serializable()> _
Public Class MyContractFieldController

    ''' <summary>
    ''' Cache filled during construction and read by MyContractInfoNameColl and
    ''' GetMyContractFieldNames; each entry is added through Add(exchangeId, marketId, record), so
    ''' the pair is the key.
    ''' </summary>
    Private mobjMyContractInfoNameColl As New MyContractFieldNameColl

    ''' <summary>
    ''' Order matters: the table must exist and be seeded before the loading pass, otherwise the
    ''' first query fails, its exception is swallowed and the cache stays empty.
    ''' </summary>
    Public Sub New(ByVal pobjConnection As SQLiteConnection)

        ' do not create tables and retreive values in a temp conection, create only in current connection "Utilities.InstrumentName"
        If pobjConnection Is Nothing = False Then
            ' DoesTableExist is checked here and again inside CreateTable, so the seed rows are
            ' written only when the table is truly absent; an existing table, even an empty or
            ' partial one, is never reseeded.
            If LocalDbUtility.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False Then
                CreateTable(pobjConnection)
            End If
        End If

        ' Called even when the connection is Nothing; the loader tests the connection itself and
        ' simply leaves the cache empty in that case.
        GetValues(pobjConnection)

    End Sub

    ''' <summary>
    ''' Alternative builder that loads only the pairs marked valid in a UtilityEMS object rather
    ''' than every pair found in the table, and it never creates or seeds the table. Any exception
    ''' ends the scan silently, keeping whatever records were added before it.
    ''' </summary>
    Private Sub New(ByVal pobjConnection As SQLiteConnection, ByVal pobjUtilityEMS As UtilitiesHelper.UtilityEMS)

        Try

            Dim lintLoopIndex1 As Integer
            Dim lintLoopIndex2 As Integer
            Dim lobjMyContractInfoName As MyContractFieldName

            ' Starts at index 1, so element 0 of ValidExhangeIDs is never used as an exchange id.
            For lintLoopIndex1 = 1 To pobjUtilityEMS.ValidExhangeIDs.Length - 1
                ' Market ids run from 1 through MAXMarketID inclusive; market 0 is never tried.
                For lintLoopIndex2 = 1 To pobjUtilityEMS.MAXMarketID
                    ' ValidMarketIDs is indexed by the exchange id value itself, not by its
                    ' position in ValidExhangeIDs, so that array must be sized to hold the largest
                    ' exchange id; a zero entry means the pair is skipped.
                    If pobjUtilityEMS.ValidMarketIDs(pobjUtilityEMS.ValidExhangeIDs(lintLoopIndex1), lintLoopIndex2) <> 0 Then

                        ' One query per valid pair; a pair with no rows in the table comes back as
                        ' Nothing and is not cached.
                        lobjMyContractInfoName = GetValues(pobjConnection, pobjUtilityEMS.ValidExhangeIDs(lintLoopIndex1), lintLoopIndex2)

                        If lobjMyContractInfoName Is Nothing = False Then
                            ' Keyed by the exchange id value, matching the key that
                            ' GetMyContractFieldNames later looks up.
                            mobjMyContractInfoNameColl.Add(pobjUtilityEMS.ValidExhangeIDs(lintLoopIndex1), lintLoopIndex2, lobjMyContractInfoName)
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Exposes the live cache object itself, so changes made through it by a caller are seen by
    ''' later GetMyContractFieldNames calls.
    ''' </summary>
    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            Return mobjMyContractInfoNameColl
        End Get
    End Property

    ''' <summary>
    ''' Builds one record for a single pair by loading all its CommonName/ActualName rows into a
    ''' Hashtable and then copying them onto the record's properties by name. Returns Nothing when
    ''' the connection is Nothing, when the pair has no rows, or when any exception escapes the
    ''' read, such as a missing table or two rows whose CommonName becomes the same after trimming
    ''' and upper-casing.
    ''' </summary>
    Public Function GetValues(ByVal pobjConnection As SQLiteConnection, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName

        Dim lstrSql As String
        Dim lobjProperty As PropertyInfo
        Dim lpropPropertyInfo() As PropertyInfo
        Dim lintPropertyCount As Integer
        Dim lobjCMDRead As SQLiteCommand = Nothing
        Dim lobjDR As SQLiteDataReader = Nothing
        Dim lobjMyContractInfoName As MyContractFieldName
        Dim lblnEntriesExist As Boolean
        Dim lobjHashTable As Hashtable

        Try

            ' get values from database here

            lstrSql = " SELECT * FROM MyContractFieldNameMap " & _
                "WHERE ExchangeId = " & pintExchangeId & _
                " AND MarketId = " & pintMarketId

            ' With no connection the whole Try body is skipped and control falls through to the
            ' final Nothing assignment.
            If pobjConnection Is Nothing = False Then

                lobjCMDRead = pobjConnection.CreateCommand

                lobjCMDRead.CommandText = lstrSql

                ' Opens a closed connection on demand; nothing here closes it again, so the
                ' caller's connection stays open after this call.
                If pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Open()
                End If

                ' The ids are concatenated into the SQL text, so the query matches rows only by
                ' exact numeric equality of ExchangeId and MarketId.
                lobjDR = lobjCMDRead.ExecuteReader

                If lobjDR Is Nothing = False Then

                    ' A fresh record per call; it is returned only if at least one row was read.
                    lobjMyContractInfoName = New MyContractFieldName
                    lobjHashTable = New Hashtable
                    ' Tracks whether the pair exists at all, since an empty result still yields a
                    ' non-null reader.
                    lblnEntriesExist = False
                    ' Includes non-public and shared properties, so any property of the record,
                    ' not only public ones, can be filled when a row's CommonName matches its
                    ' name.
                    lpropPropertyInfo = lobjMyContractInfoName.GetType.GetProperties(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)

                    ' Keys are CommonName trimmed and upper-cased; values are ActualName with no
                    ' trimming, so trailing spaces stored in the table remain. Hashtable.Add
                    ' throws on a repeated key, which jumps to the outer Catch and makes the whole
                    ' call return Nothing.
                    While lobjDR.Read

                        lobjHashTable.Add(lobjDR.Item("CommonName").ToString.Trim.ToUpper, lobjDR.Item("ActualName").ToString)
                        lblnEntriesExist = True

                    End While

                    ' Return inside the Try still runs the Finally block first, so the reader is
                    ' closed and the command disposed before the caller receives the record or
                    ' Nothing.
                    If lblnEntriesExist = True Then
                        ' Matching is case-insensitive because both sides are upper-cased.
                        ' Example: row ('Token', 'NCNTOKEN') gives key TOKEN, property Token
                        ' upper-cases to TOKEN, and the property is set to the string NCNTOKEN. A
                        ' property with no matching row gets the Hashtable's miss value, Nothing.
                        For lintPropertyCount = 0 To lpropPropertyInfo.Length - 1
                            Try
                                lobjProperty = lpropPropertyInfo(lintPropertyCount)
                                ' Each property is set in its own Try, so a read-only property, or
                                ' one whose type cannot take a String or Nothing, fails alone and
                                ' the loop goes on to the next property.
                                lobjProperty.SetValue( _
                                                        lobjMyContractInfoName, _
                                                        lobjHashTable(lobjProperty.Name.ToUpper), _
                                                        Nothing)
                            Catch ex As Exception
                                ' Failures are only written to the debug output; the record is
                                ' still returned with whatever properties did succeed.
                                Debug.WriteLine("Error in GetValues : " & ex.Message)
                            End Try
                        Next
                        ' Assigned after the reflection loop so that, if these are properties the
                        ' loop also visited, the value written by the loop is replaced by the ids
                        ' actually queried.
                        lobjMyContractInfoName.ExchangeId = pintExchangeId
                        lobjMyContractInfoName.MarketId = pintMarketId
                    Else
                        ' A pair with no rows is reported as Nothing, which both loaders use to
                        ' skip adding it to the cache.
                        lobjMyContractInfoName = Nothing
                    End If
                    ' set ExcahngeId,MarketId...just to be safe

                    Return lobjMyContractInfoName

                End If
            End If


        Catch ex As Exception

        Finally
            ' Reads through any rows still pending, as when an exception interrupted the While
            ' loop, then closes the reader; the command is disposed after it and both references
            ' are cleared.
            If lobjDR Is Nothing = False Then
                While lobjDR.Read()

                End While
                lobjDR.Close()
                lobjDR = Nothing
            End If

            If lobjCMDRead Is Nothing = False Then
                lobjCMDRead.Dispose()
            End If
            lobjCMDRead = Nothing

        End Try

        ' Reached only when no Return ran: a Nothing connection, a Nothing reader, or an exception
        ' caught above.
        GetValues = Nothing

    End Function
    ''' <summary>
    ''' Loading pass used by the public constructor: lists every distinct pair in the table and
    ''' caches one record for each by calling the per-pair overload. Unlike that overload it does
    ''' not open a closed connection, so a closed connection makes ExecuteReader fail, the exception
    ''' is swallowed and nothing is cached.
    ''' </summary>
    Private Sub GetValues(ByVal pobjConnection As SQLiteConnection)

        Dim lstrSql As String
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim lobjCMDRead As SQLiteCommand = Nothing
        Dim lobjDR As SQLiteDataReader = Nothing
        Dim lobjMyContractInfoName As MyContractFieldName


        Try

            ' get values from database here

            lstrSql = " SELECT DISTINCT ExchangeId, MarketId FROM MyContractFieldNameMap GROUP BY ExchangeId, MarketId "

            ' A Nothing connection leaves the cache empty without raising anything.
            If pobjConnection Is Nothing = False Then

                lobjCMDRead = pobjConnection.CreateCommand

                lobjCMDRead.CommandText = lstrSql

                ' This reader stays open while each per-pair query runs on the same connection, so
                ' the inner calls share it with an active outer reader.
                lobjDR = lobjCMDRead.ExecuteReader

                If lobjDR Is Nothing = False Then
                    ' One row per pair, because of DISTINCT with GROUP BY; for the seed data that
                    ' is ten pairs.
                    While lobjDR.Read
                        ' The column value is turned into text and parsed; a value that does not
                        ' parse throws, ending the loop, while pairs already cached remain.
                        lintExchangeId = Integer.Parse(lobjDR.Item("ExchangeId"))
                        lintMarketId = Integer.Parse(lobjDR.Item("MarketId"))
                        ' Nested call; it returns Nothing for a pair whose rows fail to load, and
                        ' such a pair is left out of the cache.
                        lobjMyContractInfoName = GetValues(pobjConnection, lintExchangeId, lintMarketId)
                        If lobjMyContractInfoName Is Nothing = False Then
                            ' Relies on the collection accepting each pair once; the DISTINCT
                            ' query means the same pair is not offered twice in one pass.
                            mobjMyContractInfoNameColl.Add(lintExchangeId, lintMarketId, lobjMyContractInfoName)
                        End If
                    End While
                End If
            End If


        Catch ex As Exception

        Finally
            ' Same cleanup as the per-pair overload: pending rows are read, the reader closed, the
            ' command disposed.
            If lobjDR Is Nothing = False Then
                While lobjDR.Read()

                End While
                lobjDR.Close()
                lobjDR = Nothing
            End If

            If lobjCMDRead Is Nothing = False Then
                lobjCMDRead.Dispose()
            End If
            lobjCMDRead = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Pure cache lookup with no database access; the result depends on what the constructor
    ''' loaded, and what happens for a pair that was never loaded is decided by the collection's
    ''' Item.
    ''' </summary>
    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName

        Return mobjMyContractInfoNameColl.Item(pintExchangeId, pintMarketId)

    End Function

    ''' <summary>
    ''' Creates MyContractFieldNameMap and seeds it, but only when the table is missing; any failure
    ''' is logged to debug output and swallowed, so the constructor carries on to the loading pass
    ''' regardless.
    ''' </summary>
    Private Sub CreateTable(ByVal pobjConnection As SQLiteConnection)

        Dim lCMD As SQLiteCommand

        Try

            ' does the table exist in the draft db
            If pobjConnection Is Nothing = False Then

                ' Second existence check; it keeps the seed step from running on a table that
                ' already exists even if this method is reached from somewhere other than the
                ' constructor.
                If LocalDbUtility.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False Then

                    lCMD = pobjConnection.CreateCommand
                    ' Four columns only, with no key or uniqueness rule, so nothing at the
                    ' database level stops duplicate CommonName rows for a pair; GetValues fails
                    ' for that pair if they occur.
                    lCMD.CommandText = "CREATE TABLE MyContractFieldNameMap (ExchangeId long, MarketId long, CommonName string, ActualName string)"
                    lCMD.ExecuteNonQuery()
                    ' Seeding runs only right after creation, so an existing table is always used
                    ' exactly as found.
                    InputData(pobjConnection)

                End If
            End If
        Catch ex As Exception
            ' Also reached if seeding raises past InputData, although InputData catches its own
            ' exceptions.
            Debug.WriteLine("Error in CreateTable MyContractFieldNameMap : " & ex.Message)
        Finally
            ' lCMD stays Nothing when the connection is Nothing or the table already exists, so
            ' the guard is needed before Dispose.
            If lCMD Is Nothing = False Then
                lCMD.Dispose()
            End If
            lCMD = Nothing
        End Try


    End Sub
    ''' <summary>
    ''' Inserts the default mapping: 180 rows, 18 per pair for ten (ExchangeId, MarketId) pairs,
    ''' each giving TableName, ID, Token, InstrumentName, Symbol, ExpiryDate, StrikePrice,
    ''' OptionType, SERIES, DisplayExpiryDate, BoardLotQuantity, TickSize, Name, PQFactor,
    ''' TradingUnit, SequenceId, Numerator and Denominator.
    ''' </summary>
    Private Sub InputData(ByVal pobjConnection As SQLiteConnection)

        Dim lstrSQLCommands() As String
        Dim lintCount As Integer
        Dim lCMD As SQLiteCommand

        ' Upper bound 179 gives 180 slots, indices 0 to 179; adding a statement means raising this
        ' bound, because the loop below runs over the whole array and an unassigned slot would
        ' hold Nothing as command text.
        ReDim lstrSQLCommands(179)

        ' Pair (2, 2), indices 0 to 17. CommonName is matched to properties of the record in upper
        ' case, so the spelling case here, as in SERIES, does not matter.
        lstrSQLCommands(0) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TableName' , 'Contracts' ) ;  "
        lstrSQLCommands(1) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ID' , 'NCNID' ) ;  "
        lstrSQLCommands(2) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Token' , 'NCNTOKEN' ) ;  "
        lstrSQLCommands(3) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'InstrumentName' , 'NCNINSTRUMENTNAME' ) ;  "
        lstrSQLCommands(4) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Symbol' , 'NCNSYMBOL' ) ;  "
        lstrSQLCommands(5) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ExpiryDate' , 'NCNEXPIRYDATE' ) ;  "
        lstrSQLCommands(6) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'StrikePrice' , 'NCNSTRIKEPRICE' ) ;  "
        lstrSQLCommands(7) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'OptionType' , 'NCNOPTIONTYPE' ) ;  "
        ' ActualName values such as '0' and '-999' are stored and copied onto the record as plain
        ' strings like any other value; this code gives them no special handling.
        lstrSQLCommands(8) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(9) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'DisplayExpiryDate' , 'DisplayExpiryDate' ) ;  "
        lstrSQLCommands(10) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'BoardLotQuantity' , 'NCNBoardLotQuantity' ) ;  "
        lstrSQLCommands(11) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TickSize' , 'NCNTickSize' ) ;  "
        lstrSQLCommands(12) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Name' , 'NCNName' ) ;  "
        lstrSQLCommands(13) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'PQFactor' , '0' ) ;  "
        lstrSQLCommands(14) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(15) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SequenceId' , 'NCNSequenceId' ) ;  "
        lstrSQLCommands(16) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(17) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Denominator' , '-999' ) ;  "
        ' Pair (1, 2), indices 18 to 35.
        lstrSQLCommands(18) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TableName' , 'BseContracts' ) ;  "
        lstrSQLCommands(19) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ID' , 'BCNID' ) ;  "
        lstrSQLCommands(20) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Token' , 'BCNTOKEN' ) ;  "
        lstrSQLCommands(21) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'InstrumentName' , 'BCNINSTRUMENTTYPE' ) ;  "
        lstrSQLCommands(22) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Symbol' , 'BCNASSETCODE' ) ;  "
        lstrSQLCommands(23) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ExpiryDate' , 'BCNEXPIRYDATE' ) ;  "
        lstrSQLCommands(24) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'StrikePrice' , 'BCNSTRIKEPRICE' ) ;  "
        lstrSQLCommands(25) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'OptionType' , 'BCNOPTIONSTYLE' ) ;  "
        ' The trailing space inside 'BCNSERIESNAME ' is kept, because GetValues trims only
        ' CommonName, never ActualName.
        lstrSQLCommands(26) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SERIES' , 'BCNSERIESNAME ' ) ;  "
        lstrSQLCommands(27) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'DisplayExpiryDate' , 'BCNDisplayExpiryDate' ) ;  "
        lstrSQLCommands(28) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'BoardLotQuantity' , 'BCNMarketLot' ) ;  "
        lstrSQLCommands(29) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TickSize' , 'BCNTickSize' ) ;  "
        lstrSQLCommands(30) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Name' , 'BCNSeriesName' ) ;  "
        lstrSQLCommands(31) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'PQFactor' , 'BCNPQFactor' ) ;  "
        lstrSQLCommands(32) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(33) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SequenceId' , 'BCNSequenceId' ) ;  "
        lstrSQLCommands(34) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(35) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Denominator' , '-999' ) ;  "
        ' Pair (1, 4), indices 36 to 53.
        lstrSQLCommands(36) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TableName' , 'BseCurrencyContracts' ) ;  "
        lstrSQLCommands(37) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ID' , 'BCCID' ) ;  "
        lstrSQLCommands(38) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Token' , 'BCCTOKEN' ) ;  "
        lstrSQLCommands(39) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ;  "
        lstrSQLCommands(40) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Symbol' , 'BCCASSETCODE' ) ;  "
        lstrSQLCommands(41) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ;  "
        lstrSQLCommands(42) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ;  "
        lstrSQLCommands(43) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ;  "
        lstrSQLCommands(44) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ;  "
        lstrSQLCommands(45) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ;  "
        lstrSQLCommands(46) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ;  "
        lstrSQLCommands(47) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TickSize' , 'BCCTickSize' ) ;  "
        lstrSQLCommands(48) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Name' , 'BCCSeriesName' ) ;  "
        lstrSQLCommands(49) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'PQFactor' , 'BCCPQFactor' ) ;  "
        lstrSQLCommands(50) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(51) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SequenceId' , 'BCCSequenceId' ) ;  "
        lstrSQLCommands(52) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(53) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Denominator' , '-999' ) ;  "
        ' Pair (5, 3), indices 54 to 71; unlike most pairs it maps TradingUnit, Numerator and
        ' Denominator to named values rather than literals.
        lstrSQLCommands(54) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TableName' , 'MCXContracts' ) ;  "
        lstrSQLCommands(55) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ID' , 'MCID' ) ;  "
        lstrSQLCommands(56) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Token' , 'MCTOKEN' ) ;  "
        lstrSQLCommands(57) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'InstrumentName' , 'MCINSTRUMENTNAME' ) ;  "
        lstrSQLCommands(58) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Symbol' , 'MCCONTRACTCODE' ) ;  "
        lstrSQLCommands(59) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ExpiryDate' , 'MCEXPIRYDATE' ) ;  "
        lstrSQLCommands(60) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'StrikePrice' , 'MCSTRIKEPRICE' ) ;  "
        lstrSQLCommands(61) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'OptionType' , 'MCOPTIONTYPE' ) ;  "
        lstrSQLCommands(62) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(63) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'DisplayExpiryDate' , 'MCDisplayExpiryDate' ) ;  "
        lstrSQLCommands(64) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'BoardLotQuantity' , 'MCBoardLot' ) ;  "
        lstrSQLCommands(65) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TickSize' , 'MCPriceTick' ) ;  "
        lstrSQLCommands(66) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Name' , 'MCContractCode' ) ;  "
        lstrSQLCommands(67) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'PQFactor' , 'MCPQFactor' ) ;  "
        lstrSQLCommands(68) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TradingUnit' , 'MCTradingUnit' ) ;  "
        lstrSQLCommands(69) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SequenceId' , 'MCSequenceId' ) ;  "
        lstrSQLCommands(70) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Numerator' , 'MCGeneralNumerator' ) ;  "
        lstrSQLCommands(71) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Denominator' , 'MCGeneralDenominator' ) ;  "
        ' Pair (5, 4), indices 72 to 89.
        lstrSQLCommands(72) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TableName' , 'MCXCurrencyContracts' ) ;  "
        lstrSQLCommands(73) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ID' , 'MCCID' ) ;  "
        lstrSQLCommands(74) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Token' , 'MCCTOKEN' ) ;  "
        lstrSQLCommands(75) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'InstrumentName' , 'MCCINSTRUMENTNAME' ) ;  "
        lstrSQLCommands(76) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Symbol' , 'MCCCONTRACTCODE' ) ;  "
        lstrSQLCommands(77) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ExpiryDate' , 'MCCEXPIRYDATE' ) ;  "
        lstrSQLCommands(78) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'StrikePrice' , 'MCCSTRIKEPRICE' ) ;  "
        lstrSQLCommands(79) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'OptionType' , 'MCCOPTIONTYPE' ) ;  "
        lstrSQLCommands(80) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(81) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'DisplayExpiryDate' , 'MCCDisplayExpiryDate' ) ;  "
        lstrSQLCommands(82) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'BoardLotQuantity' , 'MCCBoardLot' ) ;  "
        lstrSQLCommands(83) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TickSize' , 'MCCPriceTick' ) ;  "
        lstrSQLCommands(84) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Name' , 'MCCContractCode' ) ;  "
        lstrSQLCommands(85) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'PQFactor' , 'MCCPQFactor' ) ;  "
        lstrSQLCommands(86) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(87) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SequenceId' , 'MCCSequenceId' ) ;  "
        lstrSQLCommands(88) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(89) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Denominator' , '-999' ) ;  "
        ' Pair (3, 3), indices 90 to 107; Numerator and Denominator here get named values, while
        ' PQFactor and TradingUnit get '0'.
        lstrSQLCommands(90) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TableName' , 'NCDEXContracts' ) ;  "
        lstrSQLCommands(91) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ID' , 'NCDID' ) ;  "
        lstrSQLCommands(92) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Token' , 'NCDTOKEN' ) ;  "
        lstrSQLCommands(93) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'InstrumentName' , 'NCDINSTRUMENTNAME' ) ;  "
        lstrSQLCommands(94) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Symbol' , 'NCDSYMBOL' ) ;  "
        lstrSQLCommands(95) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ExpiryDate' , 'NCDEXPIRYDATE' ) ;  "
        lstrSQLCommands(96) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'StrikePrice' , 'NCDSTRIKEPRICE' ) ;  "
        lstrSQLCommands(97) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'OptionType' , 'NCDOPTIONTYPE' ) ;  "
        lstrSQLCommands(98) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(99) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'DisplayExpiryDate' , 'NCDDisplayExpiryDate' ) ;  "
        lstrSQLCommands(100) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'BoardLotQuantity' , 'NCDBoardLotQuantity' ) ;  "
        lstrSQLCommands(101) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TickSize' , 'NCDTickSize' ) ;  "
        lstrSQLCommands(102) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Name' , 'NCDName' ) ;  "
        lstrSQLCommands(103) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'PQFactor' , '0' ) ;  "
        lstrSQLCommands(104) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(105) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SequenceId' , 'NCDSequenceId' ) ;  "
        lstrSQLCommands(106) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Numerator' , 'NCDPriceNumerator' ) ;  "
        lstrSQLCommands(107) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Denominator' , 'NCDPriceDenominator' ) ;  "
        ' Pair (4, 3), indices 108 to 125.
        lstrSQLCommands(108) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TableName' , 'NMCEContracts' ) ;  "
        lstrSQLCommands(109) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ID' , 'NMID' ) ;  "
        lstrSQLCommands(110) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Token' , 'NMTOKEN' ) ;  "
        lstrSQLCommands(111) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'InstrumentName' , 'NMINSTRUMENTTYPE' ) ;  "
        lstrSQLCommands(112) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Symbol' , 'NMASSETCODE' ) ;  "
        lstrSQLCommands(113) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ExpiryDate' , 'NMEXPIRYDATE' ) ;  "
        lstrSQLCommands(114) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'StrikePrice' , 'NMSTRIKEPRICE' ) ;  "
        lstrSQLCommands(115) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'OptionType' , 'NMOPTIONSTYLE' ) ;  "
        lstrSQLCommands(116) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(117) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'DisplayExpiryDate' , 'NMDisplayExpiryDate' ) ;  "
        lstrSQLCommands(118) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'BoardLotQuantity' , 'NMMarketLot' ) ;  "
        lstrSQLCommands(119) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TickSize' , 'NMTickSize' ) ;  "
        lstrSQLCommands(120) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Name' , 'NMSeriesName' ) ;  "
        lstrSQLCommands(121) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'PQFactor' , 'NMPQFactor' ) ;  "
        lstrSQLCommands(122) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TradingUnit' , 'NMTradingUnit' ) ;  "
        lstrSQLCommands(123) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SequenceId' , 'NMSequenceId' ) ;  "
        lstrSQLCommands(124) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(125) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Denominator' , '-999' ) ;  "
        ' Pair (2, 4), indices 126 to 143; here Name is also given the literal '0'.
        lstrSQLCommands(126) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TableName' , 'NorvevoCurrencyContracts' ) ;  "
        lstrSQLCommands(127) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ID' , 'NCCID' ) ;  "
        lstrSQLCommands(128) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Token' , 'NCCCONTRACTTOKEN' ) ;  "
        lstrSQLCommands(129) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'InstrumentName' , 'NCCINSTRUMENT' ) ;  "
        lstrSQLCommands(130) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Symbol' , 'NCCSYMBOL' ) ;  "
        lstrSQLCommands(131) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ExpiryDate' , 'NCCEXPIRYDATE' ) ;  "
        lstrSQLCommands(132) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'StrikePrice' , 'NCCSTRIKEPRICE' ) ;  "
        lstrSQLCommands(133) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'OptionType' , 'NCCOPTIONTYPE' ) ;  "
        lstrSQLCommands(134) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(135) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'DisplayExpiryDate' , 'NCCDisplayExpiryDate' ) ;  "
        lstrSQLCommands(136) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'BoardLotQuantity' , 'NCCBoardLotQty' ) ;  "
        lstrSQLCommands(137) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TickSize' , 'NCCTICKSIZE' ) ;  "
        lstrSQLCommands(138) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Name' , '0' ) ;  "
        lstrSQLCommands(139) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'PQFactor' , '0' ) ;  "
        lstrSQLCommands(140) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(141) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SequenceId' , 'NCCSequenceId' ) ;  "
        lstrSQLCommands(142) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(143) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Denominator' , '-999' ) ;  "
        ' Pair (6, 3), indices 144 to 161.
        lstrSQLCommands(144) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TableName' , 'GBOTContracts' ) ;  "
        lstrSQLCommands(145) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'ID' , 'GBID' ) ;  "
        lstrSQLCommands(146) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Token' , 'GBTOKEN' ) ;  "
        lstrSQLCommands(147) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'InstrumentName' , 'GBINSTRUMENTNAME' ) ;  "
        lstrSQLCommands(148) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Symbol' , 'GBCONTRACTCODE' ) ;  "
        lstrSQLCommands(149) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'ExpiryDate' , 'GBEXPIRYDATE' ) ;  "
        lstrSQLCommands(150) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'StrikePrice' , 'GBSTRIKEPRICE' ) ;  "
        lstrSQLCommands(151) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'OptionType' , 'GBOPTIONTYPE' ) ;  "
        lstrSQLCommands(152) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'SERIES' , '0' ) ;  "
        lstrSQLCommands(153) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'DisplayExpiryDate' , 'GBDisplayExpiryDate' ) ;  "
        lstrSQLCommands(154) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'BoardLotQuantity' , 'GBBoardLot' ) ;  "
        lstrSQLCommands(155) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TickSize' , 'GBPriceTick' ) ;  "
        lstrSQLCommands(156) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Name' , 'GBContractCode' ) ;  "
        lstrSQLCommands(157) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'PQFactor' , 'GBPQFactor' ) ;  "
        lstrSQLCommands(158) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TradingUnit' , 'GBTradingUnit' ) ;  "
        lstrSQLCommands(159) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'SequenceId' , 'GBSequenceId' ) ;  "
        lstrSQLCommands(160) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(161) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Denominator' , '-999' ) ;  "
        ' Pair (7, 4), indices 162 to 179; its 18 ActualName values are identical to those of pair
        ' (1, 4), so both pairs resolve to the same table and columns.
        lstrSQLCommands(162) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TableName' , 'BseCurrencyContracts' ) ;  "
        lstrSQLCommands(163) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ID' , 'BCCID' ) ;  "
        lstrSQLCommands(164) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Token' , 'BCCTOKEN' ) ;  "
        lstrSQLCommands(165) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ;  "
        lstrSQLCommands(166) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Symbol' , 'BCCASSETCODE' ) ;  "
        lstrSQLCommands(167) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ;  "
        lstrSQLCommands(168) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ;  "
        lstrSQLCommands(169) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ;  "
        lstrSQLCommands(170) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ;  "
        lstrSQLCommands(171) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ;  "
        lstrSQLCommands(172) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ;  "
        lstrSQLCommands(173) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TickSize' , 'BCCTickSize' ) ;  "
        lstrSQLCommands(174) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Name' , 'BCCSeriesName' ) ;  "
        lstrSQLCommands(175) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'PQFactor' , 'BCCPQFactor' ) ;  "
        lstrSQLCommands(176) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrSQLCommands(177) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SequenceId' , 'BCCSequenceId' ) ;  "
        lstrSQLCommands(178) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Numerator' , '-999' ) ;  "
        lstrSQLCommands(179) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Denominator' , '-999' ) ;  "

        ' If the connection is Nothing, CreateCommand throws here and the Catch logs it;
        ' CreateTable never calls this without a connection.
        Try
            lCMD = pobjConnection.CreateCommand()

            ' Statements run one by one on a single reused command with no transaction, so a
            ' failure stops at that statement and leaves the rows before it in the table. A later
            ' pass then loads a partly seeded pair, whose missing properties get Nothing.
            For lintCount = 0 To lstrSQLCommands.GetLength(0) - 1
                lCMD.CommandText = lstrSQLCommands(lintCount)
                lCMD.ExecuteNonQuery()
            Next


        Catch ex As Exception
            ' The error is only logged; CreateTable and the constructor continue and load whatever
            ' rows were written.
            Debug.WriteLine("Error in InputData : " & ex.Message)
        Finally
            ' lCMD is still Nothing if CreateCommand itself failed, hence the guard before
            ' Dispose.
            If lCMD Is Nothing = False Then
                lCMD.Dispose()
            End If
            lCMD = Nothing
        End Try

    End Sub


End Class
