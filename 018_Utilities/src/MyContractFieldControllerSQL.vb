' Loads a SQL Server table named MyContractFieldNameMap, which maps a common name to an actual
' name for each exchange and market id pair, and serves it as MyContractFieldName objects cached
' per pair. On first use it also creates and seeds that table. The public constructor checks for
' the table, and only when it is missing calls CreateTable, which in turn calls InputData to
' insert the seed rows. It then runs the private GetValues, which lists every distinct pair and
' loads each one through the public GetValues. The public GetValues reads all rows of one pair
' into a hashtable and copies them by reflection into the MyContractFieldName properties whose
' names match the common names. This class adds to the cache only while it is being constructed,
' and most failures are caught and logged or dropped, so a failing step leaves fewer pairs in the
' cache rather than raising.
Imports System.Reflection
Imports System.Data.SqlClient

''' <summary>
''' Holds one MyContractFieldName per exchange and market pair, built from the rows stored for that
''' pair; a pair with no rows or a failed load is simply absent from the cache.
''' </summary>
<Serializable()> Public Class MyContractFieldControllerSQL
    ''' <summary>
    ''' Cache keyed by exchange id and market id, filled by the constructors through Add and read
    ''' through MyContractInfoNameColl and GetMyContractFieldNames.
    ''' </summary>
    Private mobjMyContractInfoNameColl As New MyContractFieldNameColl

    ''' <summary>
    ''' Prepares the table if needed and then loads every pair found in it into the cache, so the
    ''' object is ready for lookups as soon as it is built.
    ''' </summary>
    Public Sub New(ByVal pobjConnection As SqlConnection)
        ' With a Nothing connection the table check and creation are skipped, and the load below
        ' also does nothing, leaving an empty cache.
        If Not pobjConnection Is Nothing Then
            ' Creation and seeding happen only when the helper reports the table missing, so rows
            ' already in an existing table are left untouched and are not seeded again.
            If Not LocalDbUtilitySQL.DoesTableExist("MyContractFieldNameMap", pobjConnection) Then
                Me.CreateTable(pobjConnection)
            End If
        End If
        ' Runs after the table step so that a freshly created table is already seeded when the
        ' distinct pairs are read.
        Me.GetValues(pobjConnection)
    End Sub

    ''' <summary>
    ''' Alternative load path that asks for specific pairs taken from the UtilityEMS validity tables
    ''' instead of listing the pairs present in the database; any exception ends the whole loop
    ''' silently, keeping whatever pairs were added before it.
    ''' </summary>
    Private Sub New(ByVal pobjConnection As SqlConnection, ByVal pobjUtilityEMS As UtilitiesHelper.UtilityEMS)
        Try
            Dim lintExchangeIndex As Integer
            Dim lintMarketId As Integer
            ' Starts at index 1, so element 0 of ValidExhangeIDs is not visited; the loop bound is
            ' Length - 1, so the last element is included.
            For lintExchangeIndex = 1 To pobjUtilityEMS.ValidExhangeIDs.Length - 1
                ' Market ids run from 1 up to and including MAXMarketID.
                For lintMarketId = 1 To pobjUtilityEMS.MAXMarketID
                    ' ValidMarketIDs is indexed by the exchange id value held in the array, not by
                    ' the array index, together with the market id.
                    If pobjUtilityEMS.ValidMarketIDs(pobjUtilityEMS.ValidExhangeIDs(lintExchangeIndex), lintMarketId) Then
                        Dim lobjMyContractFieldName As MyContractFieldName = GetValues(pobjConnection, pobjUtilityEMS.ValidExhangeIDs(lintExchangeIndex), lintMarketId)
                        ' GetValues returns Nothing when the pair has no rows or the query fails,
                        ' and such pairs are not added.
                        If Not lobjMyContractFieldName Is Nothing Then
                            MyContractInfoNameColl.Add(pobjUtilityEMS.ValidExhangeIDs(lintExchangeIndex), lintMarketId, lobjMyContractFieldName)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Exposes the cache object itself, so callers see the same instance the constructors filled.
    ''' </summary>
    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            Return mobjMyContractInfoNameColl
        End Get
    End Property
    ''' <summary>
    ''' Builds one MyContractFieldName for a single exchange and market pair from its rows, or
    ''' returns Nothing when the connection is Nothing, the pair has no rows, or any step outside
    ''' the per-property loop throws. For example, pair 2 and 2 with the seed data gives an object
    ''' whose TableName property holds Contracts and whose Token property holds NCNTOKEN.
    ''' </summary>
    Public Function GetValues(ByVal pobjConnection As SqlConnection, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Dim lobjSqlDataReader As SqlDataReader = Nothing
        Dim lobjSqlCommand As SqlCommand
        Try
            ' Sets the default result first, so every early exit and every swallowed exception
            ' returns Nothing.
            GetValues = Nothing
            Dim lstrSql As String
            Try
                ' Both ids are Integers, so the concatenated text holds only digits and an
                ' optional sign; for 5 and 3 it reads WHERE ExchangeId = 5 AND MarketId = 3.
                lstrSql = " SELECT * FROM MyContractFieldNameMap WHERE ExchangeId = " & pintExchangeId & " AND MarketId = " & pintMarketId
                If Not pobjConnection Is Nothing Then
                    lobjSqlCommand = pobjConnection.CreateCommand()
                    lobjSqlCommand.CommandText = lstrSql
                    lobjSqlDataReader = lobjSqlCommand.ExecuteReader()
                    If Not lobjSqlDataReader Is Nothing Then
                        ' A fresh object is built on each call, so callers never share an instance
                        ' through this method.
                        Dim lobjMyContractFieldNameStruct As New MyContractFieldName()
                        Dim lobjHashtable As New Hashtable()
                        Dim lblnHasRows As Boolean = False
                        ' Collects public and non-public, instance and static properties, so every
                        ' settable property whose name matches a common name can be filled.
                        Dim laryobjPropertyInfo() As PropertyInfo = lobjMyContractFieldNameStruct.GetType().GetProperties(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static)
                        While lobjSqlDataReader.Read()
                            ' Keys are trimmed and upper-cased so lookups by property name ignore
                            ' case, and SERIES matches a property named Series. Values are not
                            ' trimmed and keep any trailing space. A second row with the same
                            ' common name for the pair makes Add throw; the outer Catch swallows
                            ' it and the method returns Nothing for that pair.
                            lobjHashtable.Add(lobjSqlDataReader("CommonName").ToString.Trim.ToUpper(), lobjSqlDataReader("ActualName").ToString)
                            lblnHasRows = True
                        End While
                        ' Property filling happens only after all rows have been read, because any
                        ' property may depend on a row that arrives later.
                        If lblnHasRows Then
                            Dim lintCnt As Integer
                            ' Walks the object's properties rather than the rows, so rows whose
                            ' common name matches no property are ignored.
                            For lintCnt = 0 To laryobjPropertyInfo.Length - 1
                                Try
                                    Dim lobjPropertyInfo As PropertyInfo = laryobjPropertyInfo(lintCnt)
                                    ' The Hashtable indexer yields Nothing for a missing key, so a
                                    ' property with no matching row is set to Nothing. A setter
                                    ' that rejects the value, for example a read-only property or
                                    ' a type mismatch, throws. That error is only logged, and the
                                    ' remaining properties are still filled.
                                    lobjPropertyInfo.SetValue(lobjMyContractFieldNameStruct, lobjHashtable(lobjPropertyInfo.Name.ToUpper()), Nothing)
                                Catch ex As Exception
                                    Debug.WriteLine("Error in GetValues : " & ex.Message)
                                End Try
                            Next
                            ' Assigned after the reflection loop so the ids passed in always win,
                            ' even if the loop cleared these properties because no row is named
                            ' ExchangeId or MarketId.
                            lobjMyContractFieldNameStruct.ExchangeId = pintExchangeId
                            lobjMyContractFieldNameStruct.MarketId = pintMarketId
                        Else
                            ' No rows for the pair yields Nothing, which the callers use to skip
                            ' adding it to the cache.
                            lobjMyContractFieldNameStruct = Nothing
                        End If
                        Return lobjMyContractFieldNameStruct
                    End If
                End If
            Catch ex As Exception

            End Try
        Finally
            ' Runs on every path, including the Return above, so the reader is closed before the
            ' connection is used for the next query.
            If Not lobjSqlDataReader Is Nothing Then
                lobjSqlDataReader.Close()
                lobjSqlDataReader = Nothing
            End If
            lobjSqlCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads every pair present in the table into the cache in two phases: it first reads the list
    ''' of distinct pairs and closes that reader, then issues one GetValues query per pair on the
    ''' same connection.
    ''' </summary>
    Private Sub GetValues(ByVal pobjConnection As SqlConnection)
        Dim lobjSqlDataReader As SqlDataReader = Nothing
        Dim lobjSqlCommand As SqlCommand
        Dim lstrSql As String
        Dim larrMyContractFieldNames As ArrayList
        Try
            ' DISTINCT and GROUP BY each already reduce the result to one row per exchange and
            ' market pair, so each pair is loaded once.
            lstrSql = " SELECT DISTINCT ExchangeId, MarketId FROM MyContractFieldNameMap GROUP BY ExchangeId, MarketId "
            ' With a Nothing connection no list is built and the second phase below is skipped.
            If Not pobjConnection Is Nothing Then
                lobjSqlCommand = pobjConnection.CreateCommand()
                lobjSqlCommand.CommandText = lstrSql
                lobjSqlDataReader = lobjSqlCommand.ExecuteReader()
                If Not lobjSqlDataReader Is Nothing Then
                    ' With no rows the list stays Nothing, which also skips the second phase.
                    If lobjSqlDataReader.HasRows Then
                        larrMyContractFieldNames = New ArrayList()
                        Dim lintExchangeId As Integer
                        Dim lintMarketId As Integer
                        While lobjSqlDataReader.Read
                            ' Parsing a value that is not a valid Int32, such as a null column or
                            ' a BIGINT beyond the Integer range, throws here. The Catch below logs
                            ' it, and the pairs read before that row remain in the list and are
                            ' still loaded.
                            lintExchangeId = Integer.Parse(lobjSqlDataReader("ExchangeId"))
                            lintMarketId = Integer.Parse(lobjSqlDataReader("MarketId"))
                            ' Pairs are carried as text such as 5-3 and split apart again in the
                            ' second phase.
                            larrMyContractFieldNames.Add(lintExchangeId & "-" & lintMarketId)
                        End While
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetValues : " & ex.Message)
        Finally
            ' The reader must be closed before the per-pair queries below, because a SqlConnection
            ' without multiple active result sets allows only one open reader at a time.
            If Not lobjSqlDataReader Is Nothing Then
                lobjSqlDataReader.Close()
                lobjSqlDataReader = Nothing
            End If
            lobjSqlCommand = Nothing
        End Try
        Dim lobjMyContractFieldName As MyContractFieldName
        Try
            ' Nothing here means the listing query found no rows, did not run, or failed before
            ' the list was created.
            If Not larrMyContractFieldNames Is Nothing Then
                Dim lintCnt As Integer
                Dim lintExchangeId As Integer
                Dim lintMarketId As Integer
                Dim larrNumbers() As String
                ' Each pair is handled inside its own Try, so one pair that fails to parse or load
                ' does not stop the others.
                For lintCnt = 0 To larrMyContractFieldNames.Count - 1
                    Try
                        ' Splitting 5-3 on the dash gives 5 and 3. A negative id such as -1-2
                        ' would give an empty first part, so CInt throws and that pair is skipped
                        ' by the inner Catch.
                        larrNumbers = CStr(larrMyContractFieldNames(lintCnt)).Split(CChar("-"))
                        lintExchangeId = CInt(larrNumbers(0))
                        lintMarketId = CInt(larrNumbers(1))
                        ' Calls the public overload, which opens and closes its own reader for
                        ' this pair.
                        lobjMyContractFieldName = Me.GetValues(pobjConnection, lintExchangeId, lintMarketId)
                        If Not lobjMyContractFieldName Is Nothing Then
                            ' Only pairs that actually have rows reach the cache.
                            mobjMyContractInfoNameColl.Add(lintExchangeId, lintMarketId, lobjMyContractFieldName)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks up a cached pair without touching the database; the result depends on what
    ''' construction loaded.
    ''' </summary>
    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Return Me.mobjMyContractInfoNameColl(pintExchangeId, pintMarketId)
    End Function
    ''' <summary>
    ''' Creates the table and seeds it only if it does not yet exist. Any error is logged, and that
    ''' error also prevents the seed step.
    ''' </summary>
    Private Sub CreateTable(ByVal pobjConnection As SqlConnection)
        Dim lobjSqlCommand As SqlCommand
        Dim lstrSql As String
        Try
            If Not pobjConnection Is Nothing Then
                ' Checked again here, so calling this on an existing table does nothing at all.
                If Not LocalDbUtilitySQL.DoesTableExist("MyContractFieldNameMap", pobjConnection) Then
                    lobjSqlCommand = pobjConnection.CreateCommand()
                    ' Ids are stored as BIGINT and names as NVARCHAR(MAX). No key or unique
                    ' constraint is declared, so nothing stops duplicate common names for a pair,
                    ' and such duplicates make GetValues return Nothing for that pair.
                    lstrSql = "CREATE TABLE MyContractFieldNameMap (ExchangeId BIGINT, MarketId BIGINT, CommonName NVARCHAR(MAX), ActualName NVARCHAR(MAX))"
                    lobjSqlCommand.CommandText = lstrSql
                    lobjSqlCommand.ExecuteNonQuery()
                    ' Seeding follows creation directly, so the seed rows are inserted only into a
                    ' table this method has just created.
                    Me.InputData(pobjConnection)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable MyContractFieldNameMapSQL : " & ex.Message)
        Finally
            lobjSqlCommand = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the fixed seed mapping: 180 rows, made of 18 common names for each of 10 exchange
    ''' and market pairs.
    ''' </summary>
    Private Sub InputData(ByVal pobjConnection As SqlConnection)
        Dim lobjSqlCommand As SqlCommand
        ' An upper bound of 179 gives 180 slots, indexes 0 to 179. Adding a row means raising this
        ' bound, because an unassigned slot stays Nothing and executing it would throw and end the
        ' seeding at that point.
        Dim larrSqlStmts(179) As String
        ' First group, pair 2 and 2. Every group lists the same 18 common names in the same order,
        ' from TableName through Denominator, and each common name must match a
        ' MyContractFieldName property name, ignoring case, to be used by GetValues.
        larrSqlStmts(0) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TableName' , 'Contracts' ) ;  "     '' NSECM 
        larrSqlStmts(1) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ID' , 'NCNID' ) ;  "
        larrSqlStmts(2) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Token' , 'NCNTOKEN' ) ;  "
        larrSqlStmts(3) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'InstrumentName' , 'NCNINSTRUMENTNAME' ) ;  "
        larrSqlStmts(4) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Symbol' , 'NCNSYMBOL' ) ;  "
        larrSqlStmts(5) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ExpiryDate' , 'NCNEXPIRYDATE' ) ;  "
        larrSqlStmts(6) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'StrikePrice' , 'NCNSTRIKEPRICE' ) ;  "
        larrSqlStmts(7) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'OptionType' , 'NCNOPTIONTYPE' ) ;  "
        ' An actual name such as 0 or -999 is stored and later copied into the property as plain
        ' text, like any other actual name.
        larrSqlStmts(8) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(9) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'DisplayExpiryDate' , 'DisplayExpiryDate' ) ;  "
        larrSqlStmts(10) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'BoardLotQuantity' , 'NCNBoardLotQuantity' ) ;  "
        larrSqlStmts(11) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TickSize' , 'NCNTickSize' ) ;  "
        larrSqlStmts(12) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Name' , 'NCNName' ) ;  "
        larrSqlStmts(13) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'PQFactor' , '0' ) ;  "
        larrSqlStmts(14) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(15) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SequenceId' , 'NCNSequenceId' ) ;  "
        larrSqlStmts(16) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(17) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Denominator' , '-999' ) ;  "   ' NSECM

        ' Pair 1 and 2 follows the same 18-name layout with its own actual names.
        larrSqlStmts(18) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TableName' , 'BseContracts' ) ;  "      '' BSECM
        larrSqlStmts(19) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ID' , 'BCNID' ) ;  "
        larrSqlStmts(20) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Token' , 'BCNTOKEN' ) ;  "
        larrSqlStmts(21) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'InstrumentName' , 'BCNINSTRUMENTTYPE' ) ;  "
        larrSqlStmts(22) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Symbol' , 'BCNASSETCODE' ) ;  "
        larrSqlStmts(23) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ExpiryDate' , 'BCNEXPIRYDATE' ) ;  "
        larrSqlStmts(24) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'StrikePrice' , 'BCNSTRIKEPRICE' ) ;  "
        larrSqlStmts(25) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'OptionType' , 'BCNOPTIONSTYLE' ) ;  "
        ' This actual name ends with a space, and GetValues copies it unchanged because only
        ' common names are trimmed there.
        larrSqlStmts(26) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SERIES' , 'BCNSERIESNAME ' ) ;  "
        larrSqlStmts(27) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'DisplayExpiryDate' , 'BCNDisplayExpiryDate' ) ;  "
        larrSqlStmts(28) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'BoardLotQuantity' , 'BCNMarketLot' ) ;  "
        larrSqlStmts(29) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TickSize' , 'BCNTickSize' ) ;  "
        larrSqlStmts(30) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Name' , 'BCNSeriesName' ) ;  "
        larrSqlStmts(31) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'PQFactor' , 'BCNPQFactor' ) ;  "
        larrSqlStmts(32) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(33) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SequenceId' , 'BCNSequenceId' ) ;  "
        larrSqlStmts(34) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(35) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Denominator' , '-999' ) ;  "

        ' Pair 1 and 4 follows the same layout; pair 7 and 4 further down repeats these actual
        ' names exactly.
        larrSqlStmts(36) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TableName' , 'BseCurrencyContracts' ) ;  "      '' BSE CM
        larrSqlStmts(37) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ID' , 'BCCID' ) ;  "
        larrSqlStmts(38) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Token' , 'BCCTOKEN' ) ;  "
        larrSqlStmts(39) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ;  "
        larrSqlStmts(40) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Symbol' , 'BCCASSETCODE' ) ;  "
        larrSqlStmts(41) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ;  "
        larrSqlStmts(42) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ;  "
        larrSqlStmts(43) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ;  "
        larrSqlStmts(44) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ;  "
        larrSqlStmts(45) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ;  "
        larrSqlStmts(46) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ;  "
        larrSqlStmts(47) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TickSize' , 'BCCTickSize' ) ;  "
        larrSqlStmts(48) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Name' , 'BCCSeriesName' ) ;  "
        larrSqlStmts(49) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'PQFactor' , 'BCCPQFactor' ) ;  "
        larrSqlStmts(50) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(51) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SequenceId' , 'BCCSequenceId' ) ;  "
        larrSqlStmts(52) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(53) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Denominator' , '-999' ) ;  "

        ' Pair 5 and 3; unlike most groups, its Numerator and Denominator map to named values
        ' rather than -999.
        larrSqlStmts(54) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TableName' , 'MCXContracts' ) ;  "     '' MCX 
        larrSqlStmts(55) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ID' , 'MCID' ) ;  "
        larrSqlStmts(56) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Token' , 'MCTOKEN' ) ;  "
        larrSqlStmts(57) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'InstrumentName' , 'MCINSTRUMENTNAME' ) ;  "
        larrSqlStmts(58) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Symbol' , 'MCCONTRACTCODE' ) ;  "
        larrSqlStmts(59) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ExpiryDate' , 'MCEXPIRYDATE' ) ;  "
        larrSqlStmts(60) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'StrikePrice' , 'MCSTRIKEPRICE' ) ;  "
        larrSqlStmts(61) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'OptionType' , 'MCOPTIONTYPE' ) ;  "
        larrSqlStmts(62) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(63) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'DisplayExpiryDate' , 'MCDisplayExpiryDate' ) ;  "
        larrSqlStmts(64) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'BoardLotQuantity' , 'MCBoardLot' ) ;  "
        larrSqlStmts(65) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TickSize' , 'MCPriceTick' ) ;  "
        larrSqlStmts(66) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Name' , 'MCContractCode' ) ;  "
        larrSqlStmts(67) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'PQFactor' , 'MCPQFactor' ) ;  "
        larrSqlStmts(68) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TradingUnit' , 'MCTradingUnit' ) ;  "
        larrSqlStmts(69) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SequenceId' , 'MCSequenceId' ) ;  "
        larrSqlStmts(70) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Numerator' , 'MCGeneralNumerator' ) ;  "
        larrSqlStmts(71) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Denominator' , 'MCGeneralDenominator' ) ;  "    ''MCX

        ' Pair 5 and 4 follows the same layout.
        larrSqlStmts(72) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TableName' , 'MCXCurrencyContracts' ) ;  "      '' MCX Currency
        larrSqlStmts(73) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ID' , 'MCCID' ) ;  "
        larrSqlStmts(74) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Token' , 'MCCTOKEN' ) ;  "
        larrSqlStmts(75) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'InstrumentName' , 'MCCINSTRUMENTNAME' ) ;  "
        larrSqlStmts(76) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Symbol' , 'MCCCONTRACTCODE' ) ;  "
        larrSqlStmts(77) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ExpiryDate' , 'MCCEXPIRYDATE' ) ;  "
        larrSqlStmts(78) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'StrikePrice' , 'MCCSTRIKEPRICE' ) ;  "
        larrSqlStmts(79) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'OptionType' , 'MCCOPTIONTYPE' ) ;  "
        larrSqlStmts(80) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(81) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'DisplayExpiryDate' , 'MCCDisplayExpiryDate' ) ;  "
        larrSqlStmts(82) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'BoardLotQuantity' , 'MCCBoardLot' ) ;  "
        larrSqlStmts(83) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TickSize' , 'MCCPriceTick' ) ;  "
        larrSqlStmts(84) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Name' , 'MCCContractCode' ) ;  "
        larrSqlStmts(85) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'PQFactor' , 'MCCPQFactor' ) ;  "
        larrSqlStmts(86) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(87) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SequenceId' , 'MCCSequenceId' ) ;  "
        larrSqlStmts(88) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(89) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Denominator' , '-999' ) ;  "   '' MCX Currency

        ' Pair 3 and 3, which also maps Numerator and Denominator to named values.
        larrSqlStmts(90) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TableName' , 'NCDEXContracts' ) ;  "      '' NCDEX
        larrSqlStmts(91) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ID' , 'NCDID' ) ;  "
        larrSqlStmts(92) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Token' , 'NCDTOKEN' ) ;  "
        larrSqlStmts(93) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'InstrumentName' , 'NCDINSTRUMENTNAME' ) ;  "
        larrSqlStmts(94) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Symbol' , 'NCDSYMBOL' ) ;  "
        larrSqlStmts(95) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ExpiryDate' , 'NCDEXPIRYDATE' ) ;  "
        larrSqlStmts(96) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'StrikePrice' , 'NCDSTRIKEPRICE' ) ;  "
        larrSqlStmts(97) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'OptionType' , 'NCDOPTIONTYPE' ) ;  "
        larrSqlStmts(98) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(99) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'DisplayExpiryDate' , 'NCDDisplayExpiryDate' ) ;  "
        larrSqlStmts(100) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'BoardLotQuantity' , 'NCDBoardLotQuantity' ) ;  "
        larrSqlStmts(101) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TickSize' , 'NCDTickSize' ) ;  "
        larrSqlStmts(102) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Name' , 'NCDName' ) ;  "
        larrSqlStmts(103) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'PQFactor' , '0' ) ;  "
        larrSqlStmts(104) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(105) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SequenceId' , 'NCDSequenceId' ) ;  "
        larrSqlStmts(106) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Numerator' , 'NCDPriceNumerator' ) ;  "
        larrSqlStmts(107) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Denominator' , 'NCDPriceDenominator' ) ;  "
        'NCDEX

        larrSqlStmts(108) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TableName' , 'NMCEContracts' ) ;  "      '' MCDEX NMCE
        ' These rows continue the pair 4 and 3 group, which starts with its TableName row just
        ' above.
        larrSqlStmts(109) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ID' , 'NMID' ) ;  "
        larrSqlStmts(110) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Token' , 'NMTOKEN' ) ;  "
        larrSqlStmts(111) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'InstrumentName' , 'NMINSTRUMENTTYPE' ) ;  "
        larrSqlStmts(112) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Symbol' , 'NMASSETCODE' ) ;  "
        larrSqlStmts(113) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ExpiryDate' , 'NMEXPIRYDATE' ) ;  "
        larrSqlStmts(114) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'StrikePrice' , 'NMSTRIKEPRICE' ) ;  "
        larrSqlStmts(115) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'OptionType' , 'NMOPTIONSTYLE' ) ;  "
        larrSqlStmts(116) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(117) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'DisplayExpiryDate' , 'NMDisplayExpiryDate' ) ;  "
        larrSqlStmts(118) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'BoardLotQuantity' , 'NMMarketLot' ) ;  "
        larrSqlStmts(119) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TickSize' , 'NMTickSize' ) ;  "
        larrSqlStmts(120) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Name' , 'NMSeriesName' ) ;  "
        larrSqlStmts(121) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'PQFactor' , 'NMPQFactor' ) ;  "
        larrSqlStmts(122) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TradingUnit' , 'NMTradingUnit' ) ;  "
        larrSqlStmts(123) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SequenceId' , 'NMSequenceId' ) ;  "
        larrSqlStmts(124) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(125) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Denominator' , '-999' ) ;  "
        'NMCE

        larrSqlStmts(126) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TableName' , 'NorvevoCurrencyContracts' ) ;  "
        ' These rows continue the pair 2 and 4 group, whose TableName row sits just above; in this
        ' group Name maps to 0.
        larrSqlStmts(127) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ID' , 'NCCID' ) ;  "
        larrSqlStmts(128) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Token' , 'NCCCONTRACTTOKEN' ) ;  "
        larrSqlStmts(129) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'InstrumentName' , 'NCCINSTRUMENT' ) ;  "
        larrSqlStmts(130) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Symbol' , 'NCCSYMBOL' ) ;  "
        larrSqlStmts(131) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ExpiryDate' , 'NCCEXPIRYDATE' ) ;  "
        larrSqlStmts(132) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'StrikePrice' , 'NCCSTRIKEPRICE' ) ;  "
        larrSqlStmts(133) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'OptionType' , 'NCCOPTIONTYPE' ) ;  "
        larrSqlStmts(134) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(135) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'DisplayExpiryDate' , 'NCCDisplayExpiryDate' ) ;  "
        larrSqlStmts(136) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'BoardLotQuantity' , 'NCCBoardLotQty' ) ;  "
        larrSqlStmts(137) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TickSize' , 'NCCTICKSIZE' ) ;  "
        larrSqlStmts(138) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Name' , '0' ) ;  "
        larrSqlStmts(139) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'PQFactor' , '0' ) ;  "
        larrSqlStmts(140) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(141) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SequenceId' , 'NCCSequenceId' ) ;  "
        larrSqlStmts(142) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(143) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Denominator' , '-999' ) ;  "  ''NSECDX

        ' Pair 6 and 3 follows the same layout.
        larrSqlStmts(144) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TableName' , 'GBOTContracts' ) ;  "        '' GUJARAT SILVER
        larrSqlStmts(145) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'ID' , 'GBID' ) ;  "
        larrSqlStmts(146) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Token' , 'GBTOKEN' ) ;  "
        larrSqlStmts(147) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'InstrumentName' , 'GBINSTRUMENTNAME' ) ;  "
        larrSqlStmts(148) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Symbol' , 'GBCONTRACTCODE' ) ;  "
        larrSqlStmts(149) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'ExpiryDate' , 'GBEXPIRYDATE' ) ;  "
        larrSqlStmts(150) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'StrikePrice' , 'GBSTRIKEPRICE' ) ;  "
        larrSqlStmts(151) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'OptionType' , 'GBOPTIONTYPE' ) ;  "
        larrSqlStmts(152) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'SERIES' , '0' ) ;  "
        larrSqlStmts(153) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'DisplayExpiryDate' , 'GBDisplayExpiryDate' ) ;  "
        larrSqlStmts(154) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'BoardLotQuantity' , 'GBBoardLot' ) ;  "
        larrSqlStmts(155) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TickSize' , 'GBPriceTick' ) ;  "
        larrSqlStmts(156) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Name' , 'GBContractCode' ) ;  "
        larrSqlStmts(157) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'PQFactor' , 'GBPQFactor' ) ;  "
        larrSqlStmts(158) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'TradingUnit' , 'GBTradingUnit' ) ;  "
        larrSqlStmts(159) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'SequenceId' , 'GBSequenceId' ) ;  "
        larrSqlStmts(160) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(161) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 6 , 3 , 'Denominator' , '-999' ) ;  "   'gujarat silver

        ' Pair 7 and 4 repeats every actual name of pair 1 and 4, including the table name, so
        ' both pairs resolve to identical values apart from their ids.
        larrSqlStmts(162) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TableName' , 'BseCurrencyContracts' ) ;  "      '' Multicommodity
        larrSqlStmts(163) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ID' , 'BCCID' ) ;  "
        larrSqlStmts(164) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Token' , 'BCCTOKEN' ) ;  "
        larrSqlStmts(165) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ;  "
        larrSqlStmts(166) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Symbol' , 'BCCASSETCODE' ) ;  "
        larrSqlStmts(167) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ;  "
        larrSqlStmts(168) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ;  "
        larrSqlStmts(169) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ;  "
        larrSqlStmts(170) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ;  "
        larrSqlStmts(171) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ;  "
        larrSqlStmts(172) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ;  "
        larrSqlStmts(173) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TickSize' , 'BCCTickSize' ) ;  "
        larrSqlStmts(174) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Name' , 'BCCSeriesName' ) ;  "
        larrSqlStmts(175) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'PQFactor' , 'BCCPQFactor' ) ;  "
        larrSqlStmts(176) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TradingUnit' , '0' ) ;  "
        larrSqlStmts(177) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SequenceId' , 'BCCSequenceId' ) ;  "
        larrSqlStmts(178) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Numerator' , '-999' ) ;  "
        larrSqlStmts(179) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Denominator' , '-999' ) ;  "   'multicommodity
        ' The statements run one by one without a transaction, in array order.
        Try
            Dim lintCounter As Integer
            ' A single command object is reused, with only its text swapped for each statement.
            lobjSqlCommand = pobjConnection.CreateCommand()
            ' GetLength(0) is 180 here, so every seeded slot is executed.
            For lintCounter = 0 To larrSqlStmts.GetLength(0) - 1
                lobjSqlCommand.CommandText = larrSqlStmts(lintCounter)
                ' An insert that throws ends the loop, so the rows inserted before it stay and the
                ' rest are not inserted. Because the table then exists, later constructions skip
                ' seeding and load only those rows.
                lobjSqlCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' Seeding errors are only logged; the caller continues as if seeding had finished.
            Debug.WriteLine("Error in InputData : " & ex.Message)
        Finally
            lobjSqlCommand = Nothing
        End Try
    End Sub
End Class
