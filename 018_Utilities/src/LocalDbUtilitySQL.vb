' Builds SQL text for a local SQL Server Express instance, creates per-user databases and tables
' on demand, and runs the resulting statements. The value formatters turn .NET values and UI
' strings into SQL literals. The query builders splice those literals into CREATE, INSERT and
' UPDATE text, and the Execute methods send that text over a SqlConnection the caller holds.
' Connection strings are assembled from the shared instance name, user name and password fields,
' so these must be set before any connection is made. checkNCreateDataBase makes sure a per-user
' database and its files exist, OpenUserSpecificDatabase connects to it by the same name-plus-id
' rule, and CreateUserSpecificTable adds missing tables. GetFormattedValue works in the other
' direction, turning stored values such as seconds counted from 1980 into display text.
Imports System.Text

<Serializable()> _
Public Class LocalDbUtilitySQL
    ''' <summary>
    ''' Year-first layout used for the SQL date literals built by GetSQLValue and GetSQLDateValue;
    ''' GetSQLITEDateValue writes the same pattern through VB Format.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    Public Shared mstrApplicationPath As String
    ''' <summary>
    ''' Instance name placed after '.\' in connection strings. Empty means the SQLEXPRESS default;
    ''' OpenDatabase lets a non-empty argument override this field, while checkNCreateDataBase reads
    ''' only the field.
    ''' </summary>
    Public Shared mstrLDBInstanceName As String = ""

    ''' <summary>
    ''' Login placed in every connection string built here. It is read and written through
    ''' DataBaseUserName and, being Shared, is seen by all callers.
    ''' </summary>
    Private Shared mstrDatabaseUserName As String = "sa"
    ''' <summary>
    ''' Password paired with the login above in the same connection strings; exposed through
    ''' DataBasePassword.
    ''' </summary>
    Private Shared mstrDatabasePassword As String = "YOUR_DB_PASSWORD"

#Region "Utility Functions"
    ''' <summary>
    ''' Function to Format based on type
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        ' Turns one .NET value into a SQL literal chosen by its runtime type. The input must not
        ' be Nothing, because GetType is called on it; pass DBNull to get NULL. Results for
        ' strings, dates and DBNull carry a leading and trailing space, so they can be
        ' concatenated straight into query text.
        If pobjValue Is System.DBNull.Value Then
            Return " Null "
        Else
            If pobjValue.GetType Is GetType(System.String) Then
                ' Apostrophes are doubled so the text stays one literal: O'Neil is written as
                ' 'O''Neil', wrapped in spaces.
                Return " '" + Replace(CStr(pobjValue), "'", "''") + "' "
            ElseIf pobjValue.GetType Is GetType(System.Int16) Or pobjValue.GetType Is GetType(System.Int32) Or pobjValue.GetType Is GetType(System.Int64) Then
                ' Integral types go out bare, with no quotes or padding.
                Return CStr(pobjValue)
            ElseIf pobjValue.GetType Is GetType(System.DateTime) Then
                ' Invariant culture keeps the separators fixed whatever the machine's regional
                ' settings.
                Return " '" & CDate(pobjValue).ToString(DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture) & "' "
            ElseIf pobjValue.GetType Is GetType(System.Boolean) Then
                ' Booleans become the bit literals 1 and 0.
                Return If(CBool(pobjValue), "1", "0")
            Else
                ' Everything else, Double and Decimal included, uses invariant formatting, so 1.5
                ' is written with a dot even where the local decimal separator is a comma.
                Return Convert.ToString(pobjValue, System.Globalization.CultureInfo.InvariantCulture)
            End If
        End If

    End Function
    ''' <summary>
    ''' Function to Get Formatted String  In double single Quotes for string
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        ' Blank or Nothing input maps to NULL. Any other text is trimmed, upper-cased and
        ' apostrophe-escaped, so " ab'c " becomes 'AB''C' surrounded by spaces. Callers that need
        ' the original case use GetSQLValue instead.
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim() = "" Then
            Return " Null "
        Else
            Return " '" + Replace(pstrValue.Trim().ToUpper, "'", "''") + "' "
        End If
    End Function
    ''' <summary>
    ''' Function to Get Formatted Numeric values 
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        ' Only blank or Nothing text is turned into NULL. Anything else is returned exactly as
        ' passed, untrimmed and unquoted, so the caller must already have a numeric literal.
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim() = "" Then
            Return " Null "
        Else
            Return pstrValue

        End If
    End Function

    ''' <summary>
    ''' Get SQL Date Value
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        ' Parsing follows the current culture's rules, so the same text can be read differently on
        ' machines with different regional settings. Any parse failure is swallowed and falls
        ' through to the NULL at the end.
        Try
            Try

                If pstrValue Is Nothing Then pstrValue = ""
                If pstrValue.Trim = "" Then
                    Return " Null "
                Else

                    ' ToString gets no culture here, so the current culture supplies the time
                    ' separator for the pattern.
                    Return " '" + DateTime.Parse(pstrValue).ToString(DATE_FORMAT) + "' "
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' Reached only when parsing threw.
        Return " Null "
    End Function
    ''' <summary>
    ''' Getting Date Value if null return null "
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String
        ' Unlike GetSQLDateValue, this one needs the input to match day-month-year with dashes and
        ' a 24-hour time exactly. Any other shape throws in ParseExact and yields NULL.
        Try
            Try


                If pstrValue Is Nothing Then pstrValue = ""
                If pstrValue.Trim = "" Then
                    Return " Null "
                Else
                    Dim strDateString As String
                    Dim pdtmDate As DateTime

                    ' The exact pattern and the invariant culture mean there is no locale
                    ' guessing: day and month are taken from fixed positions.
                    pdtmDate = DateTime.ParseExact(pstrValue, "dd-MM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                    strDateString = Format(pdtmDate, "yyyy-MM-dd HH:mm:ss")
                    ' The literal is reordered to year-month-day and, unlike the other helpers, is
                    ' quoted without surrounding spaces.
                    Return String.Concat("'", strDateString, "'")
                End If

            Catch ex As Exception
                Return " Null "
            End Try
        Catch ex As Exception
            Return " Null "
        End Try
    End Function

#End Region


#Region "DataBase Utlities"
    ''' <summary>
    ''' Function to Get Formatted Value
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <param name="pintDataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        ' Turns a stored value into display text according to a ScreensConstants data type.
        ' pintPresion is the number of implied decimal places for doubles. pstrField3 has two
        ' uses: a digit count for doubles and a '|'-separated label list for booleans. Each type
        ' block below runs on its own and writes strValue; a type that none of them matches
        ' returns strValue unassigned.
        Dim strValue As String
        Dim pdtmDate As DateTime
        ' DBNull strings show as empty text.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                strValue = ""
            Else
                strValue = CStr(pobjValue)
            End If
        End If
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' A Nothing number returns "0" at once. DBNull becomes "0" and then goes through the
            ' same formatting as any other value.
            If pobjValue Is Nothing Then
                Return CStr(0)
            ElseIf pobjValue Is DBNull.Value Then
                pobjValue = CStr(0)
            End If
            ' Non-numeric text shows as 0 instead of raising an error.
            If Not (IsNumeric(pobjValue)) Then
                strValue = "0"
            Else
                strValue = pobjValue
            End If
            ' Doubles with a precision are stored as scaled integers. With pintPresion 2, 12345
            ' becomes 123.45. 12300 becomes 123, gains a separator to give "123." and is padded to
            ' "123.00". Zero skips this block and stays "0".
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                Dim pintDivFactor As Double
                Dim iPos As Integer
                ' The current culture's separator is looked up because the division result below
                ' is turned into text with the current culture.
                Dim strSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                If CDbl(strValue) <> 0 Then
                    pintDivFactor = Math.Pow(10, pintPresion)
                    ' Assigning the Double to the String variable converts it with the current
                    ' culture, which is why the separator lookup above uses CurrentInfo.
                    strValue = System.Convert.ToDouble(strValue) / pintDivFactor
                    iPos = strValue.IndexOf(strSeparator)
                    If iPos = -1 Then
                        strValue = strValue & strSeparator
                        iPos = strValue.IndexOf(strSeparator)
                    End If
                    ' Pads out to the separator position plus pintPresion digits. Padding never
                    ' truncates, so a value that already has more digits is left as it is.
                    strValue = strValue.PadRight(iPos + pintPresion + 1, "0"c)

                End If

            ElseIf IsNumeric(pobjValue) Then
                strValue = pobjValue
            End If
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                ' When pstrField3 holds a digit count, FormatNumber renders the double again with
                ' that many decimals and the current culture's grouping, replacing the padding
                ' above. A non-numeric pstrField3 is ignored.
                If strValue.Length > 0 And pstrField3 <> "" Then
                    If IsNumeric(pstrField3) Then strValue = FormatNumber(strValue, Integer.Parse(pstrField3))
                End If
            End If

        End If

        ' All five date types store seconds elapsed since midnight, 1 January 1980, so 86400 shows
        ' as the following day. Zero, negative values and DBNull all show as empty text.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            ' OrElse means the late-bound <= comparison is evaluated only after DBNull has been
            ' ruled out.
            If (pobjValue Is DBNull.Value) OrElse (pobjValue <= 0) Then
                strValue = ""
            Else
                Try
                    pdtmDate = New DateTime(1980, 1, 1)
                    ' A conversion or range failure here is caught below and leaves strValue
                    ' unset.
                    pdtmDate = pdtmDate.AddSeconds(CDbl(pobjValue))

                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        ' Short date layout follows the current culture.
                        strValue = pdtmDate.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        strValue = pdtmDate.ToString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' Converts to local time, turns the result into text through the String
                        ' variable with the current culture, and keeps everything after the first
                        ' space, which is the time portion of the general date text.
                        strValue = pdtmDate.ToLocalTime
                        strValue = strValue.Substring(strValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        strValue = pdtmDate.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strValue = pdtmDate.ToString
                    End If

                Catch ex As Exception

                End Try
            End If
        End If
        ' Expiry dates use the same 1980 base but always print only day, abbreviated month and
        ' year in dd MMM yyyy form. Unlike the block above, there is no check for zero or negative
        ' values.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                strValue = ""
            Else
                Try
                    pdtmDate = New DateTime(1980, 1, 1)
                    pdtmDate = pdtmDate.AddSeconds(CDbl(pobjValue))
                    strValue = pdtmDate.Date.ToString("dd MMM yyyy")
                Catch ex As Exception
                End Try
            End If
        End If
        ' pstrField3 lists display labels separated by '|', and the stored value indexes into that
        ' list. With "No|Yes", 1 or "Y" shows "Yes" and 0 or "N" shows "No"; any other text
        ' returns an empty string at once. An empty pstrField3 skips the block.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> "" Then
                    Dim strArr() As String
                    Dim iValue As Integer
                    strArr = pstrField3.Split("|"c)
                    If IsNumeric(pobjValue) Then
                        iValue = pobjValue
                    Else
                        If CStr(pobjValue).ToUpper() = "N" Then
                            iValue = 0
                        ElseIf CStr(pobjValue).ToUpper = "Y" Then
                            iValue = 1
                        Else
                            Return ""
                        End If
                    End If
                    ' An index outside the label list throws, and the Catch below swallows the
                    ' error.
                    strValue = strArr(iValue)
                End If
            Catch ex As Exception
            End Try
        End If
        Return strValue
    End Function

    ''' <summary>
    ''' Function to Convert To String
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            ' A DBNull input returns an empty string.
            If pobjValue Is System.DBNull.Value Then
                If (pobjValue.GetType Is GetType(System.String)) Or (pobjValue.GetType Is GetType(System.DateTime)) Then
                    Return ""
                ElseIf pobjValue.GetType Is GetType(System.Int16) Or pobjValue.GetType Is GetType(System.Int32) Or pobjValue.GetType Is GetType(System.Int64) Then
                    Return "0"
                Else
                    Return ""
                End If
            Else
                ' Non-null values are converted with CStr, so numbers and dates follow the current
                ' culture and not the invariant formatting that GetSQLValue uses.
                If pobjValue.GetType Is GetType(System.Single) Then
                    Return CStr(pobjValue)
                ElseIf pobjValue.GetType Is GetType(System.Double) Then
                    Return CStr(pobjValue)
                ElseIf pobjValue.GetType Is GetType(System.String) Then
                    Return CStr(pobjValue)
                ElseIf pobjValue.GetType Is GetType(System.Int16) Or pobjValue.GetType Is GetType(System.Int32) Or pobjValue.GetType Is GetType(System.Int64) Then
                    Return CStr(pobjValue)
                ElseIf pobjValue.GetType Is GetType(System.DateTime) Then
                    Return CStr(pobjValue)
                ElseIf pobjValue.GetType Is GetType(System.Boolean) Then
                    ' Booleans are rendered as 1 or 0, matching the bit literals GetSQLValue
                    ' produces.
                    If System.Boolean.Parse(CStr(pobjValue)) = True Then
                        Return "1"
                    Else
                        Return "0"
                    End If
                End If

            End If
        Catch ex As Exception
            ' Failures are only written to the debug output.
            Debug.WriteLine("Error in GetStringValue : " + ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Fucntion to GetStringDate
    ''' </summary>
    ''' <param name="pdblDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String

        Try
            ' Zero and negative counts mean no date and give empty text. Otherwise the value is
            ' seconds after midnight, 1 January 1980, rendered with the current culture; 3600
            ' gives 1:00 on that base day. Overflow past the DateTime range is caught and also
            ' gives empty text.
            If pdblDate <= 0 Then
                Return ""
            Else
                Return (DateAdd(Microsoft.VisualBasic.DateInterval.Second, pdblDate, New DateTime(1980, 1, 1))).ToString

            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        ' Matching ignores case because both sides are upper-cased, and unknown text returns an
        ' empty string. The argument must not be Nothing, since ToUpper is called on it before any
        ' check.
        Dim strBuySell As String = pstrBuySell.ToUpper

        Select Case strBuySell
            Case Constants.General.BUY.ToUpper
                Return Constants.General.BUY_VALUE
            Case Constants.General.SELL.ToUpper
                Return Constants.General.SELL_VALUE
            Case Else
                Return ""
        End Select

    End Function
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        ' Non-numeric ids are rejected before the Select, so only numeric text can map back to the
        ' BUY or SELL label. Any other numeric text returns an empty string.
        If (Not (IsNumeric(pstrBuySellId))) Then Return ""
        Dim strBuySell As String = pstrBuySellId

        Select Case strBuySell
            Case Constants.General.BUY_VALUE
                Return Constants.General.BUY
            Case Constants.General.SELL_VALUE
                Return Constants.General.SELL
            Case Else
                Return ""
        End Select

    End Function


    ''' <summary>
    ''' A new value affects every connection string built afterwards by OpenDatabase and
    ''' checkNCreateDataBase. Connections that are already open keep the credentials they were
    ''' opened with.
    ''' </summary>
    Public Shared Property DataBaseUserName() As String
        Get
            DataBaseUserName = mstrDatabaseUserName
        End Get
        Set(ByVal Value As String)
            mstrDatabaseUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' Same scope as DataBaseUserName: the value is read when connection strings are built, not
    ''' when connections are used.
    ''' </summary>
    Public Shared Property DataBasePassword() As String
        Get
            DataBasePassword = mstrDatabasePassword
        End Get
        Set(ByVal Value As String)
            mstrDatabasePassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Procedure for Open the Database
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrDataSource"></param>
    ''' <param name="pstrAppPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function OpenDatabase(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrDataSource As String, Optional ByVal pstrAppPath As String = "", Optional ByVal pstrLDBInstanceNm As String = "") As Boolean
        ' The database is opened only when the ByRef connection is Nothing or not in the Open
        ' state. An already open connection is left untouched and True is returned. ByRef lets the
        ' caller's variable receive the new connection.
        Dim strLDBInstanceNm As String
        Try
            ' Any state other than Open, including Connecting or Broken, replaces the caller's
            ' object with a fresh SqlConnection.
            If (pobjConnection Is Nothing) OrElse (Not (pobjConnection Is Nothing) AndAlso Not (pobjConnection.State() = ConnectionState.Open)) Then
                pobjConnection = New System.Data.SqlClient.SqlConnection
                ' Instance precedence is the pstrLDBInstanceNm argument first, then the shared
                ' mstrLDBInstanceName, then SQLEXPRESS.
                strLDBInstanceNm = "SQLEXPRESS"
                If (mstrLDBInstanceName.Length > 0) Then strLDBInstanceNm = mstrLDBInstanceName
                If (pstrLDBInstanceNm.Length > 0) Then strLDBInstanceNm = pstrLDBInstanceNm
                ' The server is always the local machine ('.'). Pooling is off, so Close ends the
                ' physical connection instead of returning it to a pool.
                pobjConnection.ConnectionString = "Server=.\" & strLDBInstanceNm & ";" & "Database= " & pstrDataSource & _
                           "; User Id =" & mstrDatabaseUserName & ";password =" & mstrDatabasePassword & ";Pooling =False;"
                pobjConnection.Open()
            End If
            Return True
        Catch ex As Exception
            ' On failure a partly opened connection is closed, the caller's variable is set to
            ' Nothing and the exception is rethrown. Callers therefore get either an open
            ' connection or an exception.
            If Not (pobjConnection Is Nothing) AndAlso Not (pobjConnection.State() = ConnectionState.Closed) Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Debug.WriteLine("Error in LocalDBUtilitySQL OpenDataBase " & ex.Message)
            Debug.WriteLine("Error in LocalDBUtilitySQL OpenDataBase STACK TRAC:- " & ex.StackTrace)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Function to Open User Specific DataBase 
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <param name="pstrDatabaseName"></param>
    ''' <param name="pstrAppPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pstrAppPath As String = "", Optional ByVal pstrLDBInstanceNm As String = "") As Boolean
        Try
            ' Per-user databases are named by appending the user id, so "Trades" and 42 open
            ' "Trades42", the same name checkNCreateDataBase creates. Unlike OpenDatabase, a
            ' failure returns False instead of throwing.
            Return OpenDatabase(pobjConnection, pstrDatabaseName & CStr(plngUserIdForConnection), pstrAppPath, pstrLDBInstanceNm)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Procedure for Create User Specific Table
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <param name="pstrCreateQuery"></param>
    ''' <param name="pstrDatabase"></param>
    ''' <param name="pstrTable"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim strCreateQuery As String

        Try
            ' A connection is opened only when the caller passed Nothing. A connection that is not
            ' Nothing is used as it is, so it needs to be open already.
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then
                    Return False
                End If
            End If
            If Not (pobjConnection Is Nothing) Then
                ' The table is created only when DoesTableExist reports it missing, so repeated
                ' calls create it only once, and an existing table counts as success.
                ' DoesTableExist also returns False on its own errors; in that case a CREATE is
                ' attempted, and if that fails the method returns False.
                If (Not (DoesTableExist(pstrTable, pobjConnection))) Then
                    strCreateQuery = pstrCreateQuery
                    objCmd = pobjConnection.CreateCommand
                    objCmd.CommandText = strCreateQuery
                    objCmd.ExecuteNonQuery()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If objCmd IsNot Nothing Then objCmd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Function to Get the Create Query
    ''' </summary>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrNames"></param>
    ''' <param name="pintNumberOfColumns"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim objsbQuery As System.Text.StringBuilder
        Dim intLoop As Integer
        Try
            objsbQuery = New System.Text.StringBuilder
            objsbQuery.Append("" & " CREATE TABLE " & pstrTableName & " ( ")
            ' Columns are read from index 1 through pintNumberOfColumns, so index 0 of pstrNames
            ' is ignored and the array needs at least pintNumberOfColumns + 1 entries. Each entry
            ' is a full column definition such as "Id INT", and empty entries are skipped. An
            ' out-of-range index is caught and gives an empty string.
            For intLoop = 1 To pintNumberOfColumns
                If pstrNames(intLoop) <> "" Then
                    objsbQuery.Append(pstrNames(intLoop))
                    If intLoop <> pintNumberOfColumns Then
                        objsbQuery.Append(", ")
                    End If
                End If
            Next
            objsbQuery.Append(" ) ")
            Return objsbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Function to Get the Insert Query
    ''' </summary>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrNames"></param>
    ''' <param name="pstrValues"></param>
    ''' <param name="pintNumberOfColumns"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intLoop As Integer
        Dim objsbQuery As System.Text.StringBuilder
        Dim intstart As Integer
        Try
            ' pblnStartFromOne chooses the indexing convention. True reads indices 1 to n; False
            ' reads 0 to n-1 by lowering the last index. With three columns and False, indices 0,
            ' 1 and 2 are used.
            If pblnStartFromOne Then
                intstart = 1
            Else
                intstart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            objsbQuery = New System.Text.StringBuilder
            ' Values are spliced in as given, so each must already be a SQL literal, for example
            ' from GetSQLValue or GetSQLStringValue. Names and values must sit at the same
            ' indices.
            objsbQuery.Append("" & "INSERT INTO " & pstrTableName & " ( ")
            For intLoop = intstart To pintNumberOfColumns
                objsbQuery.Append(pstrNames(intLoop))
                If intLoop <> pintNumberOfColumns Then
                    objsbQuery.Append(", ")
                End If
            Next
            objsbQuery.Append(" ) VALUES ( ")
            For intLoop = intstart To pintNumberOfColumns
                objsbQuery.Append(pstrValues(intLoop))
                If intLoop <> pintNumberOfColumns Then
                    objsbQuery.Append(", ")
                End If
            Next
            objsbQuery.Append(" ) ")
            Return objsbQuery.ToString
        Catch ex As Exception
            ' Any indexing error gives an empty string instead of an exception.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Function to Generate Update Query
    ''' </summary>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrNames"></param>
    ''' <param name="pstrValues"></param>
    ''' <param name="pintUpdateKeyIndex"></param>
    ''' <param name="pintNumberOfColumns"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intLoop As Integer
        Dim objsbQuery As System.Text.StringBuilder
        Dim intstart As Integer

        Try
            ' Uses the same indexing convention as GetInsertQuery. The column at
            ' pintUpdateKeyIndex is left out of SET and used alone in WHERE.
            If pblnStartFromOne Then
                intstart = 1
            Else
                intstart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            objsbQuery = New System.Text.StringBuilder
            objsbQuery.Append("" & "UPDATE " & pstrTableName & " SET ")
            For intLoop = intstart To pintNumberOfColumns
                If pintUpdateKeyIndex <> intLoop Then
                    objsbQuery.Append(pstrNames(intLoop) & "=" & pstrValues(intLoop))
                    ' The comma rule also covers a key in the last column. With columns 1 to 3 and
                    ' key 3, column 2 gets no trailing comma, giving "SET a=x, b=y WHERE c=z". A
                    ' key in the middle is simply skipped between commas.
                    If intLoop <> pintNumberOfColumns AndAlso Not (pintUpdateKeyIndex = pintNumberOfColumns AndAlso intLoop = pintNumberOfColumns - 1) Then
                        objsbQuery.Append(", ")
                    End If
                End If
            Next
            objsbQuery.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            Return objsbQuery.ToString

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Function to Generate Update Query
    ''' </summary>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrNames"></param>
    ''' <param name="pstrValues"></param>
    ''' <param name="pintUpdateKeyIndex"></param>
    ''' <param name="pintNumberOfColumns"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex() As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intLoop As Integer
        Dim objsbQuery As System.Text.StringBuilder
        Dim intstart As Integer
        Dim pobjUpdateIndices As Hashtable
        Try
            objsbQuery = New System.Text.StringBuilder
            pobjUpdateIndices = New Hashtable

            If pblnStartFromOne Then
                intstart = 1
            Else
                intstart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            ' Key indices are loaded into a Hashtable for fast membership tests while SET is
            ' written. A repeated index makes Add throw, which is caught and gives an empty
            ' string.
            For intLoop = 0 To pintUpdateKeyIndex.Length - 1
                pobjUpdateIndices.Add(Integer.Parse(CStr(pintUpdateKeyIndex(intLoop))), pintUpdateKeyIndex(intLoop))
            Next
            objsbQuery.Append("" & "UPDATE " & pstrTableName & " SET ")
            For intLoop = intstart To pintNumberOfColumns
                ' Every column not listed as a key goes into SET.
                If Not pobjUpdateIndices.Contains(intLoop) Then
                    objsbQuery.Append(pstrNames(intLoop) & "=" & pstrValues(intLoop))
                    If intLoop <> pintNumberOfColumns Then
                        objsbQuery.Append(", ")
                    End If
                End If
            Next
            objsbQuery.Append(" WHERE ")
            ' Keys are joined with AND in the order given, so keys {1, 3} produce "WHERE n1=v1 AND
            ' n3=v3".
            For intLoop = 0 To pintUpdateKeyIndex.Length - 1
                If intLoop > 0 Then
                    objsbQuery.Append(" AND ")
                End If
                objsbQuery.Append(pstrNames(Integer.Parse(CStr(pintUpdateKeyIndex(intLoop)))) & "=" & pstrValues(Integer.Parse(CStr(pintUpdateKeyIndex(intLoop)))))
            Next
            Return objsbQuery.ToString

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Function for Check and Create DataBase
    ''' </summary>
    ''' <param name="pstrDataBaseName"></param>
    ''' <param name="pnlgUsID"></param>
    ''' <param name="pstrAppPath"></param>
    ''' <param name="pblnIs_DataBaseCreated"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function checkNCreateDataBase(ByVal pstrDataBaseName As String, ByVal pnlgUsID As Long, ByVal pstrAppPath As String, Optional ByRef pblnIs_DataBaseCreated As Boolean = False, Optional ByVal pblnIncreasedDataBaseSize As Boolean = False) As Boolean
        Dim objsqlcmd As System.Data.SqlClient.SqlCommand
        Dim objsqlconn As System.Data.SqlClient.SqlConnection
        Dim blnDBCreateStatus As Boolean = False
        Dim pobjData As Object
        Dim strDataBaseName As String
        Dim pobjSbQry As New System.Text.StringBuilder
        'Path of the mdf and ldf files
        Dim strLDBInstanceNm As String
        'Support for an instance other than the default one
        strLDBInstanceNm = "SQLEXPRESS"
        ' Only the shared instance field is read here; this method has no per-call override like
        ' the one in OpenDatabase.
        If (mstrLDBInstanceName.Length > 0) Then strLDBInstanceNm = mstrLDBInstanceName


        ' A positive user id adds the id to the database name and to a per-user folder. "Trades",
        ' 42 and "C:\App" give database Trades42 with files C:\App\42\Trades42.mdf and .ldf. Zero
        ' or negative ids use the plain name directly under the application path.
        If (pnlgUsID > 0) Then
            strDataBaseName = pstrDataBaseName & CStr(pnlgUsID)
            pobjSbQry.Append(pstrAppPath).Append("\").Append(pnlgUsID).Append("\").Append(strDataBaseName)
        Else
            strDataBaseName = pstrDataBaseName
            pobjSbQry.Append(pstrAppPath).Append("\").Append(strDataBaseName)
        End If
        Try
            ' Connects to master, because a database cannot be created or dropped from inside
            ' itself. This connection is disposed in Finally.
            objsqlconn = New System.Data.SqlClient.SqlConnection("Server=.\" & strLDBInstanceNm & ";" & "Database= master ;User Id =" & mstrDatabaseUserName & ";password =" & mstrDatabasePassword & ";")
            objsqlcmd = objsqlconn.CreateCommand()

            ' Looks up the name in the sysdatabases catalog, passing it as a parameter.
            objsqlcmd.CommandText = "select Count(*) from sysdatabases where name = @name"
            objsqlcmd.Parameters.AddWithValue("@name", strDataBaseName)
            objsqlcmd.CommandType = CommandType.Text
            objsqlconn.Open()

            pobjData = objsqlcmd.ExecuteScalar()

            If Not (pobjData Is Nothing) Then
                ' A catalog entry counts as usable only when both data and log files are on disk.
                ' The file check also deletes a lone .mdf or .ldf.
                If (pobjData > 0) Then

                    Dim blnDataBaseFileNMeExits As Boolean
                    blnDataBaseFileNMeExits = DoseMDFandLDFFilesExits(pobjSbQry.ToString)
                    If (Not (blnDataBaseFileNMeExits)) Then
                        'Delete the Database
                        Try
                            ' When files are missing, the catalog entry is dropped first so CREATE
                            ' DATABASE can reuse the name. A drop error is ignored and creation is
                            ' still attempted.
                            objsqlcmd.CommandText = " if exists( select name from sysdatabases where name = @name) begin DROP DATABASE [" & strDataBaseName.Replace("]", "]]") & "] end "
                            objsqlcmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Debug.WriteLine("")

                        End Try
                        blnDBCreateStatus = CreateDataBase(objsqlconn, objsqlcmd, strDataBaseName, pobjSbQry.ToString, pblnIncreasedDataBaseSize)
                        ' pblnIs_DataBaseCreated reports that a create was attempted, even if
                        ' CreateDataBase returned False, so callers can tell that a fresh database
                        ' needs its tables set up.
                        pblnIs_DataBaseCreated = True
                    Else
                        blnDBCreateStatus = True
                    End If
                Else
                    ' No catalog entry, so the database is created from scratch.
                    blnDBCreateStatus = CreateDataBase(objsqlconn, objsqlcmd, strDataBaseName, pobjSbQry.ToString, pblnIncreasedDataBaseSize)
                    pblnIs_DataBaseCreated = True
                End If
            Else
                blnDBCreateStatus = False
            End If
        Catch ex As Exception
            ' Any error, including failure to reach the server, ends as False, with details in the
            ' debug output.
            blnDBCreateStatus = False
            Debug.WriteLine(" Error in CheckNCreateDataBase Database Name :  " & strDataBaseName & ", Exception :" & ex.Message())
            Debug.WriteLine(" Error in CheckNCreateDataBase Database Name :  " & strDataBaseName & ", Exception :" & ex.StackTrace())
        Finally
            If Not objsqlcmd Is Nothing Then objsqlcmd.Dispose()
            pobjData = Nothing
            If Not objsqlconn Is Nothing Then objsqlconn.Dispose()
            pobjSbQry = Nothing
        End Try

        Return blnDBCreateStatus

    End Function
    ''' <summary>
    ''' Function to Create DataBase From Exe
    ''' </summary>
    ''' <param name="pobjsqlconn"></param>
    ''' <param name="pobjSqlCmd"></param>
    ''' <param name="pstrDBName"></param>
    ''' <param name="pstrDbFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDataBase(ByRef pobjsqlconn As System.Data.SqlClient.SqlConnection, _
                                         ByRef pobjSqlCmd As System.Data.SqlClient.SqlCommand, _
                                         ByVal pstrDBName As String, ByVal pstrDbFilePath As String, Optional ByVal pblnIncreasedDatabaseSize As Boolean = False)
        ' Declared without a return type, so it returns Object: the boxed Boolean from the inner
        ' block, or Nothing if the outer Catch runs. The command passed in must belong to an open
        ' connection to master, as checkNCreateDataBase provides.
        Try

            Dim objsqlcommand As System.Text.StringBuilder

            Dim blndatabaseCreateStatus As Boolean = False


            objsqlcommand = New System.Text.StringBuilder

            'Check and delete the files if they exist
            Try

                ' Leftover .mdf or .ldf files at the target path are deleted first, since CREATE
                ' DATABASE fails when its file names already exist.
                CheckNDeleteMDFandLDFFiles(pstrDbFilePath)
                ' The database name is bracket-quoted with ']' doubled. The logical names and file
                ' paths are string literals with apostrophes doubled, so unusual characters stay
                ' inside their quotes.
                objsqlcommand.Append("CREATE DATABASE [").Append(pstrDBName.Replace("]", "]]")).Append("]")
                objsqlcommand.Append(" ON ( NAME =").Append("'").Append(pstrDBName.Replace("'", "''")).Append("_dat").Append("'").Append(",")
                objsqlcommand.Append(" FILENAME =").Append("'").Append(pstrDbFilePath.Replace("'", "''")).Append(".mdf").Append("'").Append(",")


                ' SQL Server reads data file sizes without a unit as megabytes: 50, 500 and 10 MB
                ' when the increased size is requested, otherwise 10, 100 and 5 MB.
                If pblnIncreasedDatabaseSize Then

                    objsqlcommand.Append(" SIZE = 50,MAXSIZE = 500,FILEGROWTH = 10 )")
                Else
                    objsqlcommand.Append(" SIZE = 10,MAXSIZE = 100,FILEGROWTH = 5 )")
                End If

                objsqlcommand.Append(" LOG ON").Append("( NAME = ").Append("'").Append(pstrDBName.Replace("'", "''")).Append("_log").Append("'").Append(",")


                ' Log file sizes are 25, 500 and 10 MB when the increased size is requested,
                ' otherwise 10, 100 and 5 MB.
                If pblnIncreasedDatabaseSize Then
                    objsqlcommand.Append(" FILENAME = ").Append("'").Append(pstrDbFilePath.Replace("'", "''")).Append(".ldf").Append("'").Append(",").Append("SIZE = 25MB,MAXSIZE = 500MB,FILEGROWTH = 10MB );")
                Else
                    objsqlcommand.Append(" FILENAME = ").Append("'").Append(pstrDbFilePath.Replace("'", "''")).Append(".ldf").Append("'").Append(",").Append("SIZE = 10MB,MAXSIZE = 100MB,FILEGROWTH = 5MB );")
                End If
                pobjSqlCmd.CommandText = objsqlcommand.ToString()
                pobjSqlCmd.ExecuteNonQuery()
                blndatabaseCreateStatus = True

            Catch ex As Exception
                ' Failure is reported only through the return value; the exception does not
                ' propagate.
                blndatabaseCreateStatus = False
                Debug.WriteLine("Error in Create DataBase " & ex.Message)
                Debug.WriteLine("Error in Create DataBase " & ex.StackTrace())

            Finally
                objsqlcommand = Nothing

            End Try

            Return blndatabaseCreateStatus
        Catch ex As Exception
            Debug.WriteLine("Error while creating Local Database " & ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Delete the MDF and LDF Files
    ''' </summary>
    ''' <param name="pstrDbFilePath"></param>
    ''' <remarks></remarks>
    Private Shared Sub CheckNDeleteMDFandLDFFiles(ByVal pstrDbFilePath As String)
        Try
            'Declare a variable of type FileInfo.
            Dim fiTo As System.IO.FileInfo
            Dim fiFrom As System.IO.FileInfo
            ' Both files share the base path and differ only in extension. Each file is deleted on
            ' its own when present. Errors such as a file held by a running server are logged and
            ' ignored, and the CREATE that follows then fails.
            fiTo = New System.IO.FileInfo(pstrDbFilePath & ".mdf")
            fiFrom = New System.IO.FileInfo(pstrDbFilePath & ".ldf")

            'Delete the files if they exist.
            If fiTo.Exists Then
                fiTo.Delete()
            End If

            If fiFrom.Exists Then
                fiFrom.Delete()
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in CheckNDeleteMDFandLDFFiles " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Function to Check Datafile Exits
    ''' </summary>
    ''' <param name="pstrDbFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function DoseMDFandLDFFilesExits(ByVal pstrDbFilePath As String) As Boolean
        Dim fiTo As System.IO.FileInfo
        Dim fiFrom As System.IO.FileInfo

        Try
            ' True only when both files exist. When exactly one exists it is deleted and False is
            ' returned, so a half-present pair never reaches the create step. No files at all also
            ' gives False, and errors return the default False.
            Dim mdfStatus As Boolean = True
            Dim ldfStatus As Boolean = True
            fiTo = New System.IO.FileInfo(pstrDbFilePath & ".mdf")
            fiFrom = New System.IO.FileInfo(pstrDbFilePath & ".ldf")

            'Check if the file does not already exist.
            If fiTo.Exists = False Then
                mdfStatus = False
            End If

            If fiFrom.Exists = False Then
                ldfStatus = False
            End If

            ' A lone data file is removed.
            If mdfStatus = True AndAlso ldfStatus = False Then
                fiTo.Delete()
                Return False
            End If

            ' A lone log file is removed.
            If mdfStatus = False Then
                If ldfStatus = True Then
                    fiFrom.Delete()
                    Return False
                End If
            End If

            If mdfStatus = False AndAlso ldfStatus = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in DoseMDFandLDFFilesExits " & ex.Message)

        End Try

    End Function
    ''' <summary>
    ''' Function to Check Table Exists
    ''' </summary>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pobjConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As System.Data.SqlClient.SqlConnection) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjRetVal As Object
        Try

            ' The connection must already be open, because this method does not open it. Type 'U'
            ' limits the count to user tables, and the name is passed as a parameter.
            objCmd = pobjConnection.CreateCommand()
            objCmd.CommandText = "SELECT Count(*) FROM SYSOBJECTS WHERE type ='U' AND name=@name"
            objCmd.Parameters.AddWithValue("@name", pstrTableName)
            pobjRetVal = objCmd.ExecuteScalar()
            ' Any error, such as a closed connection, is logged and returned as False, the same
            ' value as for a missing table.
            If (pobjRetVal Is Nothing) Then
                Return False
            Else
                If (pobjRetVal > 0) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Debug.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.DataSource & " " & pobjConnection.Database)
            Debug.WriteLine(ex.Message)
            Debug.WriteLine(ex.StackTrace)
            Return False
        Finally
            If objCmd IsNot Nothing Then objCmd.Dispose()
            objCmd = Nothing
            pobjRetVal = Nothing
            objCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Function to Check Views Exists
    ''' </summary>
    ''' <param name="pstrViewName"></param>
    ''' <param name="pobjConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As System.Data.SqlClient.SqlConnection) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjRetVal As Object
        Try

            ' Same check as DoesTableExist, but type 'V' selects views.
            objCmd = pobjConnection.CreateCommand()
            objCmd.CommandText = "SELECT Count(*) FROM SYSOBJECTS WHERE type ='V' AND name= @name"
            objCmd.Parameters.AddWithValue("@name", pstrViewName)
            pobjRetVal = objCmd.ExecuteScalar()
            If (pobjRetVal Is Nothing) Then
                Return False
            Else
                If (pobjRetVal > 0) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in DoesViewExist : view : " & pstrViewName)
            Debug.WriteLine("Error in DoesViewExist : Connection : " & pobjConnection.DataSource & " " & pobjConnection.Database)
            Debug.WriteLine(ex.Message)
            Return False
        Finally
            If objCmd IsNot Nothing Then objCmd.Dispose()
            objCmd = Nothing
            pobjRetVal = Nothing
            objCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Function to Check Procedure Exists
    ''' </summary>
    ''' <param name="pstrProcedureName"></param>
    ''' <param name="pobjConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DoesProcedureExist(ByVal pstrProcedureName As String, ByRef pobjConnection As System.Data.SqlClient.SqlConnection) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjRetVal As Object
        Try


            objCmd = pobjConnection.CreateCommand()
            ' Uses LIKE, so '%' or '_' in the name act as wildcards, and returns the first
            ' matching object's ID. A positive ID counts as found, and no row gives Nothing and
            ' False.
            objCmd.CommandText = "SELECT ID " & _
                                " FROM SYSOBJECTS " & _
                                " WHERE TYPE like 'P' AND NAME LIKE @name "
            objCmd.Parameters.AddWithValue("@name", pstrProcedureName)
            pobjRetVal = objCmd.ExecuteScalar()
            If (pobjRetVal Is Nothing) Then
                Return False
            Else
                If (pobjRetVal > 0) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in DoesProcedureExist : procedure : " & pstrProcedureName)
            Debug.WriteLine("Error in DoesProcedureExist : Connection : " & pobjConnection.DataSource & " " & pobjConnection.Database)
            Debug.WriteLine(ex.Message)
            Return False
        Finally
            If objCmd IsNot Nothing Then objCmd.Dispose()
            objCmd = Nothing
            pobjRetVal = Nothing
            objCmd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Function to Execute Insert Query
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrInsertQuery"></param>
    ''' <returns>True 

    ''' False </returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        ' Convenience overload that always lets the main overload create its own command.
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function


    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As System.Data.SqlClient.SqlCommand, Optional ByVal isTrade As Boolean = False) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim blnInsertStatus As Boolean = False
        ' This lock serializes every insert on the same connection object. ExecuteUpdateQuery,
        ' GetMaxId and GetMaxRowID lock the same object, so those calls cannot overlap on one
        ' connection.
        SyncLock pobjConnection
            Try
                ' A command supplied by the caller is reused, keeping any parameters or
                ' transaction already attached to it; otherwise a command is created from the
                ' connection.
                If pobjCommand Is Nothing Then
                    objCmd = pobjConnection.CreateCommand
                Else
                    objCmd = pobjCommand
                End If
                objCmd.CommandText = pstrInsertQuery
                ' Only the Closed state triggers Open; a connection in any other state is used as
                ' it is.
                If (pobjConnection.State = ConnectionState.Closed) Then
                    pobjConnection.Open()
                End If

                objCmd.ExecuteNonQuery()
                blnInsertStatus = True
                Return blnInsertStatus
            Catch ex As Exception
                blnInsertStatus = False

                ' An error whose message contains "network", in any case, gets one retry after 10
                ' ms through reinsertOnNWError, and the retry's outcome becomes the result. Every
                ' other error returns False.
                If UCase(ex.Message).IndexOf("NETWORK") > -1 Then
                    Debug.WriteLine("Network error for- " + pstrInsertQuery)
                    Threading.Thread.Sleep(10)
                    blnInsertStatus = reinsertOnNWError(pobjConnection, pstrInsertQuery)
                    Debug.WriteLine("Query executed for Network error ")
                End If


                Debug.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery & ex.Message)

            Finally
                If objCmd IsNot Nothing Then objCmd.Dispose()

            End Try
        End SyncLock
        Return blnInsertStatus
    End Function


    ''' <summary>
    ''' This method is resposible for the re insert the network error . 
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrInsertQuery"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function reinsertOnNWError(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim blnInsertStatus As Boolean = False
        Try

            ' Makes a single retry with a fresh command on the same connection, reopening it if
            ' Closed. It runs while ExecuteInsertQuery still holds the connection lock, so no
            ' other locked call can interleave. Errors end as False without logging.
            objCmd = pobjConnection.CreateCommand
            objCmd.CommandText = pstrInsertQuery
            If (pobjConnection.State = ConnectionState.Closed) Then
                pobjConnection.Open()
            End If
            objCmd.ExecuteNonQuery()
            blnInsertStatus = True

        Catch ex As Exception
            blnInsertStatus = False
        End Try
        Return blnInsertStatus
    End Function


    Public Shared Sub CopyMastersTables(ByVal pobjMastersDetails() As String, ByVal pobjTableData As ArrayList)
        Dim strSourceDb As String = pobjMastersDetails(0)
        Dim strDestDb As String = pobjMastersDetails(1)

    End Sub
    ''' <summary>
    ''' Function to Get Modified Table Query.
    ''' </summary>
    ''' <param name="pstrCreateQuery"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTableStructure(ByVal pstrCreateQuery As String) As String()
        Dim strCreateQuery As String
        strCreateQuery = pstrCreateQuery
        ' Drops everything up to and including the first '(' and then the final character, which
        ' should be the closing ')', and splits the rest on commas. "CREATE TABLE T (a INT,b INT)"
        ' yields "a INT" and "b INT". Text without '(' keeps everything except its last character,
        ' because IndexOf returns -1.
        strCreateQuery = strCreateQuery.Remove(0, strCreateQuery.IndexOf("(") + 1)
        strCreateQuery = strCreateQuery.Remove(strCreateQuery.Length - 1, 1)
        Return strCreateQuery.Split(","c)
    End Function
    ''' <summary>
    ''' Function to Get Modified Table Query.
    ''' </summary>
    ''' <param name="pstrCreateQuery"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ModifiedCreateQuery(ByVal pstrCreateQuery As String) As String
        Dim strCreateQuery As String
        Dim strArrQuery() As String
        Dim strDef As String
        Dim strLoop As String
        Dim objDefinition As String()
        Dim strDefinition As String
        Dim intLoop As Integer
        Dim intLoop1 As Integer
        Dim intTypeLoop As Integer

        Dim pobj As New System.Text.StringBuilder

        ' Keeps the prefix up to and including the first '(' and rewrites each column's declared
        ' type as a SQL Server type. Column definitions must not contain commas themselves, since
        ' the body is split on commas.
        pobj.Append(pstrCreateQuery.Substring(0, pstrCreateQuery.IndexOf("(") + 1))
        strCreateQuery = pstrCreateQuery.Remove(0, pstrCreateQuery.IndexOf("(") + 1)
        strCreateQuery = strCreateQuery.Remove(strCreateQuery.Length - 1, 1)
        strArrQuery = strCreateQuery.Split(","c)
        For intLoop = 0 To strArrQuery.Length - 1
            strLoop = strArrQuery(intLoop).Trim
            ' Splitting on single spaces leaves empty tokens where spaces repeat. When the second
            ' token is empty, the first non-empty later token is taken as the type. Each
            ' definition needs at least two tokens, or the index below throws and nothing here
            ' catches it.
            objDefinition = strLoop.Split(" "c)
            strDef = objDefinition(0)
            strDefinition = objDefinition(1)
            If strDefinition.Trim.Length = 0 Then
                For intLoop1 = 2 To objDefinition.Length - 1
                    strDefinition = objDefinition(intLoop1).Trim
                    If strDefinition.Trim.Length > 0 Then
                        Exit For
                    End If
                Next

            End If
            Dim strType As String = ""

            ' INT as a prefix, which also covers INTEGER, becomes INT. LONG or BIGINT as a prefix,
            ' and exactly DECIMAL, become BIGINT. A VARCHAR prefix, STRING or CHAR become
            ' VARCHAR(350). DATETIME stays as it is, and BOOLEAN becomes VARCHAR(250). A type that
            ' matches none of these is written as empty.
            If strDefinition.Trim.ToUpper.StartsWith("INT") Then
                strType = " INT "
            ElseIf strDefinition.Trim.ToUpper.StartsWith("LONG") OrElse strDefinition.Trim.ToUpper.StartsWith("BIGINT") OrElse strDefinition.Trim.ToUpper = "DECIMAL" Then
                strType = " BIGINT "
            ElseIf strDefinition.Trim.ToUpper.StartsWith("VARCHAR") OrElse strDefinition.Trim.ToUpper = "STRING" OrElse strDefinition.Trim.ToUpper = "CHAR" Then
                strType = " VARCHAR(350) "
            ElseIf strDefinition.Trim.ToUpper = "DATETIME" Then
                strType = " DATETIME "

            ElseIf strDefinition.Trim.ToUpper = "BOOLEAN" Then
                strType = " VARCHAR(250) "
            ElseIf strDefinition.Trim.ToUpper.StartsWith("KEY") Then
                For intTypeLoop = 1 To objDefinition.Length - 1
                    strType += objDefinition(intTypeLoop)
                Next
            End If
            ' For example, "(Id LONG, Name STRING)" becomes "(Id BIGINT, Name VARCHAR(350))",
            ' apart from extra spaces.
            pobj.Append(strDef)
            pobj.Append(" ")
            pobj.Append(strType)
            pobj.Append(" , ")
        Next
        ' Removes the ", " of the last " , " separator before the closing parenthesis.
        pobj.Remove(pobj.Length - 2, 2)
        pobj.Append(")")
        Return pobj.ToString()
    End Function
    ''' <summary>
    ''' Function to Execute Update Query
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrUpdateQuery"></param>
    ''' <param name="pobjCommand"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As System.Data.SqlClient.SqlCommand) As Boolean
        Try
            Dim objCmd As System.Data.SqlClient.SqlCommand
            ' Locks the same connection object as ExecuteInsertQuery. Unlike that method, it never
            ' opens the connection and never retries, so the connection must already be open. Any
            ' error is logged and returned as False.
            SyncLock pobjConnection
                If (pobjCommand Is Nothing) Then
                    objCmd = pobjConnection.CreateCommand

                Else
                    objCmd = pobjCommand
                End If
                objCmd.CommandText = pstrUpdateQuery
                objCmd.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Debug.WriteLine("Error in ExecuteUpdateQuery : " & ex.Message)
            Return False
        End Try
    End Function


    Private Shared Function GetsqlVersion(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrDataSource As String) As String
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjsqlDtReader As System.Data.SqlClient.SqlDataReader
        Try
            ' Opens the data source through OpenDatabase when needed, then reads CLIENTVERSION
            ' from the first SysInfo row. No row, a failed open or any error all give "0". The
            ' reader is closed in Finally, even after the early return.
            SyncLock pobjConnection
                If (OpenDatabase(pobjConnection, pstrDataSource)) Then
                    objCmd = pobjConnection.CreateCommand
                    objCmd.CommandText = " SELECT * FROM SysInfo "
                    pobjsqlDtReader = objCmd.ExecuteReader
                    If pobjsqlDtReader.Read() Then
                        Dim pintSqlversion As Long
                        pintSqlversion = pobjsqlDtReader("CLIENTVERSION")
                        Return CStr(pintSqlversion)
                    End If
                End If
            End SyncLock
            Return "0"
        Catch ex As Exception
            Return "0"
        Finally
            If pobjsqlDtReader IsNot Nothing Then
                pobjsqlDtReader.Close()
                pobjsqlDtReader = Nothing
            End If
            If objCmd IsNot Nothing Then
                objCmd = Nothing
            End If

        End Try
    End Function
    ''' <summary>
    ''' Function to Get Maximum Id From Table
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxId(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjRetVal As Object
        Try
            SyncLock pobjConnection
                objCmd = pobjConnection.CreateCommand()
                ' Table and column names are written into the text as given. An empty table gives
                ' NULL and therefore 0. Errors, including a maximum too large for Integer, give
                ' -1.
                objCmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
                pobjRetVal = objCmd.ExecuteScalar()
                If Not (pobjRetVal Is Nothing) AndAlso Not (pobjRetVal Is DBNull.Value) Then
                    Return CInt(pobjRetVal)
                Else
                    Return 0
                End If
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Function to Get Rowid
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="pstrTableName"></param>
    ''' <param name="pstrColumnName"></param>
    ''' <param name="plngMarketWatchId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        Dim objCmd As System.Data.SqlClient.SqlCommand
        Dim pobjRetVal As Object
        Try
            SyncLock pobjConnection
                objCmd = pobjConnection.CreateCommand()
                ' Same as GetMaxId, but only over rows whose Constants.MarketWatchTokenBean.f_MwId
                ' column equals plngMarketWatchId. It returns 0 when no row matches and -1 on
                ' error.
                objCmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " & _
                                     Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
                pobjRetVal = objCmd.ExecuteScalar()
                If Not (pobjRetVal Is Nothing) AndAlso Not (pobjRetVal Is DBNull.Value) Then
                    Return CInt(pobjRetVal)
                Else
                    Return 0
                End If
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function


#End Region

End Class
