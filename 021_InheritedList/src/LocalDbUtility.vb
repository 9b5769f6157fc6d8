' Static helpers for a local SQLite store opened through Finisar.SQLite: they turn values into SQL
' literal text, build CREATE, INSERT and UPDATE statements from 1-based name and value arrays,
' turn stored values into display text by a data-type code, and map Buy and Sell to codes.
' Connections follow one path: OpenUserSpecificDatabase makes a folder named after the user id
' under the startup path and calls OpenDatabase, which opens the file and then has
' CreateSysInfoTable make SYSINFO if DoesTableExist cannot find it. CreateUserSpecificTable opens
' the user database only when the connection is Nothing and runs its create query only when the
' table is missing. Date values are stored as seconds counted from 1 January 1980.
Imports Finisar.SQLite
Imports System.Text
Imports System.Globalization
Public Class LocalDbUtility
    ''' <summary>
    ''' Year-first pattern that GetSQLDateValue writes every parsed date in.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    ''' <summary>
    ''' Picks the literal form by runtime type: DBNull becomes " Null ", strings are quoted, Short,
    ''' Integer and Long come back as bare digits, and dates are quoted.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        If pobjValue Is DBNull.Value Then
            Return " Null "
        End If
        If pobjValue.GetType Is GetType(String) Then
            ' Doubling each apostrophe keeps it inside the literal, so O'Neil becomes " 'O''Neil'
            ' ".
            Return " '" & Replace(pobjValue, "'", "''") & "' "
        End If
        If pobjValue.GetType Is GetType(Short) Or _
            pobjValue.GetType Is GetType(Integer) Or _
            pobjValue.GetType Is GetType(Long) Then
            Return pobjValue
        End If
        If pobjValue.GetType Is GetType(Date) Then
            ' The date is turned into text by Visual Basic's own conversion, which follows the
            ' current culture, not DATE_FORMAT.
            Return " '" & pobjValue & "' "
        End If

    End Function
    ''' <summary>
    ''' Nothing, an empty string and all-blank text all become " Null ". Other text is trimmed
    ''' before quoting, so "  a'b " becomes " 'a''b' ".
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & Replace(pstrValue.Trim(), "'", "''") & "' "
        End If
    End Function
    ''' <summary>
    ''' Text that parses as an invariant-culture float is returned as given, so "1.5" stays 1.5.
    ''' NumberStyles.Float has no thousands flag, so "1,5" fails the parse and is returned quoted as
    ''' " '1,5' ".
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Dim dblParsed As Double
            If Double.TryParse(pstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, dblParsed) Then
                Return pstrValue
            End If
            Return " '" & Replace(pstrValue.Trim(), "'", "''") & "' "
        End If
    End Function
    ''' <summary>
    ''' Date.Parse reads the text in the current culture and the result is rewritten with
    ''' DATE_FORMAT. Text that cannot be parsed throws a FormatException to the caller.
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & Date.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
        End If
    End Function
    ''' <summary>
    ''' Builds display text from a stored value, with one block for each group of data-type codes.
    ''' pintPresion is the number of implied decimal digits in stored numbers. pstrField3 holds the
    ''' decimal places for numbers or a "|"-separated list of labels for booleans.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        Dim strDataObject As String
        ' For strings, DBNull shows as empty text and any other value is converted to a string.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                strDataObject = ""
            Else
                strDataObject = pobjValue
            End If

        End If


        ' Nothing returns "0" at once. DBNull and non-numeric values are shown as "0".
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            If pobjValue Is Nothing Then
                Return "0"
            End If
            If pobjValue Is DBNull.Value Then
                pobjValue = "0"
            End If
            If Not IsNumeric(pobjValue) Then
                strDataObject = "0"
            Else
                strDataObject = pobjValue
            End If

            ' Numbers are stored scaled by ten to the power of the precision. With precision 2,
            ' strP is "00", the divisor is 100, and 12345 becomes 123.45. The divisor is an Int16,
            ' so precision above 4 makes Convert.ToInt16 throw.
            If pintPresion > 0 Then
                ' The string is compared as a number here, so a zero value skips the division and
                ' stays "0".
                If strDataObject <> 0 Then
                    Dim intP1 As Int16
                    Dim strP As String = StrDup(pintPresion, "0")
                    intP1 = Convert.ToInt16("1" & strP)

                    strDataObject = Double.Parse(Convert.ToDouble(strDataObject) / intP1)
                End If
            Else
                ' With no precision, the raw value is kept whenever it is numeric.
                If IsNumeric(pobjValue) Then strDataObject = pobjValue
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Then
                ' When pstrField3 is numeric, FormatNumber rounds to that many decimals and groups
                ' digits by the regional settings. Under en-US, "1234.5" with "2" becomes
                ' "1,234.50".
                If strDataObject.Length > 0 And pstrField3 <> "" Then
                    If IsNumeric(pstrField3) Then
                        strDataObject = FormatNumber(strDataObject, Int32.Parse(pstrField3))
                    End If
                End If
            End If

        End If
        ' These date codes treat the value as seconds after 1980-01-01, so 86400 becomes 2 January
        ' 1980. DATE and PURE_DATE show the short date, DATE_TIME and PURE_DATE_TIME show the full
        ' date-time text, and TIME shows only the time.
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) OrElse _
            (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) OrElse _
            (pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) OrElse _
            (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE) OrElse _
            (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME) Then

            ' OrElse stops after the DBNull test, so DBNull is never compared with zero. Zero and
            ' negative values show as empty text.
            If pobjValue Is DBNull.Value OrElse pobjValue <= 0 Then
                strDataObject = ""
            Else
                Try
                    Dim dtStartdate As Date = New DateTime(1980, 1, 1) '"01/01/1980"
                    dtStartdate = dtStartdate.AddSeconds(pobjValue)
                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        strDataObject = dtStartdate.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        strDataObject = dtStartdate.ToString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' The DateTime has no kind set, so ToLocalTime treats it as UTC and shifts
                        ' it into the local zone. The date branches do no such shift.
                        strDataObject = dtStartdate.ToLocalTime()
                        ' Keeps what follows the first space, which drops the date part, so
                        ' "1/2/1980 3:04:05 AM" becomes "3:04:05 AM". With no space, IndexOf gives
                        ' -1 and the whole string is kept.
                        strDataObject = strDataObject.Substring(strDataObject.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        strDataObject = dtStartdate.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strDataObject = dtStartdate.ToString()
                    End If
                Catch ex As Exception

                End Try


            End If
        End If
        ' Expiry dates have no zero check, so 0 shows as 1 January 1980. Only the date part is
        ' kept, and Visual Basic leaves out a midnight time when it converts a date to text.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                strDataObject = ""
            Else
                Try
                    Dim dtStartdate As Date = New DateTime(1980, 1, 1) '"01/01/1980"
                    dtStartdate = dtStartdate.AddSeconds(pobjValue)
                    strDataObject = dtStartdate.Date
                Catch ex As Exception

                End Try


            End If
        End If
        ' pstrField3 is a label list such as "No|Yes". A numeric value is the index into it, and
        ' "N" or "Y" in any case maps to 0 or 1, so 1 or "y" gives "Yes". Other text returns "".
        ' An index out of range throws, and that error is caught here.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> "" Then

                    Dim pintValue As Int16
                    Dim arrValues() As String
                    arrValues = pstrField3.Split("|")

                    If IsNumeric(pobjValue) Then
                        pintValue = Convert.ToInt16(pobjValue)
                    Else
                        If pobjValue.ToUpper = "N" Then
                            pintValue = 0
                        ElseIf pobjValue.ToUpper = "Y" Then
                            pintValue = 1
                        Else
                            Return ""
                        End If
                    End If
                    strDataObject = arrValues(pintValue)

                End If
            Catch ex As Exception

            End Try
        End If
        Return strDataObject
    End Function
    ''' <summary>
    ''' Returns display text for the types that GetSQLValue also handles, with no quoting.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String


        ' DBNull always ends as an empty string, because its own type is DBNull and matches none
        ' of the inner type tests.
        If pobjValue Is DBNull.Value Then
            If pobjValue.GetType Is GetType(String) Or _
                pobjValue.GetType Is GetType(Date) Then
                Return ""
            End If
            If pobjValue.GetType Is GetType(Short) Or _
                pobjValue.GetType Is GetType(Integer) Or _
                pobjValue.GetType Is GetType(Long) Then
                Return "0"
            End If
            Return ""
        End If
        If pobjValue.GetType Is GetType(String) Then
            Return pobjValue
        End If
        ' Integer types and dates are returned through Visual Basic's implicit conversion to
        ' string.
        If pobjValue.GetType Is GetType(Short) Or _
            pobjValue.GetType Is GetType(Integer) Or _
            pobjValue.GetType Is GetType(Long) Then
            Return pobjValue
        End If
        If pobjValue.GetType Is GetType(Date) Then
            Return pobjValue
        End If

    End Function
    ''' <summary>
    ''' Counts the given seconds from 1 January 1980 and returns the full date-time text in the
    ''' current culture, so 3600 gives 1 AM on that day. A value of zero or less, or any error,
    ''' gives "".
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Try
            If pdblDate <= 0 Then
                Return ""
            End If
            Dim dtStartdate As Date = New DateTime(1980, 1, 1) '"01/01/1980"
            Return DateAdd(DateInterval.Second, pdblDate, dtStartdate).ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The match ignores case, so "buy" and "BUY" both give "1", and anything else gives "". The
    ''' input must not be Nothing, since ToUpper is called on it.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Select Case pstrBuySell.ToUpper
            Case "Buy".ToUpper()
                Return "1"
            Case "Sell".ToUpper()
                Return "2"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' This is the reverse of GetBuySellId. Only the exact text "1" or "2" matches, so numeric text
    ''' such as "01" passes the numeric check but still returns "".
    ''' </summary>
    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String
        If Not IsNumeric(pstrBuySell) Then
            Return ""
        End If


        Select Case pstrBuySell
            Case "1"
                Return "Buy"
            Case "2"
                Return "Sell"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Creates and opens a connection only when the ByRef variable is Nothing. A connection that
    ''' already exists is used as it is. On failure the connection is closed, the caller's variable
    ''' is set to Nothing, and the error is thrown again.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, _
                                                            ByVal pstrDataSource As String, _
                                                            Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try

            Dim strCreateNewDbFile As String
            strCreateNewDbFile = "False"
            If pobjConnection Is Nothing Then
                pobjConnection = New SQLiteConnection()


                If pblnCreateNewFile = True Then
                    strCreateNewDbFile = "True"
                End If
                ' The file is resolved under the startup folder with ".db" added, so "7\Trades"
                ' opens "<startup>\7\Trades.db". New=True asks the provider to create a new file.
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;New=" & strCreateNewDbFile & ";Compress=True;Synchronous=False"

                pobjConnection.Open()
            End If
            ' A closed connection that was passed in skips the SYSINFO check, but the method still
            ' returns True.
            If pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If

            Return True
        Catch ex As Exception
            If (pobjConnection IsNot Nothing) Then
                If pobjConnection.State <> ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            pobjConnection = Nothing
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each user gets a folder named after the numeric id. A missing file forces New=True whatever
    ''' pblnCreateNewFile says. Any exception, including one thrown again by OpenDatabase, becomes
    ''' False.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, _
                                                    ByVal plngUserIdForConnection As Long, _
                                                    ByVal pstrDatabaseName As String, _
                                                    Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try

            'Construct the applicaiton data directory with user id if it doesn't exists
            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & CStr(plngUserIdForConnection)) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & CStr(plngUserIdForConnection))
            End If

            'check if file exists
            If System.IO.File.Exists(Application.StartupPath & "\" & CStr(plngUserIdForConnection) & "\" & pstrDatabaseName & ".db") Then
                Return OpenDatabase(pobjConnection, CStr(plngUserIdForConnection) & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, CStr(plngUserIdForConnection) & "\" & pstrDatabaseName, True)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True both when the table is created and when it already exists. The connection is
    ''' opened only when it is Nothing, and any failure returns False.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, _
                                            ByVal plngUserIdForConnection As Long, _
                                            ByVal pstrCreateQuery As String, _
                                            ByVal pstrDatabase As String, _
                                            ByVal pstrTable As String) As Boolean
        Dim strNewQuery As String
        Dim objCommand As SQLiteCommand
        Try

            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then
                    Return False
                End If
            End If
            If Not pobjConnection Is Nothing Then
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    strNewQuery = pstrCreateQuery
                    objCommand = pobjConnection.CreateCommand()
                    objCommand.CommandText = strNewQuery
                    objCommand.ExecuteNonQuery()
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            If (objCommand Is Nothing = False) Then
                objCommand.Dispose()
                objCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Arrays are read from index 1, so index 0 is ignored. Empty entries are skipped, and a comma
    ''' is added only after the first column. For example, "ID INTEGER", "", "NAME TEXT" gives "
    ''' CREATE TABLE T ( ID INTEGER, NAME TEXT ) ". An array shorter than pintNumberOfColumns raises
    ''' an error that is caught and returns "".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pintNumberOfColumns As Integer) As String
        Dim objSqlQuery As StringBuilder
        Dim intArrayIndex As Integer


   
        objSqlQuery = New StringBuilder


        Try
            objSqlQuery.Append(" CREATE TABLE " & pstrTableName & " ( ")
            Dim intHeaderLength As Integer = objSqlQuery.Length

            For intArrayIndex = 1 To pintNumberOfColumns
                If Not pstrNames(intArrayIndex) = "" Then


                    If objSqlQuery.Length > intHeaderLength Then
                        objSqlQuery.Append(", ")
                    End If
                    objSqlQuery.Append(pstrNames(intArrayIndex))
                End If
            Next
            objSqlQuery.Append(" ) ")

            Return objSqlQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Column i is matched with value i from index 1 on. Values go in as given, so they must
    ''' already be SQL literals, such as the output of GetSQLStringValue or GetSQLNumericValue.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintNumberOfColumns As Integer) As String
        Dim intArrayIndex As Integer
        Dim objSqlQuery As StringBuilder

   
        objSqlQuery = New StringBuilder


        Try
            objSqlQuery.Append("INSERT INTO " & pstrTableName & " ( ")

            For intArrayIndex = 1 To pintNumberOfColumns
                objSqlQuery.Append(pstrNames(intArrayIndex))
                If Not intArrayIndex = pintNumberOfColumns Then
                    objSqlQuery.Append(", ")
                End If
            Next
            objSqlQuery.Append(" ) VALUES ( ")

            For intArrayIndex = 1 To pintNumberOfColumns
                objSqlQuery.Append(pstrValues(intArrayIndex))
                If Not intArrayIndex = pintNumberOfColumns Then
                    objSqlQuery.Append(", ")
                End If
            Next
            objSqlQuery.Append(" ) ")

            Return objSqlQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' The key column is left out of SET and used alone in WHERE. With names ID and NAME, values 5
    ''' and " 'x' ", and key 1, the result is "UPDATE T SET NAME= 'x'  WHERE ID=5".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex As Integer, _
                                          ByVal pintNumberOfColumns As Integer) As String
        Dim intArrayIndex As Integer
        Dim objSqlQuery As StringBuilder

   
        objSqlQuery = New StringBuilder


        Try
            objSqlQuery.Append("UPDATE " & pstrTableName & " SET ")
            Dim intHeaderLength As Integer = objSqlQuery.Length

            For intArrayIndex = 1 To pintNumberOfColumns
                If Not pintUpdateKeyIndex = intArrayIndex Then


                    If objSqlQuery.Length > intHeaderLength Then
                        objSqlQuery.Append(", ")
                    End If
                    objSqlQuery.Append(pstrNames(intArrayIndex) & "=" & pstrValues(intArrayIndex))
                End If
            Next
            objSqlQuery.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))

            Return objSqlQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Counts sqlite_master rows of type table whose name matches without regard to case, so
    ''' "SysInfo" finds SYSINFO. Errors are written to debug output and return False, the same
    ''' result as a missing table.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean

        Dim objCommand As SQLiteCommand
        Dim objValue
        Try
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            objValue = objCommand.ExecuteScalar()
            If objValue Is Nothing Then
                Return False
            End If
            ' The scalar is late-bound, so the count is compared as a number, whatever type the
            ' provider returns.
            If objValue > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Debug.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Debug.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Return False
        Finally
            If objCommand IsNot Nothing Then
                objCommand.Dispose()

            End If
            objCommand = Nothing
            objValue = Nothing
            objCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Passes Nothing as the command, so a temporary command is made and then disposed.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function
    ''' <summary>
    ''' A command passed by the caller is reused and its CommandText is overwritten, and the caller
    ''' still owns it. A command made here is disposed in Finally. Errors are written to debug
    ''' output and return False.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim objCommand As SQLiteCommand
        Try

            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand()
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrInsertQuery
            objCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteInsertQuery : " & ex.Message)
            Debug.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as ExecuteInsertQuery, including who owns the command and how errors are
    ''' reported.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim objCommand As SQLiteCommand
        Try

            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand()
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrUpdateQuery
            objCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteUpdateQuery : " & ex.Message)
            Debug.WriteLine("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Acts only on an open connection. For any other state it falls through and the Boolean
    ''' default, False, is returned. SYSINFO holds the client version and two update times as text
    ''' columns.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand

        Try
            If pobjConnection.State = ConnectionState.Open Then

                If Not DoesTableExist("SysInfo", pobjConnection) Then

                    objCommand = pobjConnection.CreateCommand()
                    objCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                    objCommand.ExecuteNonQuery()
                    objCommand = Nothing


                End If
                Return True
            End If

        Catch ex As Exception
            objCommand = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' OpenDatabase reuses the connection if it is already set, then the first SYSINFO row's
    ''' CLIENTVERSION is read as a Long and returned as text. No row, an error, or a value that
    ''' cannot be converted gives "0".
    ''' </summary>
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String
        Dim objCommand As SQLiteCommand
        Dim objReader As SQLiteDataReader


        Try
            If OpenDatabase(pobjConnection, pstrDataSource) Then
                objCommand = pobjConnection.CreateCommand()
                objCommand.CommandText = " SELECT * FROM SysInfo "
                objReader = objCommand.ExecuteReader()

                If objReader.Read() Then
                    Dim lngData As Long
                    lngData = objReader("CLIENTVERSION")
                    Return CStr(lngData)
                End If
            End If
            Return "0"
        Catch ex As Exception
            Return "0"
        Finally
            If objReader IsNot Nothing Then
                If Not objReader.IsClosed Then
                    ' Any rows left unread are read through before the reader is closed.
                    While objReader.Read()
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If objCommand IsNot Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function
End Class
