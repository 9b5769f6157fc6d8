' Brings a local SQLite masters database up to date from a server in one delta pass.
' DeltaDownloadSecuritiesAndContracts opens the shared connection, reads the highest sequence id
' from each of ten tables, closes the connection, and sends those ids with fixed key names through
' GetDataForStocks.GetDataFromServer. The reply is a pipe-separated header (status, message, then
' per-table record counts) followed by "~"-separated records of comma-separated fields. Once the
' user confirms, DeltaDownload_Securities_Contracts reopens the connection and walks the records
' table by table, looking up each id and running an UPDATE or INSERT from that table's builder
' pair, which format fields with NumericValue and EscapeText. One connection field is shared
' throughout: ConnectToSQLLiteMasters and OpenDatabase create or reopen it and ensure a SYSINFO
' table, and DisConnectSQLLiteMasters closes and clears it after each phase.
Imports Finisar.SQLite
Imports DataForStocks
Imports System.Text
Class DownloadScript
#Region " Private Variables "
    ''' <summary>
    ''' Set by the constructor only when a non-null object is passed, or later through the
    ''' GetDataForStocks property. DeltaDownloadSecuritiesAndContracts calls GetDataFromServer on
    ''' it. If it is still Nothing at that point, the call raises an exception that is caught and
    ''' only written to debug output.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mblnSynchronize As Boolean = False
    ''' <summary>
    ''' The single connection used by every lookup, the GetMaxSeqId methods and the delta writes.
    ''' Nothing means "not connected". ConnectToSQLLiteMasters fills it through OpenDatabase, which
    ''' receives this field ByRef, and DisConnectSQLLiteMasters closes it and sets it back to
    ''' Nothing, so each phase of a download starts from a fresh connection.
    ''' </summary>
    Private mobjSQLLiteMastersCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Starts as the full path of the executing assembly file. The constructor cuts the file name
    ''' off, leaving the folder. OpenDatabase adds a "\" between this value and the database file
    ''' name, so the value is kept without a trailing separator.
    ''' </summary>
    Private APPLICATION_STARTUP_PATH As String = System.Reflection.Assembly.GetExecutingAssembly.Location.ToString()
#End Region

#Region " Public Property Connection "
    ''' <summary>
    ''' Lets a caller read or supply the shared connection. A connection assigned here is reused by
    ''' ConnectToSQLLiteMasters, which opens it if it is closed, instead of building a new one.
    ''' DisConnectSQLLiteMasters still closes it and clears the field after each download phase.
    ''' </summary>
    Public Property GlobalSqlLiteConnection() As SQLiteConnection
        Get
            Return Me.mobjSQLLiteMastersCon
        End Get
        Set(ByVal pobjNewConnection As SQLiteConnection)
            Me.mobjSQLLiteMastersCon = pobjNewConnection
        End Set
    End Property
#End Region

#Region " Public Constructor "

    ''' <summary>
    ''' Turns the assembly file path in APPLICATION_STARTUP_PATH into its folder and stores the
    ''' fetcher used for the server request.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        Dim lstrLocation() As String
        ' The last element of the split is the file name, because the assembly location ends with
        ' the file itself.
        lstrLocation = APPLICATION_STARTUP_PATH.Split(System.IO.Path.DirectorySeparatorChar)
        ' Example: "C:\App\bin\Tool.exe" splits into "C:", "App", "bin" and "Tool.exe"; removing
        ' "\Tool.exe" leaves "C:\App\bin". String.Replace removes every occurrence of that text in
        ' the path, not only the last one.
        APPLICATION_STARTUP_PATH = APPLICATION_STARTUP_PATH.Replace(System.IO.Path.DirectorySeparatorChar & lstrLocation(lstrLocation.Length - 1), "")
        Call Debug.WriteLine("Location = " & APPLICATION_STARTUP_PATH)
        ' A Nothing argument leaves the field unset, so the fetcher must then be assigned through
        ' the GetDataForStocks property before a download.
        If Not pobjGetDataForStocks Is Nothing Then
            Me.mobjGetDataForStocks = pobjGetDataForStocks
        End If
    End Sub

#End Region

#Region " Public Property GetDataForStocks "

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return Me.mobjGetDataForStocks
        End Get
        Set(ByVal value As DataForStocks.GetDataForStocks)
            Me.mobjGetDataForStocks = value
        End Set
    End Property

#End Region

#Region " Public Property ApplicationStartupPath "

    ''' <summary>
    ''' Folder that OpenDatabase combines with the data source name to locate the database file.
    ''' </summary>
    Public Property ApplicationStartupPath() As String
        Get
            Return APPLICATION_STARTUP_PATH
        End Get
        Set(ByVal value As String)
            ' Nothing, empty or all-whitespace values are ignored and the previous path is kept.
            If Not value Is Nothing AndAlso value.Trim.Length > 0 Then
                ' The stored value is trimmed and ends with "\"; for example "D:\Data " becomes
                ' "D:\Data\". OpenDatabase still inserts its own "\" before the file name.
                If Not value.Trim.EndsWith("\") Then
                    APPLICATION_STARTUP_PATH = value.Trim & "\"
                Else
                    APPLICATION_STARTUP_PATH = value.Trim
                End If
            End If
        End Set
    End Property

#End Region

#Region " Private Function DisConnectSQLLiteMasters "

    ''' <summary>
    ''' Closes the shared connection if it is not already closed, then drops the reference so that
    ''' the next ConnectToSQLLiteMasters call builds a new one through OpenDatabase. It returns
    ''' False only when Close throws; the field then keeps its reference, because the assignment
    ''' below is skipped.
    ''' </summary>
    Private Function DisConnectSQLLiteMasters() As Boolean
        Try
            If Not Me.mobjSQLLiteMastersCon Is Nothing Then
                If Me.mobjSQLLiteMastersCon.State <> ConnectionState.Closed Then
                    Me.mobjSQLLiteMastersCon.Close()
                End If
                Me.mobjSQLLiteMastersCon = Nothing
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


#End Region

#Region " Private Function ConnectSQLLite "

    ''' <summary>
    ''' Ensures the shared connection is open and returns True, or returns False with the field
    ''' cleared when any step throws. There are three paths: no connection builds one from
    ''' Constants.General.DATABASE_MASTERS without asking for a new file; a closed connection is
    ''' reopened; a connection that is still not Open afterwards is dropped, and the method calls
    ''' itself, which takes the first path.
    ''' </summary>
    Private Function ConnectToSQLLiteMasters() As Boolean
        Try
            If Me.mobjSQLLiteMastersCon Is Nothing Then
                ' OpenDatabase assigns the new connection straight into the field through its
                ' ByRef parameter, so nothing is assigned here.
                Me.OpenDatabase(Me.mobjSQLLiteMastersCon, Constants.General.DATABASE_MASTERS, False)
            Else
                If Me.mobjSQLLiteMastersCon.State = ConnectionState.Closed Then
                    Me.mobjSQLLiteMastersCon.Open()
                End If
                If Me.mobjSQLLiteMastersCon.State <> ConnectionState.Open Then
                    ' Clearing the field before the recursive call makes that call take the create
                    ' path, so it cannot loop on the same connection object.
                    Me.mobjSQLLiteMastersCon = Nothing
                    Me.ConnectToSQLLiteMasters()
                End If
            End If
            Return True
        Catch ex As Exception
            ' OpenDatabase rethrows after cleaning up, so failures to build or open the database
            ' end here. The caller sees False and the field is Nothing.
            Me.mobjSQLLiteMastersCon = Nothing
            Return False
        End Try
    End Function

#End Region

#Region " Private Function OpenDatabase "

    ''' <summary>
    ''' Builds and opens a connection only when the ByRef argument is Nothing. An existing
    ''' connection is neither reopened nor reconfigured; it is only checked for the Open state
    ''' before the SYSINFO check. On failure the caller's variable is closed, set to Nothing and the
    ''' exception is rethrown.
    ''' </summary>
    Private Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim lstrNew As String
        Dim lobjException As Exception
        Try
            ' The provider option is passed as text, so the flag is turned into "True" or "False"
            ' rather than interpolated as a Boolean.
            lstrNew = "False"
            If pobjConnection Is Nothing Then
                pobjConnection = New SQLiteConnection
                If pblnCreateNewFile Then
                    lstrNew = "True"
                End If
                ' With APPLICATION_STARTUP_PATH "C:\App\bin", a data source "Demo" and no create
                ' flag, this gives "Data
                ' Source=C:\App\bin\Demo.db;New=False;Compress=True;Synchronous=False".
                pobjConnection.ConnectionString = "Data Source=" & _
                                                Me.APPLICATION_STARTUP_PATH & "\" & _
                                                pstrDataSource & ".db" & _
                                                ";New=" & _
                                                lstrNew & _
                                                ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If
            If pobjConnection.State = ConnectionState.Open Then
                ' Each time a connection is open here, the SYSINFO table is ensured; the Boolean
                ' result of that check is not used.
                Me.CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch lobjException
            ' Closing before clearing keeps a half-opened connection from staying referenced
            ' through the caller's variable, which is the shared field when
            ' ConnectToSQLLiteMasters is the caller.
            If Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw lobjException
        End Try
    End Function

#End Region

#Region " Private Function CreateSysInfoTable "

    ''' <summary>
    ''' Creates the SYSINFO table with three text columns when it is missing, and returns True for
    ''' any open connection. A closed connection reaches End Function without a Return, so the
    ''' function yields False, the default Boolean. A failed CREATE is caught and also gives False.
    ''' </summary>
    Private Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjSqlLiteCommand As SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then
                ' DoesTableExist compares names in upper case, so "SysInfo" matches the SYSINFO
                ' table created below.
                If Not Me.DoesTableExist("SysInfo", pobjConnection) Then
                    lobjSqlLiteCommand = pobjConnection.CreateCommand
                    lobjSqlLiteCommand.CommandText = "CREATE TABLE SYSINFO (" & _
                                                     "CLIENTVERSION VARCHAR(16), " & _
                                                     "SECURITIESUPDATETIME VARCHAR(32), " & _
                                                     "CONTRACTSUPDATETIME VARCHAR(32))"
                    lobjSqlLiteCommand.ExecuteNonQuery()
                    lobjSqlLiteCommand = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            lobjSqlLiteCommand = Nothing
            Return False
        End Try
    End Function

#End Region

#Region " Private Function DoesTableExists "

    ''' <summary>
    ''' Counts the entries in sqlite_master whose type is 'table' and whose upper-cased name equals
    ''' the upper-cased argument, and returns True for a count above zero. Any error is logged with
    ''' the table name and connection string, and returns False.
    ''' </summary>
    Private Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lobjObject As Object
        Try
            lobjSQLLiteCommand = pobjConnection.CreateCommand
            lobjSQLLiteCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & pstrTableName & "')"
            ' Count(*) always yields exactly one row, so ExecuteScalar returns the count itself;
            ' the Nothing check covers a provider that returns no value.
            lobjObject = lobjSQLLiteCommand.ExecuteScalar
            If lobjObject Is Nothing Then
                Return False
            Else
                ' The Object is compared late-bound with a number, so a count such as 1 gives True
                ' and 0 gives False.
                If lobjObject > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Call Debug.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Call Debug.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Return False
        Finally
            If Not lobjSQLLiteCommand Is Nothing Then
                lobjSQLLiteCommand.Dispose()
            End If
            lobjSQLLiteCommand = Nothing
            lobjObject = Nothing
            lobjSQLLiteCommand = Nothing
        End Try
    End Function

#End Region

#Region " Private Functions EscapeText / NumericValue "

    ''' <summary>
    ''' Doubles each single quote so that the value can be placed between quotes in SQL text; for
    ''' example O'Hara becomes O''Hara. Nothing is returned unchanged, but most callers call Trim
    ''' first, which throws on Nothing before this is reached.
    ''' </summary>
    Private Function EscapeText(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            Return pstrValue
        End If
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Accepts text only if it parses as a Double in the invariant culture with NumberStyles.Float,
    ''' then returns the original text, not a reformatted number, for use unquoted in SQL. "12.50",
    ''' "-3" and "1e3" pass. "1,000", "12,5", an empty string and Nothing throw ArgumentException.
    ''' Surrounding spaces are allowed by Float and are kept in the returned text.
    ''' </summary>
    Private Function NumericValue(ByVal pstrValue As String) As String
        Dim ldblValue As Double
        If pstrValue Is Nothing OrElse Not Double.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldblValue) Then
            Throw New ArgumentException("Invalid numeric value: " & pstrValue)
        End If
        Return pstrValue
    End Function

#End Region

#Region " Contracts "

    ''' <summary>
    ''' Field positions of one Contracts record. Only NCNID (position 0) is used by name, as the id
    ''' index in every existence lookup of the delta download; the Contracts builders use literal
    ''' indexes in this same order.
    ''' </summary>
    Private Enum Contracts
        NCNID
        NCNToken
        NCNInstrumentName
        NCNSymbol
        NCNExpiryDate
        DisplayExpiryDate
        NCNStrikePrice
        NCNOptionType
        NCNBoardLotQuantity
        NCNTickSize
        NCNName
        NCNExerciseStartDate
        NCNExerciseEndDate
        NCNSCID
        NCNSequenceId
    End Enum

#Region " Private Function GetInsertCommandContracts "

    ''' <summary>
    ''' Needs at least 15 fields in Contracts enum order, or an IndexOutOfRangeException is raised.
    ''' Fields 0, 1, 4, 6, 8, 9, 13 and 14 go in bare after NumericValue; fields 2, 3, 5, 7, 10, 11
    ''' and 12 are trimmed, escaped and quoted. For example, fields "7", "55" and " ABC " start the
    ''' values as "7,55,'ABC',".
    ''' </summary>
    Private Function GetInsertCommandContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder
        lsbQuery.Append("INSERT INTO Contracts ( " & _
                        "NCNID, " & _
                        "NCNToken, " & _
                        "NCNInstrumentName, " & _
                        "NCNSymbol, " & _
                        "NCNExpiryDate, " & _
                        "DisplayExpiryDate, " & _
                        "NCNStrikePrice, " & _
                        "NCNOptionType, " & _
                        "NCNBoardLotQuantity, " & _
                        "NCNTickSize, " & _
                        "NCNName, " & _
                        "NCNExerciseStartDate, " & _
                        "NCNExerciseEndDate, " & _
                        "NCNSCID, " & _
                        "NCNSequenceId" & _
                        " ) VALUES ( ")
        ' An invalid number throws from NumericValue before any SQL is run. The delta loop catches
        ' that and skips the record.
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(4)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(9)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(12).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + " , ")
        lsbQuery.Append(NumericValue(lstrQueryValues(14)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetUpdateCommandContracts "

    ''' <summary>
    ''' Rewrites every column except the key from the same 15-field record, matching on NCNID from
    ''' field 0. Here fields 11 and 12 must be numeric, whereas the insert builder quotes them as
    ''' text, so a record with non-numeric values there can be inserted but will throw when it is
    ''' updated.
    ''' </summary>
    Private Function GetUpdateCommandContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE contracts set ")
        lsbQuery.Append("NCNToken  =" + NumericValue(lstrQueryValues(1)) + ", ")
        lsbQuery.Append("NCNInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("NCNSymbol  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("NCNExpiryDate  =" + NumericValue(lstrQueryValues(4)) + ", ")
        lsbQuery.Append("DisplayExpiryDate  = '" + EscapeText(lstrQueryValues(5).Trim) + "' , ")
        lsbQuery.Append("NCNStrikePrice  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("NCNOptionType  = '" + EscapeText(lstrQueryValues(7).Trim) + "' , ")
        lsbQuery.Append("NCNBoardLotQuantity  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("NCNTickSize  =" + NumericValue(lstrQueryValues(9)) + ", ")
        lsbQuery.Append("NCNName  = '" + EscapeText(lstrQueryValues(10).Trim) + "' , ")
        lsbQuery.Append("NCNExerciseStartDate  =" + NumericValue(lstrQueryValues(11)) + ", ")
        lsbQuery.Append("NCNExerciseEndDate  =" + NumericValue(lstrQueryValues(12)) + ", ")
        lsbQuery.Append("NCNSCID =" + NumericValue(lstrQueryValues(13)) + " , ")
        lsbQuery.Append("NCNSequenceId  =" + NumericValue(lstrQueryValues(14)) + " ")
        lsbQuery.Append(" WHERE NCNID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetMaxSeqIdForContracts "

    ''' <summary>
    ''' Returns the largest NCNSequenceId in Contracts, which becomes this table's last sequence id
    ''' in the delta request. The ExecuteScalar result is narrowed implicitly to Integer. An empty
    ''' table, a value that cannot convert, a missing table or a missing connection all end with 0,
    ''' either through the conversion or through the Catch, and 0 is then sent for this table.
    ''' </summary>
    Private Function GetMaxSeqIdForContracts() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(ncnsequenceid) FROM contracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            ' MAX over an empty table yields SQL NULL rather than a row count, which is why this
            ' conversion can fail and fall back to the 0 set above.
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#End Region

#Region " Securities "

    ''' <summary>
    ''' Field positions of one Securities record. The builders below index the split fields by these
    ''' names, so this order must match the server's field order. SCID sits at 0, the same position
    ''' the delta loop uses for every table's id.
    ''' </summary>
    Private Enum Securities
        SCID
        SCSymbol
        SCSeries
        SCCompanyName
        BSCScripCode
        NSCToken
        BSCBoardLot
        NSCBoardLotQuantity
        BSCTickSize
        NSCTickSize
        BSCScriptId
        BSCScriptName
        BSCGroupName
        SCSequenceId
    End Enum

#Region " Private Function GetInsertQueryForSecurities "

    ''' <summary>
    ''' Needs all 14 fields in Securities order, with SCID, the two board-lot values and the four
    ''' scrip-code, token and tick-size values numeric. Any failure while building, such as a
    ''' non-numeric field, a missing position or a Nothing field, is swallowed, and the method
    ''' returns "" instead of throwing.
    ''' </summary>
    Private Function GetInsertCommandSecurities(ByRef pstrData() As String) As String
        Dim lsbQuery As StringBuilder
        Dim lstrBSCScriptName As String
        lsbQuery = New StringBuilder()
        Try
            lsbQuery.Append("INSERT INTO SECURITIES( " & _
                            " SCID , " & _
                            "SCSymbol, " & _
                            "SCSeries, " & _
                            "SCCompanyName, " & _
                            "BSCScripCode, " & _
                            "NSCToken, " & _
                            "BSCBoardLot, " & _
                            "NSCBoardLotQuantity, " & _
                            "BSCTickSize, " & _
                            "NSCTickSize, " & _
                            "BSCScriptId, " & _
                            "BSCScriptName, " & _
                            "BSCGroupName ," & _
                            "SCSequenceId" & _
                            ") " & _
                            "VALUES ( ")
            lsbQuery.Append(NumericValue(pstrData(Securities.SCID)) + " , ")
            lsbQuery.Append(" '" + EscapeText(pstrData(Securities.SCSymbol).Trim) + "' , ")
            lsbQuery.Append(" '" + EscapeText(pstrData(Securities.SCSeries).Trim) + "' , ")
            lsbQuery.Append(" '" + EscapeText(pstrData(Securities.SCCompanyName).Trim) + "' , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.BSCScripCode)) + " , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.NSCToken)) + " , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.BSCBoardLot)) + " , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.NSCBoardLotQuantity)) + " , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.BSCTickSize)) + " , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.NSCTickSize)) + " , ")
            lsbQuery.Append(" '" + EscapeText(pstrData(Securities.BSCScriptId).Trim) + "' , ")
            ' Quotes in the script name are doubled inline, with the same effect as EscapeText,
            ' and the value is trimmed after escaping rather than before.
            If Not IsDBNull(pstrData(Securities.BSCScriptName)) Then
                lstrBSCScriptName = pstrData(Securities.BSCScriptName)
                lstrBSCScriptName = lstrBSCScriptName.Replace("'", "''")
                lsbQuery.Append(" '" + lstrBSCScriptName.Trim + "' , ")
            Else
                lsbQuery.Append(" ' ' , ")
            End If
            lsbQuery.Append(" '" + EscapeText(pstrData(Securities.BSCGroupName).Trim) + "' , ")
            lsbQuery.Append(NumericValue(pstrData(Securities.SCSequenceId)))
            lsbQuery.Append(" ) ")
            Return lsbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region " Private Function GetUpdateCommandSecurities "

    ''' <summary>
    ''' Rewrites every column except SCID, matching on SCID from field 0. It has no Try of its own,
    ''' so a bad field throws to the delta loop, which ignores the record.
    ''' </summary>
    Private Function GetUpdateCommandSecurities(ByRef pstrData() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE Securities SET ")
        lsbQuery.Append(" SCSymbol = '" + EscapeText(pstrData(Securities.SCSymbol).Trim) + "' , ")
        lsbQuery.Append(" SCSeries  =  '" + EscapeText(pstrData(Securities.SCSeries).Trim) + "' , ")
        lsbQuery.Append(" SCCompanyName =  '" + EscapeText(pstrData(Securities.SCCompanyName).Trim) + "' , ")
        lsbQuery.Append(" BSCScripCode = " + NumericValue(pstrData(Securities.BSCScripCode)) + " , ")
        lsbQuery.Append(" NSCToken = " + NumericValue(pstrData(Securities.NSCToken)) + " , ")
        lsbQuery.Append(" BSCBoardLot = " + NumericValue(pstrData(Securities.BSCBoardLot)) + " , ")
        lsbQuery.Append(" NSCBoardLotQuantity = " + NumericValue(pstrData(Securities.NSCBoardLotQuantity)) + " , ")
        lsbQuery.Append(" BSCTickSize = " + NumericValue(pstrData(Securities.BSCTickSize)) + " , ")
        lsbQuery.Append(" NSCTickSize= " + NumericValue(pstrData(Securities.NSCTickSize)) + " , ")
        lsbQuery.Append(" BSCScriptId = '" + EscapeText(pstrData(Securities.BSCScriptId).Trim) + "' , ")
        lsbQuery.Append(" BSCScriptName ='" + EscapeText(pstrData(Securities.BSCScriptName).Trim) + "' , ")
        lsbQuery.Append(" BSCGroupName = '" + EscapeText(pstrData(Securities.BSCGroupName).Trim) + "' , ")
        lsbQuery.Append(" SCSequenceId = " + NumericValue(pstrData(Securities.SCSequenceId)) + "  ")
        lsbQuery.Append(" WHERE SCID = " & NumericValue(pstrData(Securities.SCID)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Funciton GetMaxSequenceNoForSecurities "

    ''' <summary>
    ''' Returns the largest SCSequenceId in Securities, or 0 for an empty table or any failure, in
    ''' the same way as GetMaxSeqIdForContracts. The value is sent as the Securities entry of
    ''' arrLastSeqId.
    ''' </summary>
    Private Function GetMaxSeqIdForSecurities() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(scsequenceid) FROM securities"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForSecurities: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region
#End Region

#Region " NCDEX Contracts "

#Region " Private Function GetMaxSeqIdForNCDEXContracts "

    ''' <summary>
    ''' Returns the largest NCDSequenceId in NCDEXContracts, or 0 for an empty table or any failure,
    ''' and is used for the NCDEX entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForNCDEXContracts() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(NCDSequenceid) FROM NCDEXContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForNCDEXContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Function GetUpdateCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String "
    ''' <summary>
    ''' Twenty field positions of one NCDEX record, from ID at 0 to SequenceId at 19. The NCDEX
    ''' builders use literal indexes in this order.
    ''' </summary>
    Private Enum NCDEXContracts
        ID
        Token
        InstrumentName
        Symbol
        ExpiryDate
        DisplayExpiryDate
        StrikePrice
        OptionType
        BoardLotQuantity
        TickSize
        Name
        ExerciseStartDate
        ExerciseEndDate
        PriceNumerator
        PriceDenominator
        PriceUnit
        QuantityUnit
        DeliveryUnit
        DeliveryLotQuantity
        SequenceId
    End Enum
    ''' <summary>
    ''' Matches on NCDID from field 0 and writes fields 1 to 19. Fields 2 and 5 are escaped without
    ''' Trim, so their surrounding spaces are stored as received. Fields 11 and 12 are numeric here,
    ''' unlike the insert builder, which quotes them.
    ''' </summary>
    Private Function GetUpdateCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE NCDEXContracts set ")
        lsbQuery.Append("NCDToken  =" + NumericValue(lstrQueryValues(1)) + ", ")
        lsbQuery.Append("NCDInstrumentName  = '" + EscapeText(lstrQueryValues(2)) + "' , ")
        lsbQuery.Append("NCDSymbol  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("NCDExpiryDate  =" + NumericValue(lstrQueryValues(4)) + ", ")
        lsbQuery.Append("NCDDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(5)) + "' , ")
        lsbQuery.Append("NCDStrikePrice  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("NCDOptionType  = '" + EscapeText(lstrQueryValues(7).Trim()) + "' , ")
        lsbQuery.Append("NCDBoardLotQuantity  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("NCDTickSize  =" + NumericValue(lstrQueryValues(9)) + ", ")
        lsbQuery.Append("NCDName  = '" + EscapeText(lstrQueryValues(10).Trim()) + "' , ")
        lsbQuery.Append("NCDExerciseStartDate  =" + NumericValue(lstrQueryValues(11)) + ", ")
        lsbQuery.Append("NCDExerciseEndDate  =" + NumericValue(lstrQueryValues(12)) + ", ")
        lsbQuery.Append("NCDPriceNumerator  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("NCDPriceDenominator  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("NCDPriceUnit  = '" + EscapeText(lstrQueryValues(15).Trim()) + "' , ")
        lsbQuery.Append("NCDQuantityUnit  = '" + EscapeText(lstrQueryValues(16).Trim()) + "' , ")
        lsbQuery.Append("NCDDeliveryUnit  = '" + EscapeText(lstrQueryValues(17).Trim()) + "' , ")
        lsbQuery.Append("NCDDeliveryLotQuantity  =" + NumericValue(lstrQueryValues(18)) + ", ")
        lsbQuery.Append("NCDSequenceId  =" + NumericValue(lstrQueryValues(19)) + " ")
        lsbQuery.Append(" WHERE NCDID = " & NumericValue(lstrQueryValues(0)))

        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes all 20 fields in enum order. Numeric fields are 0, 1, 4, 6, 8, 9, 13, 14, 18 and 19;
    ''' the rest, including the exercise dates at 11 and 12, are trimmed, escaped and quoted.
    ''' </summary>
    Private Function GetInsertCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("INSERT INTO NCDEXContracts  ( " & _
                        "NCDID, " & _
                        "NCDToken," & _
                        "NCDInstrumentName, " & _
                        "NCDSymbol, " & _
                        "NCDExpiryDate, " & _
                        "NCDDisplayExpiryDate, " & _
                        "NCDStrikePrice, " & _
                        "NCDOptionType, " & _
                        "NCDBoardLotQuantity, " & _
                        "NCDTickSize, " & _
                        "NCDName, " & _
                        "NCDExerciseStartDate, " & _
                        "NCDExerciseEndDate, " & _
                        "NCDPriceNumerator, " & _
                        "NCDPriceDenominator, " & _
                        "NCDPriceUnit, " & _
                        "NCDQuantityUnit, " & _
                        "NCDDeliveryUnit, " & _
                        "NCDDeliveryLotQuantity, " & _
                        "NCDSequenceId" & _
                        " ) VALUES ( ")
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(4)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(9)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(12).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + " , ")
        lsbQuery.Append(NumericValue(lstrQueryValues(14)) + " , ")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(15).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(16).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(17).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(18)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(19)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region


#End Region

#Region " NMCE Contracts "

#Region " Private Function GetMaxSeqIdForNMCEContracts () As Integer "

    ''' <summary>
    ''' Returns the largest NMSequenceId in NMCEContracts, or 0 for an empty table or any failure,
    ''' and is used for the NMCE entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForNMCEContracts() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(NMSequenceid) FROM NMCEContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForNMCEContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

    ''' <summary>
    ''' Twenty field positions of one NMCE record, from ID at 0 to SequenceId at 19. The NMCE insert
    ''' column list follows this order one to one.
    ''' </summary>
    Private Enum NMCEContracts
        ID
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQFactor
        TradingUnit
        TickSize
        SequenceId
    End Enum

    ''' <summary>
    ''' Matches on NMID from field 0 and writes from fields 1 to 19. Fields 1, 5, 8 and 12 through
    ''' 19 must pass NumericValue; fields 2 to 4, 6, 7, 9, 10 and 11 are quoted, with 6 and 7 not
    ''' trimmed.
    ''' </summary>
    Private Function GetUpdateCommandNMCEContracts(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE NMCEContracts set ")
        lsbQuery.Append("NMToken  =" + NumericValue(lstrQueryValues(1)) + ", ")
        lsbQuery.Append("NMInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("NMSymbol  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("NMSymbol  = '" + EscapeText(lstrQueryValues(4).Trim) + "' , ")
        lsbQuery.Append("NMExpiryDate  =" + NumericValue(lstrQueryValues(5)) + ", ")
        lsbQuery.Append("NMDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(6)) + "' , ")
        lsbQuery.Append("NMContractMonth  = '" + EscapeText(lstrQueryValues(7)) + "' , ")
        lsbQuery.Append("NMStrikePrice  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("NMCallPut  = '" + EscapeText(lstrQueryValues(9).Trim()) + "' , ")
        lsbQuery.Append("NMOptionType  = '" + EscapeText(lstrQueryValues(10).Trim()) + "' , ")
        lsbQuery.Append("NMStartDate  = '" + EscapeText(lstrQueryValues(11).Trim()) + "' , ")
        lsbQuery.Append("NMMarketLot  =" + NumericValue(lstrQueryValues(12)) + " , ")
        lsbQuery.Append("NMCeilingDepth  =" + NumericValue(lstrQueryValues(13)) + " , ")
        lsbQuery.Append("NMSeriesName  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("NMSeriesCode  =" + NumericValue(lstrQueryValues(15)) + ", ")
        lsbQuery.Append("NMPQFactor  =" + NumericValue(lstrQueryValues(16)) + ", ")
        lsbQuery.Append("NMTradingUnit  =" + NumericValue(lstrQueryValues(17)) + ", ")
        lsbQuery.Append("NMTickSize  =" + NumericValue(lstrQueryValues(18)) + ", ")
        lsbQuery.Append("NMSequenceId  =" + NumericValue(lstrQueryValues(19)) + " ")
        lsbQuery.Append(" WHERE NMID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#Region " Private Function GetInsertCommandNMCEContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes all 20 fields into the columns named in the same order as the NMCEContracts enum.
    ''' Fields 0, 1, 5, 8, 12, 13, 18 and 19 are bare numbers; the rest are quoted, and field 10 is
    ''' escaped without Trim.
    ''' </summary>
    Private Function GetInsertCommandNMCEContracts(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("INSERT INTO NMCEContracts ( " & _
                        "NMID,NMToken,NMInstrumentType,NMProductType,NMAssetCode,NMExpiryDate,NMDisplayExpiryDate,NMContractMonth,NMStrikePrice,NMCallPut,NMOptionStyle,NMStartDate,NMMarketLot,NMCeilingDepth,NMSeriesName,NMSeriesCode,NMPQFactor,NMTradingUnit,NMTickSize,NMSequenceId" & _
                        " ) VALUES ( ")
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(4).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(5)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(6).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(9).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10)) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(12)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(14).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(15).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(16).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(17).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(18)) + " , ")
        lsbQuery.Append(NumericValue(lstrQueryValues(19)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region


#End Region

#End Region

#Region " MCX Contracts"

#Region " Private Function GetMaxSeqIdForMCXContracts () As Integer "

    ''' <summary>
    ''' Returns the largest MCSequenceId in MCXContracts, or 0 for an empty table or any failure,
    ''' and is used for the MCX entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForMCXContracts() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(MCSequenceid) FROM MCXContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForMCXContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function


#End Region

#Region " Private Enum MCXContracts As Integer "

    ''' <summary>
    ''' Field order of one MCX record: the sequence id comes right after the id and the token after
    ''' the instrument name. The builders therefore reorder by literal index: the insert takes 0, 3,
    ''' 2, 4 and so on up to 14, then 1 last for MCSequenceId.
    ''' </summary>
    Private Enum MCXContracts
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
    End Enum

#End Region

#Region " Private Function GetUpdateCommandMCXContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on MCID from field 0. The token comes from field 3 and the sequence id from field 1,
    ''' following the record order of the MCXContracts enum. Field 4 is trimmed before the numeric
    ''' check, and fields 6, 8, 13 and 14 are also numeric.
    ''' </summary>
    Private Function GetUpdateCommandMCXContracts(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE MCXContracts set ")
        lsbQuery.Append("MCToken  =" + NumericValue(lstrQueryValues(3)) + ", ")
        lsbQuery.Append("MCInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("MCUnderlyingAsset  =" + NumericValue(lstrQueryValues(4).Trim) + ", ")
        lsbQuery.Append("MCContractCode  = '" + EscapeText(lstrQueryValues(5).Trim) + "' , ")
        lsbQuery.Append("MCStrikePrice  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("MCOptionType  = '" + EscapeText(lstrQueryValues(7).Trim) + "' , ")
        lsbQuery.Append("MCExpiryDate  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("MCDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(9).Trim) + "' , ")
        lsbQuery.Append("MCContractDescription  = '" + EscapeText(lstrQueryValues(10).Trim) + "' , ")
        lsbQuery.Append("MCQuotationUnit  = ' " + EscapeText(lstrQueryValues(11).Trim) + "' , ")
        lsbQuery.Append("MCQuotationMetric  = '" + EscapeText(lstrQueryValues(12).Trim) + "' , ")
        lsbQuery.Append("MCBoardLot  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("MCPriceTick  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("MCSequenceId  =" + NumericValue(lstrQueryValues(1)) + " ")
        lsbQuery.Append(" WHERE MCID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandMCXContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Produces 15 values in column order MCID, MCToken, MCInstrumentName and so on, so the fields
    ''' are read as 0, 3, 2, 4 to 14, then 1. Field 7 is escaped without Trim, and the underlying
    ''' asset at field 4 must be numeric.
    ''' </summary>
    Private Function GetInsertCommandMCXContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("INSERT INTO MCXContracts (" & _
                        "MCID,MCToken,MCInstrumentName,MCUnderlyingAsset,MCContractCode,MCStrikePrice,MCOptionType,MCExpiryDate,MCDisplayExpiryDate,MCContractDescription,MCQuotationUnit,MCQuotationMetric,MCBoardLot,MCPriceTick,MCSequenceId" & _
                        " ) VALUES ( ")
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(3)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(4)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7)) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(9).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "' ,")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(12).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(14)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region


#End Region

#Region " BSE Contracts "

    ''' <summary>
    ''' Twenty field positions of one BSE F&amp;O record, in the same layout as the NMCE record. The
    ''' BSE F&amp;O builders read literal indexes in this order.
    ''' </summary>
    Private Enum BSEFO
        ID
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQFactor
        TradingUnit
        TickSize
        SequenceId
    End Enum

#Region " Private Function GetMaxSeqIdForBSEContracts () As Integer "

    ''' <summary>
    ''' Returns the largest BCNSequenceId in BSEContracts, or 0 for an empty table or any failure,
    ''' and is used for the BSE F&amp;O entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForBSEContracts() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(BCNSequenceid) FROM BSEContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForBSEContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Function GetUpdateCommandBSEFO(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on BCNID from field 0. The numeric fields are 1, 5, 8, 11, 12, 13, 18 and 19; all
    ''' text fields are trimmed here, including the series code at 15 and the trading unit at 17.
    ''' </summary>
    Private Function GetUpdateCommandBSEFO(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE BSEContracts set ")
        lsbQuery.Append("BCNToken  =" + NumericValue(lstrQueryValues(1)) + ", ")
        lsbQuery.Append("BCNInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("BCNProductType  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("BCNAssetCode  = '" + EscapeText(lstrQueryValues(4).Trim) + "' , ")
        lsbQuery.Append("BCNExpiryDate  =" + NumericValue(lstrQueryValues(5)) + ", ")
        lsbQuery.Append("BCNDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(6).Trim) + "' , ")
        lsbQuery.Append("BCNContractMonth  = '" + EscapeText(lstrQueryValues(7).Trim) + "' , ")
        lsbQuery.Append("BCNStrikePrice  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("BCNCallPut  = '" + EscapeText(lstrQueryValues(9).Trim()) + "' , ")
        lsbQuery.Append("BCNOptionStyle  = '" + EscapeText(lstrQueryValues(10).Trim()) + "' , ")
        lsbQuery.Append("BCNStartDate  =" + NumericValue(lstrQueryValues(11)) + ", ")
        lsbQuery.Append("BCNMarketLot  =" + NumericValue(lstrQueryValues(12)) + ", ")
        lsbQuery.Append("BCNCeilingDepth  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("BCNSeriesName  = '" + EscapeText(lstrQueryValues(14).Trim()) + "' , ")
        lsbQuery.Append("BCNSeriesCode  = '" + EscapeText(lstrQueryValues(15).Trim()) + "' , ")
        lsbQuery.Append("BCNPQFactor  = '" + EscapeText(lstrQueryValues(16).Trim()) + "' , ")
        lsbQuery.Append("BCNTradingUnit  = '" + EscapeText(lstrQueryValues(17).Trim()) + "' , ")
        lsbQuery.Append("BCNTickSize  =" + NumericValue(lstrQueryValues(18)) + ", ")
        lsbQuery.Append("BCNSequenceId  =" + NumericValue(lstrQueryValues(19)) + " ")
        lsbQuery.Append(" WHERE BCNID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandBSEFO(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes all 20 fields in enum order, with fields 10, 15 and 17 escaped without Trim. On any
    ''' failure it logs and reaches End Function without a Return, so it yields Nothing, the default
    ''' String, and the delta loop assigns that as the command text.
    ''' </summary>
    Private Function GetInsertCommandBSEFO(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        Try
            lsbQuery.Append("INSERT INTO BSEContracts( " & _
                            "BCNID,BCNToken,BCNInstrumentType,BCNProductType,BCNAssetCode,BCNExpiryDate,BCNDisplayExpiryDate,BCNContractMonth,BCNStrikePrice,BCNCallPut,BCNOptionStyle,BCNStartDate,BCNMarketLot,BCNCeilingDepth,BCNSeriesName,BCNSeriesCode,BCNPQFactor,BCNTradingUnit,BCNTickSize,BCNSequenceId" & _
                            " ) VALUES ( ")
            lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(1)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(4).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(5)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(6).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(9).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(10)) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(11)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(12)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(14).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(15)) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(16).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(17)) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(18)) + " , ")
            lsbQuery.Append(NumericValue(lstrQueryValues(19)) + " )")
            Return lsbQuery.ToString
        Catch ex As Exception
            Call Debug.WriteLine("Error in GetInsertCommandBSEFO " & ex.Message)
        End Try
    End Function

#End Region

#End Region

#Region " BSE Currency "

    ''' <summary>
    ''' Field order of one BSE currency record: the sequence id is at 1 and the token at 2, while
    ''' the table puts the sequence id last. The builders read the fields by literal index
    ''' accordingly.
    ''' </summary>
    Private Enum BSECurrency
        ID
        SequenceId
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQfactor
        ExpirationTime
        TickSize
    End Enum

#Region " Private Function GetMaxSeqIdForBSECurrency() As Integer "

    ''' <summary>
    ''' Returns the largest BCCSequenceId in BSECurrencyContracts, or 0 for an empty table or any
    ''' failure, and is used for the BSE currency entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForBSECurrency() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(BCCSequenceId) FROM BSECurrencyContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForBSECurrencyContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Function GetUpdateCommandBSECurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on BCCID from field 0 and writes the sequence id from field 1. Numeric fields are 1,
    ''' 2, 6, 9, 12, 13, 14, 18 and 19. Field 7 is escaped without Trim.
    ''' </summary>
    Private Function GetUpdateCommandBSECurrency(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE BSECurrencyContracts set ")
        lsbQuery.Append("BCCToken  =" + NumericValue(lstrQueryValues(2)) + ", ")
        lsbQuery.Append("BCCInstrumentType  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("BCCProductType  = '" + EscapeText(lstrQueryValues(4).Trim) + "' , ")
        lsbQuery.Append("BCCAssetCode  = '" + EscapeText(lstrQueryValues(5).Trim) + "' , ")
        lsbQuery.Append("BCCExpiryDate  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("BCCDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(7)) + "' , ")
        lsbQuery.Append("BCCContractMonth  = '" + EscapeText(lstrQueryValues(8).Trim()) + "' , ")
        lsbQuery.Append("BCCStrikePrice  =" + NumericValue(lstrQueryValues(9)) + ", ")
        lsbQuery.Append("BCCCallPut  = '" + EscapeText(lstrQueryValues(10).Trim()) + "' , ")
        lsbQuery.Append("BCCOptionStyle  = '" + EscapeText(lstrQueryValues(11).Trim()) + "' , ")
        lsbQuery.Append("BCCStartDate  =" + NumericValue(lstrQueryValues(12)) + ", ")
        lsbQuery.Append("BCCMarketLot  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("BCCCeilingDepth  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("BCCSeriesName  = '" + EscapeText(lstrQueryValues(15).Trim()) + "' , ")
        lsbQuery.Append("BCCSeriesCode  = '" + EscapeText(lstrQueryValues(16).Trim()) + "' , ")
        lsbQuery.Append("BCCPQFactor  = '" + EscapeText(lstrQueryValues(17).Trim()) + "' , ")
        lsbQuery.Append("BCCExpirationTime  =" + NumericValue(lstrQueryValues(18)) + " , ")
        lsbQuery.Append("BCCTickSize  =" + NumericValue(lstrQueryValues(19)) + ", ")
        lsbQuery.Append("BCCSequenceId  =" + NumericValue(lstrQueryValues(1)) + " ")
        lsbQuery.Append(" WHERE BCCID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandBSECurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes 20 values in column order BCCID, BCCToken and so on, so the fields are read as 0, 2
    ''' to 19, then 1 for BCCSequenceId. Fields 10 and 16 are escaped without Trim. On failure it
    ''' logs and returns Nothing.
    ''' </summary>
    Private Function GetInsertCommandBSECurrency(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        Try
            lsbQuery.Append("INSERT INTO BSECurrencyContracts( " & _
                            "BCCID,BCCToken,BCCInstrumentType,BCCProductType,BCCAssetCode,BCCExpiryDate,BCCDisplayExpiryDate,BCCContractMonth,BCCStrikePrice,BCCCallPut,BCCOptionStyle,BCCStartDate,BCCMarketLot,BCCCeilingDepth,BCCSeriesName,BCCSeriesCode,BCCPQFactor,BCCExpirationTime,BCCTickSize,BCCSequenceId" & _
                            " ) VALUES ( ")
            lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(2)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(4).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(8).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(9)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(10)) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(12)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(14)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(15).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(16)) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(17).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(18).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(19)) + " , ")
            lsbQuery.Append(NumericValue(lstrQueryValues(1)) + " )")
            Return lsbQuery.ToString
        Catch ex As Exception
            Call Debug.WriteLine("Error in GetInsertCommandBSECurrency " & ex.Message)
        End Try
    End Function

#End Region


#End Region

#Region " NORVEVO Currency "

    ''' <summary>
    ''' Field positions within one NORVEVO currency record. Here the record order matches the insert
    ''' column order, including the sequence id at field 1.
    ''' </summary>
    Private Enum NORVEVOCurrency
        ID
        SequenceId
        Token
        InstrumentType
        Symbol
        ExpiryDate
        DisplayExpiryDate
        StrikePrice
        OptionType
        BoadLotQty
        TickSize
        ExerciseStartDate
        ExerciseEndDate
    End Enum

#Region " Private Function GetMaxSeqIdForNORVEVOCurrency() As Integer "

    ''' <summary>
    ''' Returns the largest NCCSequenceId in NORVEVOCurrencyContracts, or 0 for an empty table or
    ''' any failure, and is used for the NORVEVO currency entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForNORVEVOCurrency() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(NCCSequenceId) FROM NORVEVOCurrencyContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForNORVEVOContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Funcition GetUpdateCommandNORVEVOCurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on NCCID from field 0 and sets every other column, the sequence id included, from
    ''' fields 1 to 12 in record order. Numeric fields are 1, 2, 5, 7 and 9 to 12.
    ''' </summary>
    Private Function GetUpdateCommandNORVEVOCurrency(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE NORVEVOCurrencyContracts set ")
        lsbQuery.Append("NCCSequenceId  =" + NumericValue(lstrQueryValues(1)) + ", ")
        lsbQuery.Append("NCCContractToken  =" + NumericValue(lstrQueryValues(2)) + ", ")
        lsbQuery.Append("NCCInstrument  = '" + EscapeText(lstrQueryValues(3).Trim) + "' , ")
        lsbQuery.Append("NCCSymbol  = '" + EscapeText(lstrQueryValues(4).Trim) + "' , ")
        lsbQuery.Append("NCCExpiryDate  =" + NumericValue(lstrQueryValues(5)) + ", ")
        lsbQuery.Append("NCCDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(6).Trim) + "' , ")
        lsbQuery.Append("NCCStrikePrice  =" + NumericValue(lstrQueryValues(7)) + ", ")
        lsbQuery.Append("NCCOptionType  = '" + EscapeText(lstrQueryValues(8).Trim()) + "' , ")
        lsbQuery.Append("NCCBoardLotQty  =" + NumericValue(lstrQueryValues(9)) + ", ")
        lsbQuery.Append("NCCTickSize  =" + NumericValue(lstrQueryValues(10)) + ", ")
        lsbQuery.Append("NCCExerciseStartDate  =" + NumericValue(lstrQueryValues(11)) + ", ")
        lsbQuery.Append("NCCExerciseEndDate  =" + NumericValue(lstrQueryValues(12)) + " ")
        lsbQuery.Append(" WHERE NCCID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Funcition GetInsertCommandNORVEVOCurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes the 13 fields straight through in record order. Fields 3, 4, 6 and 8 are quoted text
    ''' and the rest are bare numbers. On failure it logs and returns Nothing.
    ''' </summary>
    Private Function GetInsertCommandNORVEVOCurrency(ByVal lstrQueryValues() As String) As String

        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        Try
            lsbQuery.Append("INSERT INTO NORVEVOCurrencyContracts ( NCCID,NCCSequenceId,NCCContractToken,NCCInstrument,NCCSymbol,NCCExpiryDate,NCCDisplayExpiryDate,NCCStrikePrice,NCCOptionType,NCCBoardLotQty,NCCTickSize,NCCExerciseStartDate,NCCExerciseEndDate ) VALUES ( ")
            lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(1)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(2)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(3).Trim) + "',")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(4).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(5)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(6).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(7)) + ",")
            lsbQuery.Append("'" + EscapeText(lstrQueryValues(8).Trim) + "',")
            lsbQuery.Append(NumericValue(lstrQueryValues(9)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(10)) + " , ")
            lsbQuery.Append(NumericValue(lstrQueryValues(11)) + ",")
            lsbQuery.Append(NumericValue(lstrQueryValues(12)) + " )")
            Return lsbQuery.ToString
        Catch ex As Exception
            Call Debug.WriteLine("Error in GetInsertCommandNORVEVOCurrency " & ex.Message)
        End Try
    End Function
#End Region
#End Region

#Region " GBOT Contracts "

    ''' <summary>
    ''' Field order of one GBOT record, the same layout as the MCXContracts enum, so the GBOT
    ''' builders reorder fields in the same way as the MCX ones.
    ''' </summary>
    Private Enum GBOTContracts
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
    End Enum

#Region " Private Function GetMaxSeqIdForGBOTContract() As Integer "

    ''' <summary>
    ''' Returns the largest GBSequenceId in GBOTContracts, or 0 for an empty table or any failure,
    ''' and is used for the GBOT entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForGBOTContract() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(GBSequenceid) FROM GBOTContracts"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForGBOTContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Function GetUpdateCommandGBOTContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on GBID from field 0, with the token from field 3 and the sequence id from field 1.
    ''' Fields 10 and 12 are escaped without Trim. Numeric fields are 1, 3, 4, 6, 8, 13 and 14.
    ''' </summary>
    Private Function GetUpdateCommandGBOTContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE GBOTContracts set ")
        lsbQuery.Append("GBToken  =" + NumericValue(lstrQueryValues(3)) + ", ")
        lsbQuery.Append("GBInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("GBUnderlyingAsset  =" + NumericValue(lstrQueryValues(4)) + ", ")
        lsbQuery.Append("GBContractCode  = '" + EscapeText(lstrQueryValues(5).Trim) + "' , ")
        lsbQuery.Append("GBStrikePrice  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("GBOptionType  = '" + EscapeText(lstrQueryValues(7).Trim) + "' , ")
        lsbQuery.Append("GBExpiryDate  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("GBDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(9).Trim) + "' , ")
        lsbQuery.Append("GBContractDescription  = '" + EscapeText(lstrQueryValues(10)) + "' , ")
        lsbQuery.Append("GBQuotationUnit  ='" + EscapeText(lstrQueryValues(11).Trim) + "' , ")
        lsbQuery.Append("GBQuotationMetric  = '" + EscapeText(lstrQueryValues(12)) + "' , ")
        lsbQuery.Append("GBBoardLot  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("GBPriceTick  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("GBSequenceId  =" + NumericValue(lstrQueryValues(1)) + " ")
        lsbQuery.Append(" WHERE GBID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandGBOTContracts(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Produces 15 values in column order, reading the fields as 0, 3, 2, 4 to 14, then 1 for
    ''' GBSequenceId; every text field is trimmed.
    ''' </summary>
    Private Function GetInsertCommandGBOTContracts(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("INSERT INTO GBOTContracts (" & _
                        "GBID,GBToken,GBInstrumentName,GBUnderlyingAsset,GBContractCode,GBStrikePrice,GBOptionType,GBExpiryDate,GBDisplayExpiryDate,GBContractDescription,GBQuotationUnit,GBQuotationMetric,GBBoardLot,GBPriceTick,GBSequenceId" & _
                        " ) VALUES ( ")
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(3)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(4)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(9).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(11).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(12).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(14)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region

#End Region

#Region " MCX Currency Contracts "

    ''' <summary>
    ''' Field order of one MCX currency record: the MCX layout plus PQFactor at 15, so 16 fields are
    ''' expected.
    ''' </summary>
    Private Enum MCXCurrency
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
        PQFactor
    End Enum

#Region " Private Function GetMaxSeqIdForMCXCurrency () As Integer "

    ''' <summary>
    ''' Returns the largest MCCSequenceid in MCXCURRENCYCONTRACTS, or 0 for an empty table or any
    ''' failure, and is used for the MCX currency entry of the request.
    ''' </summary>
    Private Function GetMaxSeqIdForMCXCurrency() As Integer
        Dim lstrQuery As String
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lintMaxSeqId As Integer = 0
        Try
            lstrQuery = "SELECT MAX(MCCSequenceid) FROM MCXCURRENCYCONTRACTS"
            lobjSQLLiteCommand = New SQLiteCommand(lstrQuery, Me.mobjSQLLiteMastersCon)
            lintMaxSeqId = lobjSQLLiteCommand.ExecuteScalar
        Catch inEx As Exception
            Call Debug.WriteLine("Error in GetMaxSeqIdForMCXCurrencyContracts: " & inEx.Message)
        Finally
            lobjSQLLiteCommand = Nothing
        End Try
        Return lintMaxSeqId
    End Function

#End Region

#Region " Private Function GetUpdateCommandMCXCurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Matches on MCCID from field 0, with the token from field 3 and the sequence id from field 1.
    ''' The quotation unit at 11 is numeric here, and the PQ factor at 15 is quoted text.
    ''' </summary>
    Private Function GetUpdateCommandMCXCurrency(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("UPDATE MCXCURRENCYCONTRACTS set ")
        lsbQuery.Append("MCCToken  =" + NumericValue(lstrQueryValues(3)) + ", ")
        lsbQuery.Append("MCCInstrumentName  = '" + EscapeText(lstrQueryValues(2).Trim) + "' , ")
        lsbQuery.Append("MCCUnderlyingAsset  =" + NumericValue(lstrQueryValues(4)) + ", ")
        lsbQuery.Append("MCCContractCode  = '" + EscapeText(lstrQueryValues(5).Trim) + "' , ")
        lsbQuery.Append("MCCStrikePrice  =" + NumericValue(lstrQueryValues(6)) + ", ")
        lsbQuery.Append("MCCOptionType  = '" + EscapeText(lstrQueryValues(7).Trim) + "' , ")
        lsbQuery.Append("MCCExpiryDate  =" + NumericValue(lstrQueryValues(8)) + ", ")
        lsbQuery.Append("MCCDisplayExpiryDate  = '" + EscapeText(lstrQueryValues(9).Trim) + "' , ")
        lsbQuery.Append("MCCContractDescription  = '" + EscapeText(lstrQueryValues(10)) + "' , ")
        lsbQuery.Append("MCCQuotationUnit  =" + NumericValue(lstrQueryValues(11)) + ", ")
        lsbQuery.Append("MCCQuotationMetric  = '" + EscapeText(lstrQueryValues(12)) + "' , ")
        lsbQuery.Append("MCCBoardLot  =" + NumericValue(lstrQueryValues(13)) + ", ")
        lsbQuery.Append("MCCPriceTick  =" + NumericValue(lstrQueryValues(14)) + ", ")
        lsbQuery.Append("MCCPQFactor  = '" + EscapeText(lstrQueryValues(15).Trim) + "' , ")
        lsbQuery.Append("MCCSequenceId  =" + NumericValue(lstrQueryValues(1)) + " ")
        lsbQuery.Append(" WHERE MCCID = " & NumericValue(lstrQueryValues(0)))
        Return lsbQuery.ToString
    End Function

#End Region

#Region " Private Function GetInsertCommandMCXCurrency(ByVal lstrQueryValues() As String) As String "

    ''' <summary>
    ''' Writes 16 values in column order, reading the fields as 0, 3, 2, 4 to 15, then 1 for
    ''' MCCSequenceId. Field 11 must be numeric and field 15 is quoted.
    ''' </summary>
    Private Function GetInsertCommandMCXCurrency(ByVal lstrQueryValues() As String) As String
        Dim lsbQuery As StringBuilder
        lsbQuery = New StringBuilder()
        lsbQuery.Append("INSERT INTO MCXCURRENCYCONTRACTS (" & _
                        "MCCID,MCCToken,MCCInstrumentName,MCCUnderlyingAsset,MCCContractCode,MCCStrikePrice,MCCOptionType,MCCExpiryDate,MCCDisplayExpiryDate,MCCContractDescription,MCCQuotationUnit,MCCQuotationMetric,MCCBoardLot,MCCPriceTick,MCCPQFactor,MCCSequenceId" & _
                        " ) VALUES ( ")
        lsbQuery.Append(NumericValue(lstrQueryValues(0)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(3)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(2).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(4)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(5).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(6)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(7).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(8)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(9).Trim) + "',")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(10).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(11)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(12).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(13)) + ",")
        lsbQuery.Append(NumericValue(lstrQueryValues(14)) + ",")
        lsbQuery.Append("'" + EscapeText(lstrQueryValues(15).Trim) + "',")
        lsbQuery.Append(NumericValue(lstrQueryValues(1)) + " )")
        Return lsbQuery.ToString
    End Function

#End Region

#End Region

#Region " DeltaDownload Securities And Contracts "

    ''' <summary>
    ''' Slot numbers shared by arrMaxId and arrLastSeqId, so each key name and its last sequence id
    ''' sit at the same index. The ten tables take 0 to 9, and Size is 10, their count.
    ''' </summary>
    Private Enum Tables
        Securities
        Contracts
        NMCEContracts
        NCDEXContracts
        MCXContracts
        BSEContracts
        BSECurrencyContracts
        NORVEVOCurrencyContracts
        GBOTContracts
        MCXCurrencyContracts
        Size
    End Enum

    ''' <summary>
    ''' Applies the records of a delta response to the local tables, one exchange after another,
    ''' in a fixed order: Securities, Contracts, NCDEX, NMCE, MCX, BSE F&amp;O, BSE currency,
    ''' NORVEVO currency, GBOT, MCX currency. The counts tell how many consecutive records belong to
    ''' each table. Most per-record failures are only logged or ignored. A missing record index,
    ''' or a failed BSE F&amp;O lookup, aborts the whole run instead.
    ''' </summary>
    Private Function DeltaDownload_Securities_Contracts( _
                                    ByVal pstrResult As String, _
                                    ByVal pintSecCount As Integer, _
                                    ByVal pintConCount As Integer, _
                                    ByVal pintNCDEXCount As Integer, _
                                    ByVal pintNMCECount As Integer, _
                                    ByVal pintMCXCount As Integer, _
                                    ByVal pintBSEFO As Integer, _
                                    ByVal pintBSECurrencyCount As Integer, _
                                    ByVal pintNORVEVOCurrencyCount As Integer, _
                                    ByVal pintGBOTContractsCount As Integer, _
                                    ByVal pintMCXCurrencyCount As Integer)
        ' The method works through one command object and one connection transaction that is
        ' committed and restarted many times. lintLength is the running offset of each table's
        ' first record in LSTRTABLES.
        Dim lobjSQLLiteCommand As SQLiteCommand
        Dim lobjSQLLiteDataReader As SQLiteDataReader
        Dim lobjData() As String
        Dim lintIndex, lintLength, lintSqlReturn As Integer
        Dim i As Integer
        Dim lintRecCount As Integer = -1
        Dim lstrSequenceIds As String
        Dim lintTxnCount As Integer = 0
        Dim lblnIsBSECurrencyInserted As Boolean = False
        Dim lstrQuery As String
        Try
            ' The response is the header, then "~", then the records joined by "~". Example: for
            ' "0|OK|2|1~A~B~C" the first "~" is at index 8, so removing 9 characters leaves
            ' "A~B~C": A and B are securities, C is a contract.
            lintRecCount = pstrResult.IndexOf("~")
            If (lintRecCount > 0) Then
                lstrSequenceIds = pstrResult.Remove(0, lintRecCount + 1)
            End If
            ' If no "~" followed a non-empty header, lstrSequenceIds is still Nothing here. Split
            ' then throws, the exception is rethrown below, and the Finally block still
            ' disconnects.
            Dim LSTRTABLES() As String = lstrSequenceIds.Split("~")

            ' If the connection cannot be opened, nothing is written and no message is shown; only
            ' the Finally block runs.
            If Me.ConnectToSQLLiteMasters Then

                ' The returned transaction object is not kept. The later Commit calls go through
                ' lobjSQLLiteCommand.Transaction, so the code relies on that property reaching the
                ' transaction most recently begun on this connection.
                Me.mobjSQLLiteMastersCon.BeginTransaction()
                lobjSQLLiteCommand = Me.mobjSQLLiteMastersCon.CreateCommand
                ' This one command is reused for every lookup and write in all ten loops; only
                ' CommandText changes between uses.
                lobjSQLLiteCommand.CommandType = CommandType.Text

                'Insert Securities Contracts 
                For i = 0 To pintSecCount - 1
                    ' Fields are split on every comma, with no quoting, so a comma inside a text
                    ' value shifts all later positions of that record.
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        ' SELECT * makes ExecuteScalar return the first column of the first row,
                        ' which is the SCID itself. A found row with id 42 gives 42, which is
                        ' above 0, so the record is updated. No row gives no value, which converts
                        ' to 0, so the record is inserted. A stored id of 0 or below is also
                        ' treated as not found.
                        lstrQuery = " SELECT * FROM Securities where scid=" & NumericValue(lobjData(Securities.SCID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar

                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandSecurities(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandSecurities(lobjData)
                            End If
                            ' ExecuteNonQuery returns the affected row count, normally 1, so
                            ' lintTxnCount counts successful writes; a failed write leaves it
                            ' unchanged and the record is skipped silently.
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch exSqlLite As Exception
                        End Try

                        ' Commits after every 100th counted write (100, 200 and so on) and starts
                        ' a new transaction. While the count is still 0, for example when the
                        ' first records all fail, 0 Mod 100 is 0, so a commit happens on each of
                        ' those iterations as well.
                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts")
                    End Try
                Next
                ' Commits the remainder of this table and opens a fresh transaction for the next
                ' loop. A failure here is ignored, so the next table continues in whatever
                ' transaction state is left.
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0

                ' lintLength starts at the Integer default 0, so after this line it points at the
                ' first contract record; with 3 securities, contracts start at index 3.
                lintLength = lintLength + pintSecCount

                'Insert  Contracts 
                For i = lintLength To lintLength + pintConCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM Contracts where NCNID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try

                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandContracts(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandContracts(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try


                        ' Contracts are committed in batches of 10000 writes, while the other
                        ' tables use batches of 100.
                        If lintTxnCount Mod 10000 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts ")
                    End Try
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                ' Each offset adds the count of the table just processed, following the order of
                ' the counts in the header.
                lintLength = lintLength + pintConCount
                'Insert NCDEXContracts Contracts 
                For i = lintLength To lintLength + pintNCDEXCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        ' Contracts.NCNID is 0, and every record layout in this class has its id
                        ' at position 0, so the same index serves as the id for each table's
                        ' lookup.
                        lstrQuery = " SELECT * FROM NCDEXContracts where NCDID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try

                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandNCDEXContracts(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandNCDEXContracts(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try

                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintNCDEXCount
                'Insert NMCE 
                For i = lintLength To lintLength + pintNMCECount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM NMCEContracts where NMID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandNMCEContracts(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandNMCEContracts(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try


                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintNMCECount
                'Insert MCX Contracts 
                For i = lintLength To lintLength + pintMCXCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM MCXContracts where MCID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandMCXContracts(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandMCXContracts(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try

                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")

                    End Try
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintMCXCount


                'Insert BSEContracts FO
                For i = lintLength To lintLength + pintBSEFO - 1
                    ' Unlike the other loops, the lookup below sits outside any Try, so its
                    ' exceptions leave the method through the outer Catch.
                    lobjData = LSTRTABLES(i).Split(",")
                    lstrQuery = " SELECT * FROM BSEContracts where BCNID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                    lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                    lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                    Try
                        If lintSqlReturn > 0 Then
                            lobjSQLLiteCommand.CommandText = GetUpdateCommandBSEFO(lobjData)
                        Else
                            lobjSQLLiteCommand.CommandText = GetInsertCommandBSEFO(lobjData)
                        End If
                        lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                    Catch inex As Exception
                    End Try


                    ' Here a failed commit or restart is caught and logged inside the loop, and
                    ' the run continues with the next record.
                    If lintTxnCount Mod 100 = 0 Then
                        Try
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        Catch ex As Exception
                            Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    End If
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintBSEFO
                ' The flag records whether any BSE currency statement was built; it decides
                ' whether the closing commit below runs.
                lblnIsBSECurrencyInserted = False

                'Insert BSEContracts CURRENCY

                'Insert BSECurrency Contracts 

                For i = lintLength To lintLength + pintBSECurrencyCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM BSECurrencyContracts where BCCID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandBSECurrency(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandBSECurrency(lobjData)
                            End If
                            ' The flag is set before ExecuteNonQuery, so a statement that then
                            ' fails to execute still counts as inserted for the commit decision.
                            lblnIsBSECurrencyInserted = True
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try


                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                Try
                    ' When no BSE currency statement was built, no commit or restart happens, and
                    ' the transaction begun after the BSE F&O loop stays open for the NORVEVO
                    ' loop.
                    If lblnIsBSECurrencyInserted Then
                        lobjSQLLiteCommand.Transaction.Commit()
                        Me.mobjSQLLiteMastersCon.BeginTransaction()
                    End If
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintBSECurrencyCount
                ' Reset, then reused for the NORVEVO currency loop with the same meaning.
                lblnIsBSECurrencyInserted = False


                For i = lintLength To lintLength + pintNORVEVOCurrencyCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM NorvevoCurrencyContracts where NCCID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandNORVEVOCurrency(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandNORVEVOCurrency(lobjData)
                            End If
                            ' Shares the BSE currency flag. It is cleared before this loop, so
                            ' it only reflects NORVEVO currency records here.
                            lblnIsBSECurrencyInserted = True
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try

                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If

                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                Try
                    ' Without NORVEVO writes, the open transaction carries on into the GBOT loop
                    ' without a commit.
                    If lblnIsBSECurrencyInserted Then
                        lobjSQLLiteCommand.Transaction.Commit()
                        Me.mobjSQLLiteMastersCon.BeginTransaction()
                    End If
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintNORVEVOCurrencyCount
                For i = lintLength To lintLength + pintGBOTContractsCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM GBOTContracts where GBID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandGBOTContracts(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandGBOTContracts(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try


                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                    Me.mobjSQLLiteMastersCon.BeginTransaction()
                Catch ex As Exception
                End Try
                lintTxnCount = 0
                lintLength = lintLength + pintGBOTContractsCount
                For i = lintLength To lintLength + pintMCXCurrencyCount - 1
                    lobjData = LSTRTABLES(i).Split(",")
                    Try
                        lstrQuery = " SELECT * FROM MCXCurrencyContracts where MCCID=" & NumericValue(lobjData(Contracts.NCNID)) & ""
                        lobjSQLLiteCommand.CommandText = lstrQuery.ToString
                        lintSqlReturn = lobjSQLLiteCommand.ExecuteScalar
                        Try
                            If lintSqlReturn > 0 Then
                                lobjSQLLiteCommand.CommandText = GetUpdateCommandMCXCurrency(lobjData)
                            Else
                                lobjSQLLiteCommand.CommandText = GetInsertCommandMCXCurrency(lobjData)
                            End If
                            lintTxnCount += lobjSQLLiteCommand.ExecuteNonQuery
                        Catch inex As Exception
                        End Try

                        If lintTxnCount Mod 100 = 0 Then
                            lobjSQLLiteCommand.Transaction.Commit()
                            Me.mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception
                        Call Debug.WriteLine("Error in DeltaDownload_Securities_Contracts while using Transactions")
                    End Try
                Next
                ' The last commit does not begin a new transaction, since no more writes follow
                ' before the disconnect.
                Try
                    lobjSQLLiteCommand.Transaction.Commit()
                Catch ex As Exception
                End Try

                ' Shown whenever the connection opened and the loops finished, however many
                ' records were skipped or failed.
                MessageBox.Show("Successfully Downloaded", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Rethrows to DeltaDownloadSecuritiesAndContracts, which only logs it. The Finally
            ' block closes and clears the shared connection on both the success and the failure
            ' path.
            Throw ex
        Finally
            DisConnectSQLLiteMasters()
        End Try
    End Function

    ''' <summary>
    ''' Runs a full delta cycle: it collects the last local sequence ids, asks the server for newer
    ''' records, reads the counts from the reply header, asks the user, then hands the whole reply
    ''' to DeltaDownload_Securities_Contracts. Every error is caught and written only to debug
    ''' output.
    ''' </summary>
    Public Sub DeltaDownloadSecuritiesAndContracts()
        Dim lintSecCount, lintConCount, lintNCDEXCount, lintNMCECount, lintMCXCount, lintBSEFOCount, lintBSECurrencyCount, lintNORVEVOCurrencyCount, lintGBOTContracts, lintMCXCurrency As Integer
        Dim lintContentLength As Integer = -1
        Dim lstrErrorMessage As String
        Dim lstrResult As String
        Dim lstrMessage() As String
        Dim lintReturn As Integer
        Dim lobjStringBuilder As StringBuilder
        ' Both arrays have 13 slots (0 to 12); only slots 0 to 9, named by the Tables enum, are
        ' filled, and the rest stay Nothing.
        Dim arrMaxId(12) As String
        Dim arrLastSeqId(12) As String
        Try
            ' The result is not checked. If the connection fails, each GetMaxSeqId call falls back
            ' to 0 through its own Catch.
            Me.ConnectToSQLLiteMasters()
            ' Fixed key names that pair with the sequence ids in arrLastSeqId at the same Tables
            ' index in the request.
            arrMaxId(Tables.Securities) = "sqlitesecuritiesid"
            arrMaxId(Tables.Contracts) = "sqlitecontractsid"
            arrMaxId(Tables.NMCEContracts) = "sqliteNMCEcontractsid"
            arrMaxId(Tables.NCDEXContracts) = "sqliteNCDEXcontractsid"
            arrMaxId(Tables.MCXContracts) = "sqliteMCXcontractsid"
            arrMaxId(Tables.BSEContracts) = "sqliteBsecontractsid"
            arrMaxId(Tables.BSECurrencyContracts) = "sqliteBseCurrencyContractsid"
            arrMaxId(Tables.NORVEVOCurrencyContracts) = "sqliteNorvevoCurrencyContractsid"
            arrMaxId(Tables.GBOTContracts) = "sqliteGBOTContractsid"
            arrMaxId(Tables.MCXCurrencyContracts) = "sqliteMCXCurrencyContractsid"

            ' Each Integer is converted implicitly to String for the request; for example 1250
            ' becomes "1250", and an empty table gives "0".
            arrLastSeqId(Tables.Securities) = GetMaxSeqIdForSecurities()
            arrLastSeqId(Tables.Contracts) = GetMaxSeqIdForContracts()
            arrLastSeqId(Tables.NMCEContracts) = GetMaxSeqIdForNMCEContracts()
            arrLastSeqId(Tables.NCDEXContracts) = GetMaxSeqIdForNCDEXContracts()
            arrLastSeqId(Tables.MCXContracts) = GetMaxSeqIdForMCXContracts()
            arrLastSeqId(Tables.BSEContracts) = GetMaxSeqIdForBSEContracts()
            arrLastSeqId(Tables.BSECurrencyContracts) = GetMaxSeqIdForBSECurrency()
            arrLastSeqId(Tables.NORVEVOCurrencyContracts) = GetMaxSeqIdForNORVEVOCurrency()
            arrLastSeqId(Tables.GBOTContracts) = GetMaxSeqIdForGBOTContract()
            arrLastSeqId(Tables.MCXCurrencyContracts) = GetMaxSeqIdForMCXCurrency()

            ' The database is closed before the network call, so it is not held open while waiting
            ' for the server; DeltaDownload_Securities_Contracts opens it again.
            Call Me.DisConnectSQLLiteMasters()

            ' HttpTimeOut is set on the class rather than the instance, so the value applies to
            ' every GetDataForStocks request made after this line.
            DataForStocks.GetDataForStocks.HttpTimeOut = 500000
            lstrResult = mobjGetDataForStocks.GetDataFromServer("/DeltaDownload", arrMaxId, arrLastSeqId, False, Nothing)

            ' The header is everything before the first "~"; a reply without "~" is taken whole as
            ' the header.
            lintReturn = lstrResult.IndexOf("~")
            If (lintReturn >= 0) Then
                lstrErrorMessage = lstrResult.Substring(0, lintReturn)
            Else
                lstrErrorMessage = lstrResult
            End If
            ' An empty header leaves lstrMessage as Nothing, and the method ends with no message
            ' to the user.
            If Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 Then
                lstrMessage = lstrErrorMessage.Split("|")
            End If

            If Not lstrMessage Is Nothing Then
                If lstrMessage.Length > 0 Then
                    ' Header field 0 is read as a number. Any nonzero value means an error whose
                    ' text is in field 1, which is logged before returning. A non-numeric field 0,
                    ' or a missing field 1, throws and ends in the Catch below.
                    If CDbl(lstrMessage(0)) <> 0 Then
                        Debug.WriteLine(lstrMessage(1).ToString)
                        Return
                    Else
                        ' Fields 2 and 3 must be present and integral. Fields 4 to 11 are
                        ' optional, and missing or blank ones leave their count at 0. Example:
                        ' "0|OK|5|0|2" gives 5 securities, 0 contracts, 2 NCDEX records and 0 for
                        ' the rest.
                        lintSecCount = CInt(lstrMessage(2))
                        lintConCount = CInt(lstrMessage(3))

                        If lstrMessage.Length >= 5 AndAlso lstrMessage(4).Trim.Length > 0 Then
                            lintNCDEXCount = CInt(lstrMessage(4))
                        End If
                        If lstrMessage.Length >= 6 AndAlso lstrMessage(5).Trim.Length > 0 Then
                            lintNMCECount = CInt(lstrMessage(5))
                        End If
                        If lstrMessage.Length >= 7 AndAlso lstrMessage(6).Trim.Length > 0 Then
                            lintMCXCount = CInt(lstrMessage(6))
                        End If
                        ' GetLength(0) equals Length for this one-dimensional array, so these
                        ' checks work like the ones above.
                        If lstrMessage.GetLength(0) >= 8 AndAlso lstrMessage(7).Trim.Length > 0 Then
                            lintBSEFOCount = CInt(lstrMessage(7))
                        End If
                        If lstrMessage.GetLength(0) >= 9 AndAlso lstrMessage(8).Trim.Length > 0 Then
                            lintBSECurrencyCount = CInt(lstrMessage(8))
                        End If
                        If lstrMessage.GetLength(0) >= 10 AndAlso lstrMessage(9).Trim.Length > 0 Then
                            lintNORVEVOCurrencyCount = CInt(lstrMessage(9))
                        End If

                        If lstrMessage.GetLength(0) >= 11 AndAlso lstrMessage(10).Trim.Length > 0 Then
                            lintGBOTContracts = CInt(lstrMessage(10))
                        End If
                        If lstrMessage.GetLength(0) >= 12 AndAlso lstrMessage(11).Trim.Length > 0 Then
                            lintMCXCurrency = CInt(lstrMessage(11))
                        End If

                        ' Records are applied only if at least one count is positive; the prompt
                        ' lists just the nonzero counts.
                        If lintSecCount > 0 OrElse lintConCount > 0 OrElse lintNCDEXCount > 0 OrElse lintNMCECount > 0 OrElse lintMCXCount > 0 OrElse lintBSEFOCount > 0 OrElse lintBSECurrencyCount > 0 OrElse lintNORVEVOCurrencyCount > 0 OrElse lintGBOTContracts > 0 OrElse lintMCXCurrency > 0 Then
                            lobjStringBuilder = New StringBuilder
                            If lintSecCount > 0 Then lobjStringBuilder.Append(lintSecCount & "  Securities , ")
                            ' The count of the Contracts table is shown under the label
                            ' "NORVEVOContracts".
                            If lintConCount > 0 Then lobjStringBuilder.Append(lintConCount & "  NORVEVOContracts , ")
                            If lintNCDEXCount > 0 Then lobjStringBuilder.Append(lintNCDEXCount & "  NCDEXContracts , ")
                            If lintNMCECount > 0 Then lobjStringBuilder.Append(lintNMCECount & "  NMCEContracts , ")
                            If lintMCXCount > 0 Then lobjStringBuilder.Append(lintMCXCount & "  MCXContracts , ")
                            If lintBSEFOCount > 0 Then lobjStringBuilder.Append(lintBSEFOCount & "  BSEContractsCount , ")
                            If lintBSECurrencyCount > 0 Then lobjStringBuilder.Append(lintBSECurrencyCount & "  BSECurrencyCount , ")
                            If lintNORVEVOCurrencyCount > 0 Then lobjStringBuilder.Append(lintNORVEVOCurrencyCount & "  NORVEVOCurrencyCount , ")
                            If lintGBOTContracts > 0 Then lobjStringBuilder.Append(lintGBOTContracts & "  GBOTContractsCount , ")
                            If lintMCXCurrency > 0 Then lobjStringBuilder.Append(lintMCXCurrency & "  MCXCurrencyCount , ")

                            ' Only a Yes answer writes anything. The full reply is passed on with
                            ' the counts, because DeltaDownload_Securities_Contracts splits the
                            ' records itself and relies on the counts being in this order.
                            If MessageBox.Show(lobjStringBuilder.ToString & " to be downloaded." & ControlChars.CrLf & "Do you want to download it now?", GUI.Constants.MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then
                                DeltaDownload_Securities_Contracts(lstrResult, lintSecCount, lintConCount, lintNCDEXCount, lintNMCECount, lintMCXCount, lintBSEFOCount, lintBSECurrencyCount, lintNORVEVOCurrencyCount, lintGBOTContracts, lintMCXCurrency)
                            End If
                        Else
                            MessageBox.Show("No Records to download ", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Server errors, parse failures and failures from the apply step are all only written
            ' to debug output here; the user sees no message for them.
            Call Debug.WriteLine(ex.Message)
        End Try
    End Sub

#End Region
End Class
