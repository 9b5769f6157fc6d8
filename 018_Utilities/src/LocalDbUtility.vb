' Turns raw values into SQLite literal text, turns stored numbers back into display text, and
' opens, inspects and writes local SQLite database files. The literal helpers produce quoted or
' bare fragments, and GetInsertQuery and GetUpdateQuery paste value text unchanged, so values must
' reach them already made into literals by those helpers. Dates are held as counts of seconds
' after midnight, 1 January 1980, and decoded by GetFormattedValue and GetStringDate.
' OpenUserSpecificDatabase copies a template file into a per-user folder and then calls
' OpenDatabase, which can add the SysInfo table. The execute, max-id and SysInfo helpers lock on
' the connection object, so calls that share one connection run one at a time.
Imports System.data
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports ScreensConstants

''' <summary>
''' Every member is Shared, so callers use the class name and never need an instance; no instance
''' fields exist for the Serializable mark to carry.
''' </summary>
<Serializable()> Public Class LocalDbUtility

    ''' <summary>
    ''' Year-first text with a 24-hour clock, so dates written through GetSQLDateValue sort
    ''' correctly as plain text.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Builds a SQL literal from a database-typed value by testing its exact runtime type. Types
    ''' outside String, the three integer sizes and DateTime, such as Double or Boolean, reach the
    ''' end without a Return, so the caller gets Nothing.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        ' A database null becomes the bare keyword Null, padded with spaces so it can be joined
        ' straight into a statement.
        If pobjValue Is DBNull.Value Then
            Return " Null "
        End If

        If pobjValue.GetType Is GetType(String) Then
            ' Doubling each single quote keeps the text inside one literal: O'Neil becomes
            ' 'O''Neil' with spaces around it.
            Return " '" & Replace(pobjValue, "'", "''") & "' "
        ElseIf pobjValue.GetType Is GetType(Int16) Or pobjValue.GetType Is GetType(Int32) Or pobjValue.GetType Is GetType(Int64) Then
            ' The integer is turned into text by implicit conversion, so 42 gives "42", without
            ' the padding spaces the other branches add.
            Return pobjValue
        ElseIf pobjValue.GetType Is GetType(System.DateTime) Then
            ' The date is joined using the default conversion of the current culture, not
            ' DATE_FORMAT, so its text form depends on regional settings.
            Return " '" & pobjValue & "' "
        Else

        End If

    End Function

    ''' <summary>
    ''' Makes an upper-case text literal from user input. Nothing counts as empty, and empty or
    ''' whitespace-only text gives Null rather than an empty string, so "  o'k " becomes 'O''K' with
    ''' spaces around it.
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then
            pstrValue = ""
        End If

        If pstrValue.Trim = "" Then
            Return " Null "
        End If

        Return " '" & pstrValue.Trim.ToUpper.Replace("'", "''") & "' "

    End Function

    ''' <summary>
    ''' GetSQLStringValue keeping the text's case: the trimmed text quoted with its single quotes
    ''' doubled; Nothing or blank gives '' (a removed shortcut is read back as text).
    ''' </summary>
    Public Shared Function GetSQLStringValue1(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then pstrValue = ""

        ' The text keeps its case and loses only outer spaces: " Ab'c " gives 'Ab''c' with spaces
        ' around it.
        Return " '" & pstrValue.Trim.Replace("'", "''") & "' "

    End Function

    ''' <summary>
    ''' Blank or Nothing gives Null. Any other text is handed to FormatNumericLiteral untrimmed, and
    ''' that parse accepts surrounding spaces, so " 12 " passes through as written.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then
            pstrValue = ""
        End If

        If pstrValue.Trim = "" Then
            Return " Null "
        End If

        Return FormatNumericLiteral(pstrValue)

    End Function

    ''' <summary>
    ''' Returns the text bare when it parses as an invariant-culture number (dot for decimals,
    ''' optional sign and exponent, no group separators), else as a quoted text literal. "1.5e3"
    ''' stays 1.5e3, "1,234" becomes '1,234', and "a'b" becomes 'a''b'. Quoting the failures keeps
    ''' non-numeric input from becoming bare SQL.
    ''' </summary>
    Private Shared Function FormatNumericLiteral(ByVal pstrValue As String) As String
        Dim _dblValue As Double
        If Double.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, _dblValue) Then
            Return pstrValue
        End If
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Reads date text in the current culture and rewrites it in DATE_FORMAT inside quotes. Blank
    ''' or Nothing gives Null.
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        Try
            Try
                If pstrValue Is Nothing Then
                    pstrValue = ""
                End If

                If pstrValue.Trim = "" Then
                    Return " Null "
                End If

                Return " '" & Date.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
            Catch ex As Exception
                ' Text that does not parse as a date is quoted as it stands by GetSQLValue, so the
                ' value is stored as written instead of being dropped.
                Return LocalDbUtility.GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception
        End Try

        ' Reached only when the fallback in the inner Catch itself throws; every other path has
        ' already returned.
        Return " Null "
    End Function


    ''' <summary>
    ''' Rewrites text in exactly day-month-year order with a 24-hour time into a year-first quoted
    ''' literal. Unlike GetSQLDateValue, the literal has no padding spaces.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String

        Try

            Try
                If pstrValue Is Nothing Then
                    pstrValue = ""
                End If

                If pstrValue.Trim = "" Then
                    Return " Null "
                End If

                ' ParseExact needs the full pattern: two-digit day and month, dashes, and seconds.
                ' Text with slashes or without seconds throws here and goes to the Catch.
                Dim xDate As Date = Date.ParseExact(pstrValue, "dd-MM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                Return "'" & Format(xDate, "yyyy-MM-dd HH:mm:ss") & "'"

            Catch ex As Exception
                ' Text that fails the exact pattern is quoted as it stands through GetSQLValue
                ' instead of being turned into Null.
                Return LocalDbUtility.GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception
            ' Only a failure inside the fallback itself reaches this outer handler.
            Return " Null "
        End Try


    End Function

    ''' <summary>
    ''' Turns a stored value into display text according to the data type code. The type checks are
    ''' separate If blocks, so only the matching block sets the result; a type code that matches
    ''' none returns Nothing. pstrField3 is reused: for doubles it is a count of decimal places, and
    ''' for booleans it is a list of labels separated by "|".
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String

        Dim _strToReturn As String

        ' For text, a database null shows as empty and any other value is shown through its string
        ' conversion.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                _strToReturn = ""
            Else
                _strToReturn = pobjValue
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' A missing value returns "0" at once, skipping the precision and decimal-place
            ' formatting below.
            If pobjValue Is Nothing Then
                Return "0"
            End If

            If pobjValue Is DBNull.Value Then
                pobjValue = "0"
            End If

            ' A null or non-numeric value shows as zero, so the arithmetic below only ever sees
            ' numeric text.
            If Not IsNumeric(pobjValue) Then
                _strToReturn = "0"
            Else
                _strToReturn = pobjValue
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                ' Zero is skipped, so it stays "0" and is not padded to "0.00".
                If CDbl(_strToReturn) <> 0 Then
                    Dim _intDecimalFactor As Double
                    ' The factor is 10 to the power of the precision: precision 2 gives 100, so a
                    ' stored 12345 shows as 123.45.
                    _intDecimalFactor = Math.Pow(10, pintPresion)
                    ' The quotient is converted to text, read back as a Double, and stored as text
                    ' again, leaving _strToReturn as the quotient in current-culture format.
                    _strToReturn = Double.Parse(Convert.ToDouble(_strToReturn) / _intDecimalFactor)
                    Dim _intIndex As Integer
                    ' The separator must come from the same culture that formatted the quotient,
                    ' or IndexOf below will not find it.
                    Dim _strSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                    _intIndex = _strToReturn.IndexOf(_strSeparator)
                    ' A whole quotient has no separator, so one is added to give PadRight a
                    ' position to count from: 1200 at precision 2 gives "12", then "12".
                    If _intIndex = -1 Then
                        _strToReturn = _strToReturn + _strSeparator
                        _intIndex = _strToReturn.IndexOf(_strSeparator)
                    End If
                    ' Pads to the separator position plus the precision plus one: "12." has its
                    ' separator at 2, so it is padded to 5 characters, "12.00". Extra decimals are
                    ' never cut, because PadRight only lengthens.
                    _strToReturn = _strToReturn.PadRight(_intIndex + pintPresion + 1, "0")
                End If
            Else
                If IsNumeric(pobjValue) Then _strToReturn = pobjValue
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                ' The VB "=" treats Nothing as equal to "", so a missing pstrField3 also skips
                ' this formatting.
                If _strToReturn.Length > 0 And Not pstrField3 = "" Then
                    If IsNumeric(pstrField3) Then
                        ' Applies the requested number of decimals, with grouping and sign style
                        ' from regional settings: "1234.5" with "2" can give "1,234.50".
                        _strToReturn = FormatNumber(_strToReturn, Integer.Parse(pstrField3), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    End If
                End If
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME _
            Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then

            ' OrElse stops at a database null before the late-bound comparison with zero runs.
            ' Zero and negative counts show as empty.
            If pobjValue Is DBNull.Value OrElse pobjValue <= 0 Then
                _strToReturn = ""
            Else
                Try
                    Dim _lngStartDate As New Date(1980, 1, 1)
                    Dim _lngMyDate As Date
                    ' The value is a count of seconds past the 1980 base: 90061 seconds is one
                    ' day, one hour, one minute and one second past it. A count too large for Date
                    ' throws, and the empty Catch leaves the result Nothing.
                    _lngMyDate = _lngStartDate.AddSeconds(pobjValue)

                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        _strToReturn = _lngMyDate.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        _strToReturn = _lngMyDate.ToString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' ToLocalTime treats this date as UTC and shifts it by the machine's
                        ' offset, so TIME shows a local clock time. The DATE and DATE_TIME
                        ' branches do not apply that shift.
                        _strToReturn = _lngMyDate.ToLocalTime
                        ' Keeps the text after the first space, which is the time part in cultures
                        ' that put a space between date and time. With no space, IndexOf gives -1
                        ' and the whole text is kept.
                        _strToReturn = _strToReturn.Substring(_strToReturn.IndexOf(" ") + 1)

                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        _strToReturn = _lngMyDate.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        _strToReturn = _lngMyDate.ToString
                    End If
                Catch ex As Exception

                End Try

            End If
        End If

        ' An expiry has no check for zero or below, so a count of zero shows the base date itself.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                _strToReturn = ""
            Else
                Try
                    Dim _lngStartDate As New Date(1980, 1, 1)
                    Dim _lngMyDate As Date
                    _lngMyDate = _lngStartDate.AddSeconds(pobjValue)

                    ' Only the date part is kept. Converting a Date whose time is midnight to text
                    ' in VB gives only the date, with no time.
                    _strToReturn = _lngMyDate.Date

                Catch ex As Exception

                End Try

            End If
        End If

        ' Maps a stored flag to one of the labels in pstrField3. Numbers are used as a label
        ' index, N and Y map to 0 and 1, and any other text returns "". With "No|Yes", the value Y
        ' shows "Yes".
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Dim _strItems() As String
            Dim _intSelectedOption As Integer
            Try
                If Not pstrField3 = "" Then
                    _strItems = pstrField3.Split("|")


                    If IsNumeric(pobjValue) Then
                        ' A number picks its label by position, so 2 picks the third label. An
                        ' index outside the list throws, and the empty Catch leaves the result
                        ' Nothing.
                        _intSelectedOption = pobjValue
                    Else
                        If CStr(pobjValue).ToUpper = "N" Then
                            _intSelectedOption = 0
                        ElseIf CStr(pobjValue).ToUpper = "Y" Then
                            _intSelectedOption = 1
                        Else

                            Return ""
                        End If
                    End If


                    _strToReturn = _strItems(_intSelectedOption)
                End If
            Catch ex As Exception

            End Try

        End If

        Return _strToReturn
    End Function

    ''' <summary>
    ''' Renders a data-reader value as plain text for the comma-joined rows built in
    ''' FetchAllRowFromTable. Values of types not listed, such as Double, reach the end with no
    ''' Return and give Nothing. A Nothing argument throws at GetType, is logged, and also gives
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try

            ' DBNull.Value is of type DBNull, so neither type test inside this block matches, and
            ' a database null comes back as "" through the Else.
            If pobjValue Is DBNull.Value Then
                If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(System.DateTime) Then
                    Return ""
                ElseIf pobjValue.GetType Is GetType(Int16) Or pobjValue.GetType Is GetType(Int32) Or pobjValue.GetType Is GetType(Int64) Then
                    Return "0"
                Else
                    Return ""

                End If
            Else

                If pobjValue.GetType Is GetType(String) Then
                    Return pobjValue
                ElseIf pobjValue.GetType Is GetType(Int16) Or pobjValue.GetType Is GetType(Int32) Or pobjValue.GetType Is GetType(Int64) Then
                    Return pobjValue
                ElseIf pobjValue.GetType Is GetType(System.DateTime) Then
                    Return pobjValue
                ElseIf pobjValue.GetType Is GetType(Boolean) Then
                    ' The Boolean is converted to text and parsed again, and a true value is
                    ' written as "1", so flags leave as digits.
                    If Boolean.Parse(pobjValue) Then
                        Return "1"
                    Else
                        Return "0"
                    End If
                Else

                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetStringValue : " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Turns a count of seconds past the 1980 base into the date and time text of the current
    ''' culture. Zero and below give ""; 3600 gives one hour past the base midnight. A count too
    ''' large for Date is caught and also gives "".
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String

        Try
            If pdblDate <= 0 Then
                Return ""
            End If

            Return DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1)).ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' An expiry held as seconds since 1 January 1980, or since 1 January 1970 with
    ''' pblnFrom1970 (the count BSE uses), as text in StockConstants.EXPIRY_DATE_FORMAT.
    ''' </summary>
    Public Shared Function ConvertLongToStringDate(ByVal pdblSeconds As Double, Optional ByVal pblnFrom1970 As Boolean = False) As String

        Dim ldteBase As Date = New Date(1980, 1, 1)
        If pblnFrom1970 Then ldteBase = New Date(1970, 1, 1)

        ' There is no guard here: zero formats the chosen base itself, and an out-of-range count
        ' throws to the caller.
        Return Format(ldteBase.AddSeconds(pdblSeconds), Constants.StockConstants.EXPIRY_DATE_FORMAT)

    End Function

    ''' <summary>
    ''' Compares without regard to case against the buy and sell names and returns the matching id,
    ''' or "" for anything else. pstrBuySell must not be Nothing, because ToUpper is called on it
    ''' unguarded.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Dim _strCompare As String

        _strCompare = pstrBuySell.ToUpper

        If _strCompare = Constants.General.BUY.ToUpper Then
            Return Constants.General.BUY_VALUE
        ElseIf _strCompare = Constants.General.SELL.ToUpper Then
            Return Constants.General.SELL_VALUE
        Else
            Return ""

        End If

    End Function

    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String

        ' Text that is not numeric returns "" before the Select, so only numeric ids are looked
        ' up.
        If Not IsNumeric(pstrBuySellId) Then
            Return ""
        End If
        Select Case pstrBuySellId
            Case Constants.General.BUY_VALUE

                Return Constants.General.BUY

            Case Constants.General.SELL_VALUE

                Return Constants.General.SELL

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Lists every schema object except sysinfo, matched without regard to case, as name, dash,
    ''' creation SQL, dash, type joined into one string. Any error while reading is logged and ends
    ''' the loop, and the entries read so far are returned.
    ''' </summary>
    Public Shared Function GetDataBaseDetails(ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim _oResult As New ArrayList()
        Dim _strDetails() As String
        Dim _objSqliteDataReader As SQLiteDataReader
        Dim _objSqliteCommand As New SQLiteCommand

        Try


            _objSqliteCommand.Connection = pobjConnection
            _objSqliteCommand.CommandType = CommandType.Text
            _objSqliteCommand.CommandText = "SELECT name,sql,type FROM sqlite_master " & _
                                            " where upper(name) <> upper('sysinfo')"
            _objSqliteDataReader = _objSqliteCommand.ExecuteReader()
            While (_objSqliteDataReader.Read())
                ' ReDim gives a fresh five-slot array for each row; the dashes in slots 1 and 3
                ' separate the three fields, as in Orders-CREATE TABLE ...-table.
                ReDim _strDetails(4)
                _strDetails(0) = _objSqliteDataReader.GetString(0)
                _strDetails(1) = "-"
                _strDetails(2) = _objSqliteDataReader.GetString(1)
                _strDetails(3) = "-"
                _strDetails(4) = _objSqliteDataReader.GetString(2)

                _oResult.Add(String.Concat(_strDetails))
            End While

        Catch ex As Exception
            Debug.WriteLine("Error while fetching Master Database Details " & ex.Message)
        Finally
            ' The reader is still Nothing when ExecuteReader failed, so the check keeps Finally
            ' from throwing over the original error.
            If Not _objSqliteDataReader Is Nothing Then
                _objSqliteDataReader.Close()
                _objSqliteDataReader = Nothing
            End If
            _objSqliteCommand = Nothing
        End Try

        Return _oResult
    End Function

    ''' <summary>
    ''' Reads every row of a table into a comma-joined string per row, with values rendered by
    ''' GetStringValue. Unlike GetDataBaseDetails, a query error is passed on to the caller after
    ''' the reader is closed.
    ''' </summary>
    Public Shared Function FetchAllRowFromTable(ByVal pstrTableName As String, ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim _objSqliteDataReader As SQLiteDataReader
        Dim _objSqliteCommand As SQLiteCommand
        Dim _intColumnIndex As Integer
        Dim _intFieldCount As Integer
        Dim _intReverseLoopCounter As Integer

        Dim _oResult As New ArrayList()
        Try
            _objSqliteCommand = New SQLiteCommand
            _objSqliteCommand.Connection = pobjConnection
            _objSqliteCommand.CommandType = CommandType.Text
            _objSqliteCommand.CommandText = "Select * from " & pstrTableName

            _objSqliteDataReader = _objSqliteCommand.ExecuteReader

            _intFieldCount = _objSqliteDataReader.FieldCount

            While (_objSqliteDataReader.Read())
                Dim _stbRow As New Text.StringBuilder
                ' Despite the names, the counter rises from 0: with three fields, _intColumnIndex
                ' goes 3, 2, 1, 0 while the counter goes 0, 1, 2, 3. Columns are therefore read
                ' left to right and the loop stops once the counter reaches the field count.
                _intColumnIndex = _intFieldCount
                _intReverseLoopCounter = _intFieldCount - _intColumnIndex
                Try
                    While (Not _intReverseLoopCounter = _intFieldCount)
                        Try
                            ' A value that GetStringValue cannot render appends nothing, but the
                            ' comma is still added, so the empty field keeps later columns in
                            ' their positions.
                            _stbRow.Append(LocalDbUtility.GetStringValue(_objSqliteDataReader.Item(_intReverseLoopCounter)))
                            _stbRow.Append(",")
                        Catch ex As Exception
                        End Try
                        _intColumnIndex -= 1
                        _intReverseLoopCounter = _intFieldCount - _intColumnIndex
                    End While
                Catch ex As Exception

                End Try

                ' Drops the trailing comma. A row with no columns leaves the builder empty and is
                ' not added.
                If _stbRow.Length > 0 Then
                    _stbRow.Remove(_stbRow.Length - 1, 1)
                    _oResult.Add(_stbRow.ToString)
                End If

            End While
        Catch ex As Exception
            Throw
        Finally
            If Not _objSqliteDataReader Is Nothing Then
                _objSqliteDataReader.Close()
                _objSqliteDataReader = Nothing
            End If
            _objSqliteCommand = Nothing
        End Try

        Return _oResult

    End Function

    ''' <summary>
    ''' Builds one INSERT for a comma-joined row, such as a row from FetchAllRowFromTable.
    ''' pstrColumnStructure holds one "name type ..." definition per column in row order. With
    ''' columns "Id INTEGER" and "Name  VARCHAR(20)", and row "5,O'Hara", the result is " Insert
    ''' into T ( Id,Name ) Values ( 5,'O''Hara' );".
    ''' </summary>
    Public Shared Function CreateInsertQueryForMigration(ByVal pstrTableName As String, ByVal pstrColumnStructure() As String, ByVal pstrRowData As String) As String
        Dim _stbQuery As New Text.StringBuilder
        Dim _stbRowValues As New Text.StringBuilder
        Dim _strRowElement As String
        Dim _strRowElements() As String
        Dim _strElementNameAndDataType() As String
        Dim _strElementName As String
        Dim _strElementDataType As String
        Dim _intRowColumnLoopCounter As Integer
        Dim _strElementNameAndDataTypeConcat As String
        Dim _intRowColumnLoopCounterInner As Integer
        Dim _intRowColumnBoundry As Integer
        ' Row values pair with columns by position. A row with fewer fields than there are columns
        ' throws on the index below, because this method has no handler.
        _strRowElements = pstrRowData.Split(",")

        _stbQuery.Append(" Insert into ")
        _stbQuery.Append(pstrTableName)
        _stbQuery.Append(" ( ")

        For _intRowColumnLoopCounter = 0 To pstrColumnStructure.Length() - 1
            _strElementNameAndDataTypeConcat = pstrColumnStructure(_intRowColumnLoopCounter).Trim()
            ' Splitting on single spaces turns a double space into an empty token: "Name
            ' VARCHAR(20)" gives Name, "", VARCHAR(20). Each definition needs at least two tokens,
            ' or index 1 below throws.
            _strElementNameAndDataType = _strElementNameAndDataTypeConcat.Trim().Split(" ")
            _strElementName = _strElementNameAndDataType(0)
            _strElementDataType = _strElementNameAndDataType(1)

            ' When the second token is empty, the type is taken from the first later token that is
            ' not empty.
            If _strElementDataType.Trim().Length() = 0 AndAlso _strElementNameAndDataType.Length() > 1 Then
                For _intRowColumnLoopCounterInner = 2 To _strElementNameAndDataType.Length - 1
                    _strElementDataType = _strElementNameAndDataType(_intRowColumnLoopCounterInner)
                    If _strElementDataType.Trim().Length() > 0 Then
                        Exit For
                    End If
                Next

            End If
            _stbQuery.Append(_strElementName)
            _stbQuery.Append(",")

            ' A type that FormatValueAsPerDataType does not know gives Nothing, which appends
            ' nothing and leaves an empty slot between the commas.
            _stbRowValues.Append(FormatValueAsPerDataType(_strElementDataType, _strRowElements(_intRowColumnLoopCounter)))
            _stbRowValues.Append(",")
        Next

        ' Removes the trailing comma left by the loop in both the column list and the values list.
        _stbQuery.Remove(_stbQuery.Length - 1, 1)
        _stbRowValues.Remove(_stbRowValues.Length - 1, 1)

        _stbQuery.Append(" ) Values ( ")
        _stbQuery.Append(_stbRowValues.ToString)
        _stbQuery.Append(" );")

        Return _stbQuery.ToString
    End Function

    ''' <summary>
    ''' Maps a source type name to a column type for SQLite: INT and LONG or BIGINT prefixes give
    ''' INT and BIGINT, and VARCHAR, STRING, CHAR and BOOLEAN give VARCHAR(250). Names not handled
    ''' return Nothing.
    ''' </summary>
    Private Shared Function FormatColumnAsPerDataType(ByVal pstrDataType As String) As String

        If pstrDataType.Trim().ToUpper().StartsWith("INT") Then
            Return " INT "
        ElseIf pstrDataType.Trim().ToUpper().StartsWith("LONG") OrElse pstrDataType.Trim().ToUpper().StartsWith("BIGINT") Then
            Return " BIGINT "
        ElseIf pstrDataType.Trim().ToUpper().StartsWith("VARCHAR") OrElse pstrDataType.Trim().ToUpper() = "STRING" Then
            Return " VARCHAR(250) "
        ElseIf pstrDataType.Trim().ToUpper() = "CHAR" Then
            Return " VARCHAR(250) "
        ElseIf pstrDataType.Trim().ToUpper() = "DATETIME" Then
            Return " DATATIME "
        ElseIf pstrDataType.Trim().ToUpper() = "BOOLEAN" Then
            Return " VARCHAR(250) "
        End If

    End Function

    ''' <summary>
    ''' Turns one text field into a literal for its column type. The INT test is a prefix, so
    ''' INTEGER also matches, while DECIMAL, CHAR, DATETIME and BOOLEAN must match whole; a sized
    ''' form such as DECIMAL(10,2) falls through and returns Nothing. Blank numeric fields give the
    ''' NULL keyword, and blank text fields give an empty quoted string.
    ''' </summary>
    Public Shared Function FormatValueAsPerDataType(ByVal pstrDataType As String, ByVal pstrRowElement As String) As String
        If pstrDataType.Trim().ToUpper().StartsWith("INT") Then
            If pstrRowElement.Trim().Length() = 0 Then
                Return "NULL"
            Else
                Return FormatNumericLiteral(pstrRowElement)
            End If
        ElseIf pstrDataType.Trim().ToUpper().StartsWith("LONG") OrElse pstrDataType.Trim().ToUpper().StartsWith("BIGINT") Then
            If pstrRowElement.Trim().Length() = 0 Then
                Return "NULL"
            Else
                Return FormatNumericLiteral(pstrRowElement)
            End If
        ElseIf pstrDataType.Trim().ToUpper() = "DECIMAL" Then

            If pstrRowElement.Trim().Length() = 0 Then
                Return "NULL"
            Else
                Return FormatNumericLiteral(pstrRowElement)
            End If

        ElseIf pstrDataType.Trim().ToUpper().StartsWith("VARCHAR") OrElse pstrDataType.Trim().ToUpper() = "STRING" Then
            ' Text types go through HandleTheSingleCoutes, so whitespace-only text is stored as
            ' ''.
            Return "'" & HandleTheSingleCoutes(pstrRowElement) & "'"
        ElseIf pstrDataType.Trim().ToUpper() = "CHAR" Then
            Return "'" & HandleTheSingleCoutes(pstrRowElement) & "'"
        ElseIf pstrDataType.Trim().ToUpper() = "DATETIME" Then
            ' Date and boolean text is quoted with its quotes doubled but is not trimmed or
            ' blanked, so spaces are kept as written.
            Return "'" & Replace(pstrRowElement, "'", "''") & "'"
        ElseIf pstrDataType.Trim().ToUpper() = "BOOLEAN" Then
            Return "'" & Replace(pstrRowElement, "'", "''") & "'"

        ElseIf pstrDataType.Trim().ToUpper() = "PRIMARY" Then
            ' PRIMARY has no blank check, so empty text goes to FormatNumericLiteral, fails the
            ' number parse and comes back as ''.
            Return FormatNumericLiteral(pstrRowElement)

        End If
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside a literal the caller quotes. Nothing and
    ''' whitespace-only text give "", and other text keeps its outer spaces.
    ''' </summary>
    Private Shared Function HandleTheSingleCoutes(ByVal pstrRowElement As String) As String
        If Not pstrRowElement Is Nothing AndAlso pstrRowElement.Trim().Length > 0 Then
            If pstrRowElement.IndexOf("'") > -1 Then
                Return pstrRowElement.Replace("'", "''")
            End If
            Return pstrRowElement
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Opens, or reuses, a connection to the .db file named pstrDataSource in the application
    ''' folder. The result is either True or an exception: on failure the caller's connection is
    ''' closed and set to Nothing, then the error is rethrown. A connection that is already open is
    ''' returned unchanged, even when pstrDataSource names another file.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean

        Dim _strIsCreateDatabase As String

        Try
            _strIsCreateDatabase = "False"

            ' A connection that exists but is not open is replaced by a new object, not reopened,
            ' and the caller's ByRef variable now refers to the new one.
            If pobjConnection Is Nothing OrElse (Not pobjConnection Is Nothing AndAlso Not pobjConnection.State = ConnectionState.Open) Then
                pobjConnection = New SQLiteConnection()
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;" & _
                                                  "New=" & _strIsCreateDatabase & ";" & _
                                                  "Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If

            ' The SysInfo table is only made when the caller asks for a new file and the open has
            ' succeeded.
            If pblnCreateNewFile AndAlso pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If
            Return True

        Catch ex As Exception
            ' Closing before clearing the reference means a half-opened connection does not keep
            ' the file open after the error.
            If Not pobjConnection Is Nothing AndAlso Not pobjConnection.State = ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Opens the database from a folder named by the user id under the application folder. On first
    ''' use the template file of the same name is copied there, so each user starts from the
    ''' template and then diverges. Any failure, including a missing template or an error rethrown
    ''' by OpenDatabase, gives False.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim _strSourceFilePath, _strUserDatabaseFilePath As String

        Try

            _strSourceFilePath = Application.StartupPath & "\" & pstrDatabaseName & ".db"
            _strUserDatabaseFilePath = Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db"

            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & plngUserIdForConnection) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserIdForConnection)
            End If

            If Not System.IO.File.Exists(_strUserDatabaseFilePath) Then
                System.IO.File.Copy(_strSourceFilePath, _strUserDatabaseFilePath)
            End If

            ''DB is present now open it 
            If System.IO.File.Exists(_strUserDatabaseFilePath) Then
                ' The relative name "id\name" is joined to the application folder by OpenDatabase,
                ' giving the same path that was checked above.
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs pstrCreateQuery only when no table named pstrTable exists, so calling it again is
    ''' harmless. A connection of Nothing is first opened on the user's database, and True means the
    ''' table now exists or already did. DoesTableExist returns False on error, so an error in that
    ''' check leads to an attempt to create the table.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Dim _objCommand As SQLiteCommand
        Dim _strCommand As String

        Try

            If pobjConnection Is Nothing Then
                If Not LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase, False) Then
                    Return False
                End If
            End If

            If Not pobjConnection Is Nothing Then
                If Not LocalDbUtility.DoesTableExist(pstrTable, pobjConnection) Then
                    _strCommand = pstrCreateQuery
                    _objCommand = pobjConnection.CreateCommand()
                    _objCommand.CommandText = _strCommand
                    _objCommand.ExecuteNonQuery()
                End If
            End If

            Return True

        Catch ex As Exception
            Return False

        Finally
            ' Only a command created here is disposed; the connection stays open for the caller.
            If Not _objCommand Is Nothing Then _objCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Joins full column definitions into a CREATE TABLE statement. pstrNames is read from index 1
    ''' up to pintNumberOfColumns, so index 0 is ignored and blank entries are skipped. With "Id
    ''' INT" and "Name VARCHAR(20)" the text is " CREATE TABLE T ( Id INT, Name VARCHAR(20) ) ". An
    ''' index past the array is caught and gives "".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim _stbQuery As New Text.StringBuilder
        Dim _intCount As Integer

        Try
            _stbQuery.Append(" CREATE TABLE " & pstrTableName & " ( ")

            For _intCount = 1 To pintNumberOfColumns
                If Not pstrNames(_intCount) = "" Then
                    _stbQuery.Append(pstrNames(_intCount))
                    If Not _intCount = pintNumberOfColumns Then
                        _stbQuery.Append(", ")
                    End If
                End If
            Next

            _stbQuery.Append(" ) ")

            Return _stbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Pairs names with value literals that are already formatted. By default indices run from 1 to
    ''' pintNumberOfColumns; with pblnStartFromOne False they run from 0 to pintNumberOfColumns - 1.
    ''' With two zero-based columns Id and Name, and values 5 and 'A', the text is "INSERT INTO T (
    ''' Id, Name ) VALUES ( 5, 'A' ); " with the values' own padding kept.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim _stbQuery As New Text.StringBuilder
        Dim _intCount, _intStart As Integer

        Try
            If pblnStartFromOne Then
                _intStart = 1
            Else
                _intStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If

            _stbQuery.Append("INSERT INTO " & pstrTableName & " ( ")

            For _intCount = _intStart To pintNumberOfColumns
                _stbQuery.Append(pstrNames(_intCount))
                If Not _intCount = pintNumberOfColumns Then
                    _stbQuery.Append(", ")
                End If
            Next


            _stbQuery.Append(" ) VALUES ( ")

            For _intCount = _intStart To pintNumberOfColumns
                _stbQuery.Append(pstrValues(_intCount))
                If Not _intCount = pintNumberOfColumns Then
                    _stbQuery.Append(", ")
                End If
            Next

            _stbQuery.Append(" ); ")

            Return _stbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sets every column except the key, then uses the key in WHERE. pintUpdateKeyIndex is an array
    ''' position within the chosen index range. Zero-based Id, Name, Qty with key 0 gives "UPDATE T
    ''' SET Name='A', Qty=3 WHERE Id=5;".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim _stbQuery As New Text.StringBuilder
        Dim _intCount, _intStart As Integer

        Try
            If pblnStartFromOne Then
                _intStart = 1
            Else
                _intStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If

            _stbQuery.Append("UPDATE " & pstrTableName & " SET ")

            For _intCount = _intStart To pintNumberOfColumns
                If Not pintUpdateKeyIndex = _intCount Then
                    _stbQuery.Append(pstrNames(_intCount) & "=" & pstrValues(_intCount))
                    ' No comma follows the last column, and when the key is the last column, none
                    ' follows the column before it either, because that column is then the last
                    ' one written.
                    If Not _intCount = pintNumberOfColumns AndAlso Not (pintUpdateKeyIndex = pintNumberOfColumns AndAlso _intCount = pintNumberOfColumns - 1) Then
                        _stbQuery.Append(", ")
                    End If
                End If
            Next


            _stbQuery.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            _stbQuery.Append(";")

            Return _stbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same as the single-key overload but with several key columns, all skipped in SET and joined
    ''' by AND in WHERE in the order given. The key array must not repeat a position: Hashtable.Add
    ''' throws on a duplicate and the method returns "". Unlike the single-key form, no semicolon
    ''' ends the text.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex() As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim _stbQuery As New Text.StringBuilder
        Dim _htbKeys As New Hashtable
        Dim _intCount, _intStart As Integer

        Try
            If pblnStartFromOne Then
                _intStart = 1
            Else
                _intStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            For _intCount = 0 To pintUpdateKeyIndex.Length - 1
                ' The table is used only as a set for Contains below; each key position serves as
                ' both its key and its value.
                _htbKeys.Add(Integer.Parse(pintUpdateKeyIndex(_intCount)), pintUpdateKeyIndex(_intCount))
            Next

            _stbQuery.Append("UPDATE " & pstrTableName & " SET ")

            For _intCount = _intStart To pintNumberOfColumns
                If Not _htbKeys.Contains(_intCount) Then
                    _stbQuery.Append(pstrNames(_intCount) & "=" & pstrValues(_intCount))
                    If Not _intCount = pintNumberOfColumns Then
                        _stbQuery.Append(", ")
                    End If
                End If
            Next


            _stbQuery.Append(" WHERE ")
            For _intCount = 0 To pintUpdateKeyIndex.Length - 1
                If _intCount > 0 Then
                    _stbQuery.Append(" AND ")
                End If

                _stbQuery.Append(pstrNames(Integer.Parse(pintUpdateKeyIndex(_intCount))) & "=" & pstrValues(Integer.Parse(pintUpdateKeyIndex(_intCount))))
            Next


            Return _stbQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Counts table entries in sqlite_master whose name matches without regard to case. The name's
    ''' quotes are doubled so it stays one literal. False means either that the table is missing or
    ''' that the query failed, and the failure is only written to the debug output.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim _objCommand As SQLiteCommand
        Dim _objResult As Object


        Try
            _objCommand = pobjConnection.CreateCommand
            _objCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            _objResult = _objCommand.ExecuteScalar()
        
            If _objResult Is Nothing Then
                Return False
            End If

            ' Count(*) always gives a row, so the Nothing check above is a guard; the late-bound
            ' comparison treats any count above zero as present.
            If _objResult > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Debug.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Debug.WriteLine(ex.Message)
            Debug.WriteLine(ex.StackTrace)
            Return False

        Finally
            If Not _objCommand Is Nothing Then
                _objCommand.Dispose()
            End If

            _objCommand = Nothing
            _objResult = Nothing
            _objCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same check as DoesTableExist, but for entries of type view.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim _objCommand As SQLiteCommand
        Dim _objResult As Object


        Try
            _objCommand = pobjConnection.CreateCommand
            _objCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='view' AND Upper(name)=Upper('" & Replace(pstrViewName, "'", "''") & "')"
            _objResult = _objCommand.ExecuteScalar()

            If _objResult Is Nothing Then
                Return False
            End If

            If _objResult > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in DoesViewExist : view : " & pstrViewName)
            Debug.WriteLine("Error in DoesViewExist : Connection : " & pobjConnection.ConnectionString)
            Debug.WriteLine(ex.Message)
            Return False

        Finally
            If Not _objCommand Is Nothing Then
                _objCommand.Dispose()
            End If

            _objCommand = Nothing
            _objResult = Nothing
            _objCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Passing Nothing makes the full overload create a temporary command and dispose of it after
    ''' use.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' Runs one statement under a lock on the connection, which it shares with the update, max-id
    ''' and SysInfo helpers. A command supplied by the caller has its text replaced and is left
    ''' undisposed for reuse; a command made here is disposed in Finally. Errors are logged with the
    ''' query text and give False.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim _objCommand As SQLiteCommand

        Try
            SyncLock pobjConnection
                If pobjCommand Is Nothing Then
                    _objCommand = pobjConnection.CreateCommand()
                Else
                    _objCommand = pobjCommand
                End If
                _objCommand.CommandText = pstrInsertQuery
                _objCommand.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Debug.WriteLine("Error in ExecuteInsertQuery : " & ex.Message)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso _objCommand IsNot Nothing Then _objCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same contract as ExecuteInsertQuery; there is no shorter overload, so callers pass Nothing
    ''' to get a temporary command.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim _objCommand As SQLiteCommand

        Try
            SyncLock pobjConnection
                If pobjCommand Is Nothing Then
                    _objCommand = pobjConnection.CreateCommand()
                Else
                    _objCommand = pobjCommand
                End If
                _objCommand.CommandText = pstrUpdateQuery
                _objCommand.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Debug.WriteLine("Error in ExecuteUpdateQuery : " & ex.Message)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso _objCommand IsNot Nothing Then _objCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Adds the SYSINFO table of three text columns when it is missing, under the connection lock.
    ''' DoesTableExist matches without regard to case, so the name SysInfo finds SYSINFO. True means
    ''' the connection was open and the table exists; a closed connection or an error gives False.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean

        Dim _objCommand As SQLiteCommand
        Dim _blnIsSuccess As Boolean = False

        Try
            SyncLock pobjConnection
                If pobjConnection.State = ConnectionState.Open Then
                    If Not DoesTableExist("SysInfo", pobjConnection) Then
                        _objCommand = pobjConnection.CreateCommand()
                        _objCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                        _objCommand.ExecuteNonQuery()
                        _objCommand = Nothing
                    End If

                    _blnIsSuccess = True

                End If
            End SyncLock

        Catch ex As Exception
            _objCommand = Nothing
            Return False
        End Try

        Return _blnIsSuccess
    End Function

    ' getts the Version of DB by fetching the Values from SysInfo
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String

        Dim _objCommand As SQLiteCommand
        Dim _objDataReader As SQLiteDataReader
        Dim _lngClientVersion As Long

        Try
            SyncLock pobjConnection
                If OpenDatabase(pobjConnection, pstrDataSource, False) Then
                    _objCommand = pobjConnection.CreateCommand()
                    _objCommand.CommandText = " SELECT * FROM SysInfo "
                    _objDataReader = _objCommand.ExecuteReader()

                    If _objDataReader.Read Then
                        ' CLIENTVERSION is text, so it must convert to a Long: "105" gives 105,
                        ' returned as "105", while a value such as "1.0.5" throws and gives "0".
                        _lngClientVersion = _objDataReader("CLIENTVERSION")
                        Return _lngClientVersion
                    End If
                End If
            End SyncLock
            Return "0"

        Catch ex As Exception
            Return "0"

        Finally
            If Not _objDataReader Is Nothing Then
                If Not _objDataReader.IsClosed Then
                    'did as close all connections before closing reader.
                    While _objDataReader.Read()
                    End While

                    _objDataReader.Close()
                End If
                _objDataReader = Nothing

            End If

            If Not _objCommand Is Nothing Then _objCommand = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the largest value in a column. An empty table gives NULL, which becomes 0, and an
    ''' error gives -1, so callers can tell failure apart from an empty table. The result must fit
    ''' in an Integer, or the conversion fails and -1 is returned.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim _objCommand As SQLiteCommand
        Dim _objResult As Object

        Try
            SyncLock pobjConnection
                _objCommand = pobjConnection.CreateCommand()
                _objCommand.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
                _objResult = _objCommand.ExecuteScalar()

                If Not _objResult Is Nothing AndAlso Not _objResult Is DBNull.Value Then
                    Return _objResult
                End If

                Return 0
            End SyncLock

        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1


        End Try

    End Function

    ''' <summary>
    ''' Same as GetMaxId, but only counts rows whose market-watch id column equals
    ''' plngMarketWatchId; errors are logged under the GetMaxId label, and -1 again marks failure.
    ''' </summary>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        Dim _objCommand As SQLiteCommand
        Dim _objResult As Object

        Try
            SyncLock pobjConnection
                _objCommand = pobjConnection.CreateCommand()
                _objCommand.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " & Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
                _objResult = _objCommand.ExecuteScalar()

                If Not _objResult Is Nothing AndAlso Not _objResult Is DBNull.Value Then
                    Return _objResult
                End If

                Return 0
            End SyncLock

        Catch ex As Exception
            Debug.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1


        End Try

    End Function

End Class
