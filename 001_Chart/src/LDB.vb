' Provides SQLite storage for chart bar data through two kinds of connection: one shared, lazily
' opened connection each for the main database and the intraday database, and short-lived
' per-token database files under the ChartsData folder. Per-token files are seeded by copying a
' base database and are checked for the historical table by checkNCreateDBnTbl, which every
' per-token reader and writer calls first and whose connection they close when done. The intraday
' helpers keep the shared intraday connection open and open it on demand through connectToIntraDB.
' Most methods swallow exceptions and report failure through Nothing, False, 0, -1 or an empty
' string.
Imports Finisar.SQLite
Imports System.IO
Imports System.Text
Imports System.Data
Public Class LDB
    ''' <summary>
    ''' Shared connection to ChartsData.db in the startup folder; it is created once by
    ''' ConnectToSqlLite and reused, and DisconnectSqlLite only closes it, so it can be reopened
    ''' later.
    ''' </summary>
    Public Shared mobjSQLLiteCon As SQLiteConnection
    ''' <summary>
    ''' Shared connection to the intraday database, opened by connectToIntraDB and left open across
    ''' calls by every intraday helper in this class.
    ''' </summary>
    Public Shared mobjSqliteIntraCon As SQLiteConnection

    ''' <summary>
    ''' Returns the shared main connection, creating and opening it on first use and reopening it if
    ''' it was closed; any failure during creation or opening yields Nothing rather than an
    ''' exception.
    ''' </summary>
    Public Shared Function ConnectToSqlLite() As SQLiteConnection
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New SQLiteConnection
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\\ChartsData.db;New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If
            End If
            Return mobjSQLLiteCon
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens the shared intraday connection. On first use it seeds ChartsData\IntraDayData.db from
    ''' a copy in the startup folder when the target file is missing. Errors are swallowed, so the
    ''' field can remain Nothing or closed and later callers then fail inside their own handlers.
    ''' </summary>
    Public Shared Sub connectToIntraDB()
        Try
            If mobjSqliteIntraCon Is Nothing Then
                Dim mstrIntraDBPath As String = Application.StartupPath & "\ChartsData\IntraDayData.db"
                If File.Exists(mstrIntraDBPath) = False Then
                    If File.Exists(Application.StartupPath & "\IntraDayData.db") Then File.Copy(Application.StartupPath & "\IntraDayData.db", mstrIntraDBPath)
                End If
                mobjSqliteIntraCon = New SQLiteConnection
                mobjSqliteIntraCon.ConnectionString = "Data Source=" & Application.StartupPath & "\ChartsData\IntraDayData.db;New=False;Synchronous=False"
                mobjSqliteIntraCon.Open()
            Else
                If mobjSqliteIntraCon.State = ConnectionState.Closed Then
                    mobjSqliteIntraCon.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the shared main connection without clearing the field, so a later ConnectToSqlLite
    ''' call reopens the same object.
    ''' </summary>
    Public Shared Sub DisconnectSqlLite()
        Try
            If mobjSQLLiteCon Is Nothing = False Then
                If mobjSQLLiteCon.State <> ConnectionState.Closed Then
                    mobjSQLLiteCon.Close()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub disconnectIntraDB()
        Try
            If mobjSqliteIntraCon Is Nothing = False Then
                If mobjSqliteIntraCon.State <> ConnectionState.Closed Then
                    mobjSqliteIntraCon.Close()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens a new connection to the per-token file ChartsData\&lt;name&gt;.db, creating the file
    ''' from ChartBaseDB.db when it is absent. If neither file exists, the name escapes the folder,
    ''' or opening fails, it returns Nothing. The caller owns the returned connection and must close
    ''' it.
    ''' </summary>
    Public Shared Function checkNCreateDBnTbl(ByVal pstrDBFile As String) As SQLiteConnection
        Try
            ' The trailing backslash makes the prefix test below match whole directory names only,
            ' so a sibling folder whose name merely starts with ChartsData does not pass.
            Dim mstrDataDir As String = Path.GetFullPath(Application.StartupPath & "\ChartsData\")
            Dim mstrFilePath As String = Path.GetFullPath(mstrDataDir & pstrDBFile & ".db")
            ' GetFullPath has already resolved any ".." segments, so a name such as "..\x" lands
            ' outside the data folder and is rejected here.
            If mstrFilePath.StartsWith(mstrDataDir, StringComparison.OrdinalIgnoreCase) = False Then
                Return Nothing
            End If
            If File.Exists(mstrFilePath) = False Then
                If File.Exists(Application.StartupPath & "\ChartBaseDB.db") = True Then
                    File.Copy(Application.StartupPath & "\ChartBaseDB.db", mstrFilePath)
                Else
                    Return Nothing
                End If
            End If

            Dim objConnect As New SQLiteConnection
            objConnect.ConnectionString = "Data Source=" & mstrFilePath & ";New=False;Synchronous=False"
            objConnect.Open()
            ' The table is created only when no table of that name exists yet; DoesTableExist
            ' compares names case-insensitively.
            If DoesTableExist("tblhistoricalData", objConnect) = False Then
                Dim mstrSqlTbl As String = "CREATE TABLE tblhistoricalData(id bigint,Histtoken varchar(50),HistDate datetime,"
                mstrSqlTbl += "HistOpen double,HistHigh double,HistLow double,HistClose double,HistVolume double,HistLtp double)"
                Dim blnTbl As Boolean = createTable(mstrSqlTbl, objConnect)
                If blnTbl = False Then
                    Return objConnect
                End If
            Else
                Return objConnect
            End If

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a date into a quoted SQL literal, or into " Null " for Nothing, DBNull or any value
    ''' that cannot be converted to DateTime. The surrounding spaces let the result be concatenated
    ''' directly into SQL text.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As Object, Optional ByVal pblnIncludeMHS As Boolean = True) As String
        Try
            Try
                If pstrValue Is Nothing OrElse pstrValue.GetType Is GetType(DBNull) Then
                    Return " Null "
                Else
                    Dim LastTdt As DateTime = New DateTime
                    ' Implicit conversion from Object; a non-date value throws here and is mapped
                    ' to " Null " by the handler below.
                    LastTdt = pstrValue
                    If pblnIncludeMHS = True Then
                        ' A fixed-width, most-significant-first layout, so stored values compare
                        ' correctly as text in BETWEEN and < conditions.
                        Return "'" & Format(LastTdt, "yyyy-MM-dd HH:mm:ss") & "'"
                    Else
                        Return "'" & Format(LastTdt, "yyyy-MM-dd") & "'"
                    End If
                End If
            Catch ex As Exception
                Return " Null "
            End Try
        Catch ex As Exception
            Return " Null "
        End Try
    End Function

    ''' <summary>
    ''' Runs one DDL or DML statement on the given connection and reports True only when
    ''' ExecuteNonQuery returns a positive count. A Nothing connection or any exception gives False,
    ''' and the command is disposed in every case.
    ''' </summary>
    Public Shared Function createTable(ByVal pstrSql As String, ByVal pobjSqliteConn As SQLiteConnection) As Boolean
        Dim objSqliteCmd As SQLiteCommand
        Dim iInt16Result As Int16 = 0
        Try
            If pobjSqliteConn Is Nothing = False Then
                objSqliteCmd = pobjSqliteConn.CreateCommand
                objSqliteCmd.CommandText = pstrSql
                iInt16Result = objSqliteCmd.ExecuteNonQuery()
                If iInt16Result > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            If objSqliteCmd Is Nothing = False Then objSqliteCmd.Dispose()
            objSqliteCmd = Nothing
            iInt16Result = 0
            objSqliteCmd = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Counts sqlite_master entries of type table whose upper-cased name equals the upper-cased
    ''' argument, so "TBLHISTORICALDATA" matches tblhistoricalData. A Nothing connection, a null
    ''' scalar or any error all report False.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByVal pobjConn As SQLiteConnection) As Boolean
        Dim objCmd As SQLiteCommand
        Dim o As Object
        Try
            If pobjConn Is Nothing = False Then
                objCmd = pobjConn.CreateCommand
                objCmd.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & pstrTableName & "')"
                o = objCmd.ExecuteScalar
                If o Is Nothing Then
                    Return False
                Else
                    If o > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            If objCmd Is Nothing = False Then objCmd.Dispose()
            objCmd = Nothing
            o = Nothing
            objCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds, for each token, the list of weekdays between the two dates that have no row in that
    ''' token's own database file, using the text format produced by CreateTokenDtString. Tokens are
    ''' processed in list order and their segments concatenated, for example "A|d1|d2~B~". A token
    ''' whose file cannot be opened adds nothing, and a failure inside one token's query skips only
    ''' that token.
    ''' </summary>
    Public Shared Function getMissingDateData(ByVal pFrmDt As Date, ByVal pTodt As Date, ByVal pstrTokenList As ArrayList) As String
        Dim mobjMainList As New System.Text.StringBuilder
        Dim mobjSQliteCmd As SQLiteCommand
        Try
            Dim arlDtData As ArrayList
            Dim mobjSQLLiteConn As SQLiteConnection
            Dim strSQL As String
            For Each mStrtoken As String In pstrTokenList
                ' The token is used both as the database file name and as the Histtoken value
                ' filtered on below.
                mobjSQLLiteConn = checkNCreateDBnTbl(mStrtoken)
                If mobjSQLLiteConn Is Nothing = False Then
                    Try
                        Dim mobjReader As SQLiteDataReader
                        mobjSQliteCmd = mobjSQLLiteConn.CreateCommand
                        mobjSQliteCmd.CommandType = CommandType.Text
                        ' Both bounds are the .Date part formatted with the time component
                        ' included, so the range runs from midnight of the start date to midnight
                        ' of the end date.
                        strSQL = " SELECT distinct HistDate From tblhistoricalData WHERE HistDate BETWEEN " & GetSQLITEDateValue(pFrmDt.Date) & " AND " & GetSQLITEDateValue(pTodt.Date) & " AND Histtoken = '" & Replace(mStrtoken, "'", "''") & "'"
                        mobjSQliteCmd.CommandText = strSQL
                        mobjReader = mobjSQliteCmd.ExecuteReader
                        If mobjReader Is Nothing = False Then
                            arlDtData = New ArrayList
                            While mobjReader.Read
                                Dim mhDate As Date
                                mhDate = mobjReader.Item("HistDate")
                                ' Dates are turned into dd/MM/yyyy strings so they can be matched
                                ' by string equality against the calendar days generated in
                                ' CreateTokenDtString.
                                arlDtData.Add(mhDate.ToString("dd/MM/yyyy"))
                            End While
                            CreateTokenDtString(mobjMainList, pFrmDt, pTodt, mStrtoken, arlDtData)
                        Else
                            CreateTokenDtString(mobjMainList, pFrmDt, pTodt, mStrtoken, Nothing)
                        End If
                        mobjReader.Close()
                    Catch ex As Exception

                    Finally
                        If mobjSQliteCmd Is Nothing = False Then mobjSQliteCmd.Dispose()
                        mobjSQliteCmd = Nothing
                        ' Each token's connection is closed here because checkNCreateDBnTbl hands
                        ' out a fresh connection per call.
                        If mobjSQLLiteConn.State = ConnectionState.Open Then mobjSQLLiteConn.Close()
                    End Try
                Else
#If REPORTLOG Then
                    BusinessUI.WriteLogMessage(Constants.messageType.DEBUG, "LDB.getMissingDateData, " & "Could not extablish connection to db file " & mStrtoken)
#End If
                End If
            Next
        Catch ex As Exception
            Return Nothing
        Finally
            If mobjSQliteCmd Is Nothing = False Then mobjSQliteCmd.Dispose()
        End Try
        Return mobjMainList.ToString
    End Function

    'For copy data request
    Public Shared Function getHistDataFrmLdb(ByVal pfrmDt As Date, ByVal ptoDt As Date, ByVal pstrToken As String) As ArrayList
        Dim arlstData As New ArrayList
        Dim mbarData As BarData
        Dim mobjSQLLiteConn As SQLiteConnection
        Dim mobjSQliteCmd As SQLiteCommand
        Try
            mobjSQLLiteConn = checkNCreateDBnTbl(pstrToken)

            If mobjSQLLiteConn Is Nothing = False Then
                Try
                    Dim mobjReader As SQLiteDataReader
                    Dim mstrSqlStr As String

                    mobjSQliteCmd = mobjSQLLiteConn.CreateCommand
                    mobjSQliteCmd.CommandType = CommandType.Text
                    ' Column names come from modStartUp.HistTblColName, so the reader below must
                    ' index rows with the same names.
                    mstrSqlStr = "SELECT " & modStartUp.HistTblColName.HistDate & "," & modStartUp.HistTblColName.HistOpen & "," & modStartUp.HistTblColName.HistClose & "," & modStartUp.HistTblColName.HistHigh & " ," & modStartUp.HistTblColName.HistLow & "," & modStartUp.HistTblColName.HistVolume & "," & modStartUp.HistTblColName.HistLtp
                    mstrSqlStr = mstrSqlStr & " From tblhistoricalData WHERE HistDate BETWEEN " & GetSQLITEDateValue(pfrmDt.Date) & " AND " & GetSQLITEDateValue(ptoDt.Date) & " AND Histtoken = '" & Replace(pstrToken, "'", "''") & "'"
                    mobjSQliteCmd.CommandText = mstrSqlStr
                    mobjReader = mobjSQliteCmd.ExecuteReader

                    If mobjReader Is Nothing = False Then
                        Do While mobjReader.Read = True
                            mbarData.jDateVal = mobjReader.Item(modStartUp.HistTblColName.HistDate)
                            mbarData.OpenPrice = mobjReader.Item(modStartUp.HistTblColName.HistOpen)
                            mbarData.HighPrice = mobjReader.Item(modStartUp.HistTblColName.HistHigh)
                            mbarData.LowPrice = mobjReader.Item(modStartUp.HistTblColName.HistLow)
                            mbarData.ClosePrice = mobjReader.Item(modStartUp.HistTblColName.HistClose)
                            mbarData.Volume = mobjReader.Item(modStartUp.HistTblColName.HistVolume)
                            mbarData.Ltp = mobjReader.Item(modStartUp.HistTblColName.HistLtp)
                            arlstData.Add(mbarData)
                        Loop
                    Else
                        arlstData = Nothing
                    End If
                    mobjReader.Close()
                Catch ex As Exception

                Finally
                    ' The per-token connection is closed here whether or not the read succeeded.
                    If mobjSQLLiteConn.State = ConnectionState.Open Then
                        mobjSQLLiteConn.Close()
                    End If
                End Try
            Else
                arlstData = Nothing
            End If
        Catch ex As Exception
            arlstData = Nothing
        Finally
            If mobjSQliteCmd Is Nothing = False Then mobjSQliteCmd.Dispose()
        End Try
        Return arlstData
    End Function

    ''' <summary>
    ''' Appends "token|" followed by each Monday-to-Friday date from the start date to the end date
    ''' inclusive, in dd/MM/yyyy form, that is absent from the given list; a Nothing list counts
    ''' every weekday as missing. It then replaces the final character with "~". For example, a
    ''' Friday-to-Monday range with only Friday stored appends "token|&lt;Monday&gt;~". If every
    ''' weekday is stored, only "token|" was added, so the trim leaves "token~".
    ''' </summary>
    Private Shared Sub CreateTokenDtString(ByRef pobjMainList As System.Text.StringBuilder, ByVal pfrmDt As Date, ByVal ptodt As Date, ByVal pstrToken As String, ByVal pobjDataDt As ArrayList)
        Dim mstrdate As String
        Dim mDate As Date = pfrmDt
        pobjMainList.Append(pstrToken & "|")
        ' Date.Compare with <= makes the end date inclusive, and the time of day on both bounds
        ' takes part in the comparison.
        Do While Date.Compare(mDate, ptodt) <= 0
            If mDate.DayOfWeek <> DayOfWeek.Saturday AndAlso mDate.DayOfWeek <> DayOfWeek.Sunday Then
                mstrdate = mDate.ToString("dd/MM/yyyy")
                If pobjDataDt Is Nothing = False Then
                    If pobjDataDt.Contains(mstrdate) = False Then
                        pobjMainList.Append(mstrdate & "|")
                    End If
                Else
                    pobjMainList.Append(mstrdate & "|")
                End If
            End If
            mDate = mDate.AddDays(1)
        Loop
        ' The last character is always a "|", either the one after the token or the one after the
        ' final date, so removing it leaves a clean separator before the "~" terminator.
        pobjMainList = pobjMainList.Remove(pobjMainList.Length - 1, 1)
        pobjMainList.Append("~")
    End Sub

    ''' <summary>
    ''' Returns the largest value of a column in an intraday-database table. It gives 0 when the
    ''' table is empty, because MAX then yields NULL, and -1 on any error. Table and column names
    ''' are inserted into the SQL unquoted.
    ''' </summary>
    Public Shared Function GetMaxId(ByVal pstrTableName As String, ByVal pstrColumnName As String) As Int32
        Try
            If mobjSqliteIntraCon Is Nothing Then connectToIntraDB()
            Dim objCmd As SQLiteCommand = mobjSqliteIntraCon.CreateCommand
            objCmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName

            Dim o As Object = objCmd.ExecuteScalar
            If o Is Nothing = False AndAlso o Is DBNull.Value = False Then
                Return o
            Else
                Return 0
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Deletes intraday rows whose date is earlier than pdate. pdate is placed into the SQL
    ''' unchanged, so it must already be a complete SQL expression, such as the quoted literal from
    ''' GetSQLITEDateValue. The method returns True when no older rows exist or some were deleted,
    ''' and False on error or when the delete removes nothing.
    ''' </summary>
    Public Shared Function deletePrevIntraDayData(ByVal pdate As String) As Boolean
        Dim intTotalRecCount As Integer = 0
        Dim blnDelete As Boolean = False
        Dim objCmd As SQLiteCommand
        Try
            If mobjSqliteIntraCon Is Nothing Then connectToIntraDB()
            objCmd = mobjSqliteIntraCon.CreateCommand
            ' The count is taken first so that an empty match returns True without running a
            ' DELETE.
            objCmd.CommandText = "SELECT count(*) FROM " & "tblIntraday" & " WHERE " & IntraTblColName.IntraDate & " < " & pdate
            intTotalRecCount = objCmd.ExecuteScalar
            If intTotalRecCount > 0 Then
                objCmd.CommandText = "DELETE FROM " & "tblIntraday" & " WHERE " & IntraTblColName.IntraDate & " < " & pdate
                intTotalRecCount = objCmd.ExecuteNonQuery
                If intTotalRecCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                'There is no record in the table which has date less than given date. So simply return true.
                Return True
            End If
        Catch ex As Exception
            Return False
        Finally
            If Not objCmd Is Nothing Then objCmd.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Loads all intraday bars for one token from the shared intraday connection, in whatever order
    ''' SQLite returns them. It returns an empty list when nothing matches and Nothing on error. The
    ''' connection stays open, but the reader is closed and the command disposed in Finally.
    ''' </summary>
    Public Shared Function getIntraDayData(ByVal pstrToken As String) As ArrayList
        Dim arlstData As New ArrayList
        Dim mobjSQliteCmd As SQLiteCommand
        Dim mobjReader As SQLiteDataReader
        Try
            Dim mbarData As BarData
            Dim mstrSqlStr As String
            If mobjSqliteIntraCon Is Nothing Then connectToIntraDB()
            mobjSQliteCmd = mobjSqliteIntraCon.CreateCommand
            mobjSQliteCmd.CommandType = CommandType.Text
            mstrSqlStr = "SELECT " & modStartUp.IntraTblColName.IntraDate & "," & modStartUp.IntraTblColName.IntraOpen & "," & modStartUp.IntraTblColName.IntraClose & "," & modStartUp.IntraTblColName.IntraHigh & " ," & modStartUp.IntraTblColName.IntraLow & "," & modStartUp.IntraTblColName.IntraVolume & "," & modStartUp.IntraTblColName.IntraLtp
            ' Single quotes in the token are doubled so the value stays inside its SQL string
            ' literal.
            mstrSqlStr = mstrSqlStr & " From tblIntraday WHERE " & IntraTblColName.Intratoken & " = '" & Replace(pstrToken, "'", "''") & "'"
            mobjSQliteCmd.CommandText = mstrSqlStr
            mobjReader = mobjSQliteCmd.ExecuteReader
            If mobjReader Is Nothing = False Then
                Do While mobjReader.Read = True
                    mbarData.jDateVal = mobjReader.Item(modStartUp.IntraTblColName.IntraDate)
                    mbarData.OpenPrice = mobjReader.Item(modStartUp.IntraTblColName.IntraOpen)
                    mbarData.HighPrice = mobjReader.Item(modStartUp.IntraTblColName.IntraHigh)
                    mbarData.LowPrice = mobjReader.Item(modStartUp.IntraTblColName.IntraLow)
                    mbarData.ClosePrice = mobjReader.Item(modStartUp.IntraTblColName.IntraClose)
                    mbarData.Volume = mobjReader.Item(modStartUp.IntraTblColName.IntraVolume)
                    mbarData.Ltp = mobjReader.Item(modStartUp.IntraTblColName.IntraLtp)
                    arlstData.Add(mbarData)
                Loop
            Else
                arlstData = Nothing
            End If
            mobjReader.Close()
        Catch ex As Exception
            arlstData = Nothing
        Finally
            If mobjReader Is Nothing = False AndAlso mobjReader.IsClosed = False Then mobjReader.Close()
            If mobjSQliteCmd Is Nothing = False Then mobjSQliteCmd.Dispose()
        End Try
        Return arlstData
    End Function

    ''' <summary>
    ''' Same contract as GetMaxId, but limited to one token's rows in tblIntraday: 0 when the token
    ''' has no rows, -1 on error.
    ''' </summary>
    Public Shared Function GetIntraDayMaxID(ByVal pstrToken As String) As Int32
        Try
            If mobjSqliteIntraCon Is Nothing Then connectToIntraDB()
            Dim objCmd As SQLiteCommand = mobjSqliteIntraCon.CreateCommand
            Dim mstrSQL As String = "SELECT Max(" & modStartUp.IntraTblColName.id & ") FROM tblIntraday WHERE " & modStartUp.IntraTblColName.Intratoken & " = '" & Replace(pstrToken, "'", "''") & "'"
            objCmd.CommandText = mstrSQL

            Dim o As Object = objCmd.ExecuteScalar
            If o Is Nothing = False AndAlso o Is DBNull.Value = False Then
                Return o
            Else
                Return 0
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Builds an INSERT statement from parallel arrays. pintNumberOfColumns is the last index, not
    ''' a count, so both loops run from 0 to that value inclusive. For example, names {a,b}, values
    ''' {1,2} and 1 give "INSERT INTO t ( a, b ) VALUES ( 1, 2 ) ". Values are appended verbatim, so
    ''' each must already be a SQL literal, and an index past either array's end returns "".
    ''' pblnStartFromOne is not read.
    ''' </summary>
    Public Shared Function getInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim mCount As Integer
        Dim mstrQuery As New System.Text.StringBuilder
        Try
            mstrQuery.Append("INSERT INTO " & pstrTableName & " ( ")
            For mCount = 0 To pintNumberOfColumns
                mstrQuery.Append(pstrNames(mCount))
                If mCount <> pintNumberOfColumns Then
                    mstrQuery.Append(", ")
                End If
            Next
            mstrQuery.Append(" ) VALUES ( ")
            For mCount = 0 To pintNumberOfColumns
                mstrQuery.Append(pstrValues(mCount))
                If mCount <> pintNumberOfColumns Then
                    mstrQuery.Append(", ")
                End If
            Next
            mstrQuery.Append(" ) ")
            Return mstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Runs one statement against the per-token file named by pstrDBFile, whose surrounding spaces
    ''' are trimmed. The file and table are created first if needed, and the connection is closed
    ''' afterwards. It returns True only when ExecuteNonQuery did not throw, whatever row count it
    ''' reports.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByVal pstrDBFile As String, ByVal pstrInsertQuery As String) As Boolean
        Dim blnRetVal As Boolean = False
        Try
            Dim objSqliteCmd As SQLiteCommand
            Dim sQLiteConn As SQLiteConnection = checkNCreateDBnTbl(pstrDBFile.Trim)
            If sQLiteConn Is Nothing = False Then
                Try
                    objSqliteCmd = sQLiteConn.CreateCommand
                    objSqliteCmd.CommandText = pstrInsertQuery
                    objSqliteCmd.ExecuteNonQuery()
                    blnRetVal = True
                Catch ex As Exception
                    blnRetVal = False
                Finally
                    If sQLiteConn.State = ConnectionState.Open Then
                        sQLiteConn.Close()
                    End If
                End Try
            Else
                blnRetVal = False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Debug.WriteLine("Error in ExecuteInsertQuery : " & ex.Message)
            blnRetVal = False
        End Try
        Return blnRetVal
    End Function

    ''' <summary>
    ''' Runs one statement on the shared intraday connection, opening it first if it has never been
    ''' created, and leaves it open. It returns False and writes the query to the debug output on
    ''' any error.
    ''' </summary>
    Public Shared Function executeIntraInsertQuery(ByVal pstrInsertQuery As String) As Boolean
        Try
            If mobjSqliteIntraCon Is Nothing Then connectToIntraDB()
            Dim objSqliteCmd As SQLiteCommand = mobjSqliteIntraCon.CreateCommand
            objSqliteCmd.CommandText = pstrInsertQuery
            objSqliteCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Debug.WriteLine("Error in ExecuteInsertQuery : " & ex.Message)
            Return False
        End Try
    End Function

End Class
