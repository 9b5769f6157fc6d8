Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Utilities.LocalDbUtilitySQL
Imports Constants.ScreenConstants
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports System.Text

Namespace LocalDb
Public Class ScreenSQL

    ' Class to implement ScreenId , SfId as KEY and And ScreenField as corresponding value.
    ' This class will internally also populated with corresponding values of Display Name ,Position, Type , DataType and Value.

#Region " ScreenField Class"

    ''' <summary>
    ''' Holds one column's definition. Only Field3, FunctionType, Value and MarketWatchType change
    ''' after construction. FormatInfo, Visible and Alignment are derived once in the constructor
    ''' from the type and data type numbers, so a field with other numbers needs a new instance, as
    ''' GetUserScreenFieldsData builds.
    ''' </summary>
    Public Class ScreenField

#Region " Variables Declaration "

        Private mintScreenId As Integer
        Private mintId As Integer ' this id should correspond to SFId in ScreenFields Table
        Private mstrDisplayName As String
        Private mintPosition As Integer
        Private mintWidth As Integer
        Private mintPrecision As Integer
        Private mstrName As String  ' Corresponds to Name 
        Private mintDataType As Integer
        ''' <summary>
        ''' Packed digit flags. GetSFType, ExchangeId, IsDefault and IsRemovable each turn it into
        ''' text, left-pad it with zeros to TYPE_STRING_LENGTH and read one character at a position
        ''' taken from SFTypePosition. PadLeft never shortens, so a number with more digits than
        ''' that length puts its flags at other positions.
        ''' </summary>
        Private mintType As Integer
        ''' <summary>
        ''' Used as a SELECT expression for some $ columns in GetScreenQuery and as the last
        ''' formatting argument to GetFormattedValue. GetDataString rewrites it per row for certain
        ''' columns and puts "4" back afterwards.
        ''' </summary>
        Private mstrField3 As String
        Private mstrField4 As String
        Private mstrMarketWatchType As String
        Private mstrFunctionType As String
        ''' <summary>
        ''' Set only by ProcessData: the hidden/shown marker, the alignment marker, the data-type
        ''' letter and the exchange digit, concatenated in that order.
        ''' </summary>
        Private mstrFormatInfo As String
        ''' <summary>
        ''' Written by GetDataString with the current row's number for aggregated columns, so it
        ''' holds the last row's value, not the total.
        ''' </summary>
        Private mdblValue As Double
        ''' <summary>
        ''' Holds 0, 2 or 1 for alignment digit "0", "1" or "2"; any other digit leaves it at 0.
        ''' </summary>
        Private mintAlignment As Integer
        Private mblnVisible As Boolean = True

#End Region

#Region " Properties "

        Public ReadOnly Property SCRID() As Integer
            Get
                Return mintScreenId
            End Get
        End Property
        Public ReadOnly Property SFId() As Integer
            Get
                Return mintId
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return mstrName
            End Get
        End Property
        Public ReadOnly Property DataType() As Integer
            Get
                Return mintDataType
            End Get
        End Property
        Public ReadOnly Property SFType() As Integer
            Get
                Return mintType
            End Get
        End Property
        Public ReadOnly Property Precision() As Integer
            Get
                Return mintPrecision
            End Get
        End Property
        Public ReadOnly Property DisplayName() As String
            Get
                Return mstrDisplayName
            End Get
        End Property
        Public ReadOnly Property Width() As Integer
            Get
                Return mintWidth
            End Get
        End Property
        Public ReadOnly Property Position() As Integer
            Get
                Return mintPosition
            End Get
        End Property
        ''' <summary>
        ''' Writable because GetDataString switches it between "4" and "2" while it formats each
        ''' row.
        ''' </summary>
        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property
        Public ReadOnly Property Field4() As String
            Get
                Return mstrField4
            End Get

        End Property

        Public ReadOnly Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get

        End Property

        ''' <summary>
        ''' GetDataString upper-cases it in place; GetUserScreenFieldsData copies it from the
        ''' screen-level field into each user column.
        ''' </summary>
        Public Property FunctionType() As String
            Get
                Return mstrFunctionType
            End Get
            Set(ByVal Value As String)
                mstrFunctionType = Value
            End Set
        End Property

        Public Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal Value As Double)
                mdblValue = Value
            End Set
        End Property
        Public ReadOnly Property Alignment() As Integer
            Get
                Return mintAlignment
            End Get
        End Property
        Public ReadOnly Property Visible() As Boolean
            Get
                Return mblnVisible
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Parameters map one to one onto fields. ProcessData runs last because it reads both
        ''' mintType and mintDataType, and it also sets Visible and Alignment.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, _
            ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, _
            ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)

            mintScreenId = pintScreenId
            mintId = pintId
            mstrDisplayName = pstrDisplayName
            mintPosition = pintPosition
            mintWidth = pintWidth
            mintPrecision = pintPrecision
            mstrName = pstrName
            mintDataType = pintDataType
            mintType = pintType
            mstrField3 = pstrField3
            mstrField4 = pstrField4
            mstrFunctionType = pstrFunctionType
            ProcessData()

        End Sub

#End Region

        '   below function is used to remove unwanted functions and syntaxes from SCRTABLE Column
        '   of Screens table which are used in SQL Server 2k . These functions are not supported
        '   by SQLite in same manner and therefore need to be replaced with corresponding SQLite
        '   functions.
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            ' Trims and upper-cases the whole text before any match, so matching ignores case and
            ' the result is upper case throughout, literals included. Example: " dbo.Orders o
            ' (nolock) " becomes "DBO.ORDERS O " once the (NOLOCK) hint is dropped.
            pstrName = pstrName.Trim.ToUpper()

            ' String.Replace changes every occurrence, not just the first; the IndexOf guard only
            ' skips the call when there is none.
            If pstrName.IndexOf("SUBSTRING(") > -1 Then
                pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
            End If

            If pstrName.IndexOf("LEN(") > -1 Then
                pstrName = pstrName.Replace("LEN(", "LEN(")
            End If

            If pstrName.IndexOf("(NOLOCK)") > -1 Then
                pstrName = pstrName.Replace("(NOLOCK)", "")
            End If

            ' Each CONVERT( is stripped by the recursive helper, which keeps only the expression
            ' being converted.
            If pstrName.IndexOf("CONVERT(") > -1 Then
                pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)
            End If

            Return pstrName
        End Function

        Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
            Return ReplaceConvertForSqlite(pstrString)
        End Function

        ''' <summary>
        ''' Removes the first CONVERT(, its type argument with the comma after it, and its closing
        ''' bracket, then recurses while CONVERT( remains, so repeated or nested calls go one per
        ''' pass. Example: "CONVERT(VARCHAR(10),X)" loses "CONVERT(" to give "VARCHAR(10),X)", then
        ''' loses "VARCHAR(10)," to give "X)", and the closing bracket becomes a space, giving "X ".
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim llngFirstInstancetIdx As Integer

            pstrString = pstrString.Trim()

            ' Index just past CONVERT(; subtracting 8 again gives where CONVERT( started, which
            ' after the two removals is where the converted expression now begins.
            llngFirstInstancetIdx = pstrString.IndexOf("CONVERT(") + 8
            pstrString = pstrString.Remove(llngFirstInstancetIdx - 8, 8)

            ' The removal runs from that start through the top-level comma inclusive: with the
            ' comma at index 11 and a start of 0 it removes 12 characters.
            pstrString = pstrString.Remove(llngFirstInstancetIdx - 8, GetConvertTypeEndIndex(pstrString, llngFirstInstancetIdx - 8) + 1 - (llngFirstInstancetIdx - 8))

            ' Passes the start so brackets opened before the CONVERT are counted when choosing
            ' which closing bracket to blank.
            pstrString = ChangeSQlFunctions(pstrString, llngFirstInstancetIdx - 8)

            If pstrString.IndexOf("CONVERT(") > -1 Then
                pstrString = ReplaceConvertForSqlite(pstrString)
            End If

            Return pstrString
        End Function

        ''' <summary>
        ''' Returns the index of the first comma at bracket depth zero from pintStart, or -1 when
        ''' there is none. Commas inside nested brackets are skipped: in "DECIMAL(18,2),X" the comma
        ''' at index 10 is at depth 1, and the one at 13 is returned.
        ''' </summary>
        Private Shared Function GetConvertTypeEndIndex(ByVal pstrString As String, ByVal pintStart As Integer) As Integer
            Dim lintDepth As Integer
            Dim i As Integer

            For i = pintStart To pstrString.Length - 1
                If pstrString.Chars(i) = "("c Then
                    lintDepth = lintDepth + 1
                ElseIf pstrString.Chars(i) = ")"c Then
                    lintDepth = lintDepth - 1
                ElseIf pstrString.Chars(i) = ","c AndAlso lintDepth = 0 Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Replaces one closing bracket with a space, keeping the length unchanged. The counters
        ''' are pre-set from the text before lintStartIndex: each earlier '(' lowers the open count
        ''' and each earlier ')' lowers the close count, and the scan then walks the whole string
        ''' raising them. With nothing before the start, both begin at zero, so the first ')' that
        ''' outnumbers the '(' seen so far is blanked; in "X)" that is the ')' at index 1.
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim larrString As Char()
            larrString = pstrFunctionString.ToCharArray()
            Dim lobjStringBuilder As StringBuilder
            Dim lintClosingbracket As Integer
            Dim lintOpenBracket As Integer
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer

            Dim lstrTemp As String
            lstrTemp = pstrFunctionString.Substring(0, lintStartIndex)
            Dim larrStringTemp As Char()
            larrStringTemp = lstrTemp.ToCharArray()

            For i = 0 To larrStringTemp.Length - 1
                If larrStringTemp(i) = "(" Then
                    k = k + 1
                ElseIf larrStringTemp(i) = ")" Then
                    lintClosingbracket = lintClosingbracket - 1
                End If
            Next


            lintOpenBracket = lintOpenBracket - k

            For j = 0 To larrString.Length - 1
                If larrString(j) = "(" Then
                    lintOpenBracket = lintOpenBracket + 1
                End If

                If larrString(j) = ")" Then
                    lintClosingbracket = lintClosingbracket + 1

                    If lintClosingbracket > lintOpenBracket Then
                        larrString(j) = Char.Parse(" ")
                        lintClosingbracket = lintClosingbracket - 1
                        Exit For
                    End If
                End If

            Next

            ' Rebuilds the string from the edited character array.
            lobjStringBuilder = New StringBuilder
            Dim k1 As Integer

            For k1 = 0 To larrString.Length - 1
                lobjStringBuilder.Append(larrString(k1))
            Next

            Return lobjStringBuilder.ToString()
        End Function

        ''' <summary>
        ''' Turns '+' into '||' where the surrounding text suggests string concatenation. A '+' is
        ''' kept only when some non-space character lies between it and the next single quote after
        ''' it, and the nearest non-space character before it is not a quote or there is none. Every
        ''' other '+' becomes '||'. Example: "'A' + 'B'" becomes "'A' || 'B'".
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
            Dim larrChar As Char()
            Dim lblnIsClause As Boolean
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim lblnIsString As Boolean
            larrChar = pstrString.ToCharArray()

            For i = 0 To larrChar.Length - 1
                If larrChar(i) = "+" Then
                    lblnIsString = True
                    lblnIsClause = False
                    ' Refreshes the string from the array, which earlier replacements may already
                    ' have grown, so IndexOf and the array indices agree.
                    pstrString = FormString(larrChar)

                    ' Scans from just after the '+' to just before the next quote. With no quote
                    ' ahead, IndexOf gives -1, the loop does not run, and the '+' stays marked as
                    ' string.
                    For j = i + 1 To pstrString.IndexOf("'", i) - 1
                        If larrChar(j) <> Char.Parse(" ") Then
                            lblnIsString = False
                            Exit For
                        End If

                    Next

                    If Not lblnIsString Then
                        lblnIsClause = True
                    End If

                    ' Looks back only when a non-space character was found ahead, or when there is
                    ' no quote ahead and IndexOf returned -1.
                    If lblnIsClause OrElse pstrString.IndexOf("'", i) < i Then
                        For k = i - 1 To 0 Step -1
                            If larrChar(k) <> Char.Parse(" ") Then
                                If larrChar(k) = "'" Then
                                    lblnIsString = True
                                    Exit For
                                Else
                                    lblnIsString = False
                                    Exit For
                                End If
                            End If
                        Next
                    End If


                    If lblnIsString OrElse Not lblnIsClause Then
                        ' The '+' becomes the first '|', and the helper inserts the second right
                        ' after it, growing the array by one.
                        larrChar(i) = "|"
                        HandleConcatinationOperator(larrChar, i)
                    End If

                End If
            Next

            Return FormString(larrChar)
        End Function

        ''' <summary>
        ''' Joins a character array back into a string.
        ''' </summary>
        Private Shared Function FormString(ByVal pobjArray As Char()) As String
            Dim lobjStringBuilder As New StringBuilder
            Dim i As Integer

            For i = 0 To pobjArray.Length - 1
                lobjStringBuilder.Append(pobjArray(i))
            Next
            Return lobjStringBuilder.ToString
        End Function

        ''' <summary>
        ''' ByRef is required because ReDim Preserve allocates a longer array and the caller must
        ''' see it. Every character after pintIndex moves one slot right, and the freed slot
        ''' pintIndex + 1 receives '|'.
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray As Char(), ByVal pintIndex As Integer)
            ReDim Preserve lobjArray(lobjArray.Length)
            Dim i As Integer
            For i = lobjArray.Length - 1 To pintIndex + 2 Step -1
                lobjArray(i) = lobjArray(i - 1)
            Next
            lobjArray(pintIndex + 1) = "|"

        End Sub

#Region " Process Data "

        ''' <summary>
        ''' Runs once from the constructor; FormatInfo, Visible and Alignment are all set by
        ''' GetSFType.
        ''' </summary>
        Private Function ProcessData() As Boolean
            mstrFormatInfo = GetSFType()
        End Function

        ''' <summary>
        ''' Maps the data type to one letter: "A" for strings, "N" for integers and doubles, and "D"
        ''' for the seven date and time types. Any other type returns Nothing, which adds nothing
        ''' when concatenated in GetSFType.
        ''' </summary>
        Private Function GetDataType() As String
            If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                GetDataType = "A"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                GetDataType = "N"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                GetDataType = "D"
            End If
        End Function

        ''' <summary>
        ''' Padding fixes the digit positions: a type of 5 padded to TYPE_STRING_LENGTH becomes
        ''' zeros followed by 5, so the leading flags read as "0". The result joins four parts in
        ''' order: the hidden or shown marker, the right or left alignment marker, the data-type
        ''' letter, and the exchange digit copied as it is.
        ''' </summary>
        Private Function GetSFType() As String
            Dim lstrTemp As String
            lstrTemp = CStr(mintType)
            lstrTemp = lstrTemp.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0")


            ' A "1" at the hidden position hides the column; any other digit shows it.
            If lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.HIDDEN_POSITION), 1) = "1" Then
                GetSFType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                mblnVisible = False
            Else
                GetSFType = ScreensConstants.DisplayColumnNamesConstants.showField
                mblnVisible = True
            End If


            ' Only "1" gives the right-alignment marker. A "2" gets the left marker here, although
            ' it sets Alignment to 1 below.
            If lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = "1" Then
                GetSFType = GetSFType & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
            Else
                GetSFType = GetSFType & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
            End If

            ' Digit to Alignment: "0" gives 0, "1" gives 2, "2" gives 1; any other digit leaves
            ' the field unchanged.
            If lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = "0" Then
                mintAlignment = 0
            ElseIf lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = "1" Then
                mintAlignment = 2
            ElseIf lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = "2" Then
                mintAlignment = 1
            End If


            GetSFType = GetSFType & GetDataType()


            GetSFType = GetSFType & lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.EXCHANGE_POSITION), 1)

        End Function

#End Region

#Region "Gets Exchange Id"

        ''' <summary>
        ''' Uses the same padding as GetSFType; CInt of a single digit gives a value from 0 to 9.
        ''' </summary>
        Public ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrTemp As String
                lstrTemp = CStr(mintType)
                lstrTemp = lstrTemp.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0")

                Return CInt(lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.EXCHANGE_POSITION), 1))
            End Get
        End Property

#End Region

#Region "Is Default"

        ''' <summary>
        ''' True only for the digit "1" at the default position. FillDataInUserScreenFieldsTable
        ''' uses it to pick the columns a new user starts with.
        ''' </summary>
        Public Function IsDefault() As Boolean
            Dim lstrTemp As String
            lstrTemp = CStr(mintType)
            lstrTemp = lstrTemp.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0")

            If lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.DEFAULT_POSITION), 1) = "1" Then
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region " Is Removable"

        ''' <summary>
        ''' True only for "1" at the removable position; GetPreEditUserScreenFields reports it as Y
        ''' or N.
        ''' </summary>
        Public Function IsRemovable() As Boolean
            Dim lstrTemp As String
            lstrTemp = CStr(mintType)
            lstrTemp = lstrTemp.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0")

            If lstrTemp.Substring(CInt(ScreensConstants.SFTypePosition.REMOVABLE_POSITION), 1) = "1" Then
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region " MarketWatchType "

        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal Value As String)
                ' A Nothing, empty or all-space value is stored as "0"; other values are kept
                ' untrimmed.
                If Value Is Nothing OrElse Value.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = Value
                End If
            End Set
        End Property


#End Region


    End Class

#End Region

#Region " Member Variables "

    ''' <summary>
    ''' Written into USFModeId by both INSERT builders.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1
    Private mstrScreenQuery As String
    ''' <summary>
    ''' Rows in the last data string, including the totals row; SetHeader writes both it and it
    ''' minus one into the header.
    ''' </summary>
    Private mintDataRows As Integer
    Private mstrDataString As String
    Private mstrReturnString As String
    Private mlngUsId As Long
    ''' <summary>
    ''' Declared Long although the constructor takes an Integer; it is concatenated into every
    ''' screen-scoped query.
    ''' </summary>
    Private mintScreenId As Long
    Private mobjScreensConn As SqlConnection
    Private mobjUserScreenFieldsConn As SqlConnection
    ''' <summary>
    ''' SFIds hidden through RemoveUserScreenFields. The list is created on first use and applied by
    ''' DontShow_UserScreenField after each reload of the user columns, so the hidden fields stay
    ''' hidden across reloads for the life of this instance.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList
    Private mblnSummaryTypeIsPresent As Boolean
    ''' <summary>
    ''' Set from the SCRSUMMARYTYPE column or from the SummaryType property; GetScreenFieldsData
    ''' reads aggregate functions only while it is True.
    ''' </summary>
    Private mblnsummaryType As Boolean
    Private mblnAggregateFunctionIsPresent As Boolean

    ''' <summary>
    ''' FROM text of the screen. An empty value makes GetScreenData query again even when the
    ''' forced-search flag is off.
    ''' </summary>
    Private mstrSCRTable As String = ""
    ''' <summary>
    ''' Screen-level filter that GetScreenQuery joins with AND to any caller filter.
    ''' </summary>
    Private mstrSCRWhereClause As String

    ''' <summary>
    ''' Header lists built by GetHeaderInfo; SetHeader adds the counts in front to make the full
    ''' header.
    ''' </summary>
    Private mstrHeaderPartial As String
    Private mstrHeaderFull As String

    ''' <summary>
    ''' Screen fields keyed by the SFId value as read from the data row; user rows and
    ''' GetScreenQuery look fields up here.
    ''' </summary>
    Private mobjScreenFieldsHashColl As New Hashtable
    ''' <summary>
    ''' Screen fields in screen position order. Used to seed a new user's layout and to list the
    ''' fields not chosen in pre-edit.
    ''' </summary>
    Private mobjScreenFieldsColl As New ScreenFieldsArraylistSQL
    ''' <summary>
    ''' The user's columns in their own position order. This order drives the SELECT list, the
    ''' header, the DataTable columns and each data row.
    ''' </summary>
    Private mobjUserScreenFieldsColl As New ArrayList
    ''' <summary>
    ''' Reused across calls: GetHeaderInfo rebuilds its columns, and GetDataString clears and
    ''' refills its rows. Reader field i goes into column i, so both must follow the user column
    ''' order.
    ''' </summary>
    Private mobjDtResult As New DataTable
    ''' <summary>
    ''' Subtracted from the DataTable column count to get the last user-column index in
    ''' GetDataString. Example: 6 columns minus 1 gives index 5; with the four extra columns, 10
    ''' minus 5 still gives 5.
    ''' </summary>
    Private mintDtTblLastColIndx As Short = 1

    ''' <summary>
    ''' Shared by all instances and reassigned by each constructor; GetValueForSpecialFields and
    ''' GetValue use these for names and contracts.
    ''' </summary>
    Private Shared mobjUtilityEMS As UtilityEMS
    Private Shared mobjUtilityScrip As UtilityScritSql

    ''' <summary>
    ''' Public. When True, the next ProcessHeaderData reloads the screen and user columns, rebuilds
    ''' the header, then clears the flag.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True
    ''' <summary>
    ''' Maps upper-cased column names to field positions in a broadcast record; needed only on the
    ''' broadcast path of ProcessHeaderData.
    ''' </summary>
    Private mobjNameLocationMap As Hashtable
    Private TRACE_FILE_NAME As String = "ScreensLog.txt"
    ''' <summary>
    ''' Shared across all instances. While True, GetScreenData and GetScreenFieldsData query the
    ''' database on every call instead of keeping loaded data.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True

#End Region


    ''' <summary>
    ''' The handler supplies the data connection through the ByRef argument. With no handler, or one
    ''' that leaves it Nothing, ProcessHeaderData produces an empty data part.
    ''' </summary>
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)

#Region " Constructor "

    ''' <summary>
    ''' Stores both connections, then hands them to the open helpers together with their database
    ''' names. No screen data is read here; it loads on the first ScreenFieldsArray,
    ''' ScreenFieldsHash, ProcessHeaderData or pre-edit call.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, _
        ByRef pobjUserScreenFieldConn As SqlConnection)

        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn

        OpenDatabase(mobjScreensConn, "Screens_Express", CStr(False))
        OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, "UserScreenFields_Express", CStr(False), "")

        ' Both utilities are shared, so every new instance replaces, for all other instances,
        ' whatever GetInstance returned before.
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        ' Only flushes Trace; no listener is added or removed.
        StopTracing()
    End Sub

#End Region

    ''' <summary>
    ''' Must be set before a broadcast call. While it is Nothing, each column's lookup throws inside
    ''' the per-column Try, and that column adds nothing, not even its separator.
    ''' </summary>
    Public WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal Value As Hashtable)
            mobjNameLocationMap = Value
        End Set
    End Property

    ''' <summary>
    ''' Forces the next ProcessHeaderData to reload the layout, for example after the user edits
    ''' columns.
    ''' </summary>
    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub

    Public Property SummaryType() As Boolean
        Get
            Return mblnsummaryType
        End Get
        Set(ByVal Value As Boolean)
            mblnsummaryType = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads lazily: the list starts empty, so the first read runs both loaders. A screen with no
    ''' fields stays empty and reloads on every read.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Same lazy load as ScreenFieldsArray; both loaders replace the list and the hash together.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsHashColl
        End Get
    End Property

#Region " UTILITY EMS WRAPPER "

    ''' <summary>
    ''' Shared, so setting it affects every instance.
    ''' </summary>
    Public Shared Property UtilityEMS() As UtilityEMS
        Get
            Return mobjUtilityEMS
        End Get
        Set(ByVal Value As UtilityEMS)
            mobjUtilityEMS = Value
        End Set
    End Property

#End Region

#Region " Remove UserScreenFields"

    'Whenever a request is made to remove screen field, server 
    'keeps a reference of such screenfields. Later on server 
    'checks whether a record is to be sent. If a sfid is 
    'present in removed screenfields Arraylist (mobjRemoveSFIDs) 
    'it is filtered out.
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal Value As String)
            ' Stays 0 when no display name matches, and then nothing is recorded.
            Dim llngSFId As Integer
            Try
                Dim lobjEnumerator As IDictionaryEnumerator
                ' Reading ScreenFieldsHash may load the screen fields first.
                lobjEnumerator = ScreenFieldsHash.GetEnumerator()
                Do While lobjEnumerator.MoveNext
                    ' Compares trimmed, upper-cased display names and stops at the first match.
                    ' Hashtable order is not defined, so when two fields share a display name,
                    ' either one may be picked.
                    If Value.Trim.ToUpper = CType(CType(lobjEnumerator.Current, DictionaryEntry).Value, ScreenField).DisplayName.Trim.ToUpper Then
                        Dim lobjScreenField As DictionaryEntry

                        lobjScreenField = CType(lobjEnumerator.Current, DictionaryEntry)
                        llngSFId = CType(lobjScreenField.Value, ScreenField).SFId
                        Exit Do
                    End If
                Loop

                If llngSFId > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then mobjRemoveSFIDs = New ArrayList
                    ' A new SFId marks the layout as changed, so the next ProcessHeaderData drops
                    ' the column; a repeated request changes nothing.
                    If Not mobjRemoveSFIDs.Contains(llngSFId) Then
                        mobjRemoveSFIDs.Add(llngSFId)
                        mblnColumnsSettings_Changed = True
                    End If
                End If
            Catch ex As Exception
                Debug.WriteLine("Error while Collecting SFID to Remove" & ex.Message)
            End Try
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The string built by the last ProcessHeaderData call that got as far as joining header and
    ''' data.
    ''' </summary>
    Public ReadOnly Property FullData() As Object
        Get
            Return mstrReturnString
        End Get
    End Property

#Region " Set Header "

    ''' <summary>
    ''' Layout: 0, an empty field, the row count, the column count, the row count minus one, then
    ''' "~" and the partial header. Example: three data rows plus the totals row, with five columns,
    ''' give "0||4|5|3~" followed by the header lists.
    ''' </summary>
    Private Function SetHeader() As Boolean
        Dim lobjStringBuilder As New System.Text.StringBuilder
        lobjStringBuilder.Append(0)
        lobjStringBuilder.Append("||")
        lobjStringBuilder.Append(mintDataRows)
        lobjStringBuilder.Append("|")
        lobjStringBuilder.Append(mobjUserScreenFieldsColl.Count)
        lobjStringBuilder.Append("|")
        lobjStringBuilder.Append(mintDataRows - 1)
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(mstrHeaderPartial)

        mstrHeaderFull = lobjStringBuilder.ToString()

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Fills FullData with the header and rows. The layout is reloaded only when the changed flag
    ''' is set. The data part is rebuilt on every call: from the database when no record helper is
    ''' given, or from one broadcast record otherwise.
    ''' </summary>
    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        Dim lobjConnection As SqlConnection
        Try
            If mblnColumnsSettings_Changed Then
                ' GetScreenData also returns False when it skips the query because the screen is
                ' already loaded and the forced-search flag is off; in that case the screen fields
                ' are not reloaded either.
                If GetScreenData() Then
                    GetScreenFieldsData()
                End If

                ' A user with no active rows for this screen gets the default columns written
                ' before they are read.
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If

                ' Order matters here. User rows join to the screen hash filled above, and removed
                ' columns are dropped before GetHeaderInfo so they get no header entry or
                ' DataTable column.
                GetUserScreenFieldsData()
                DontShow_UserScreenField()
                GetHeaderInfo()
                mblnColumnsSettings_Changed = False
            End If

            If pobjRecordHelper Is Nothing Then
                mstrScreenQuery = ""

                ' The query follows the current user columns, so it must be built after any layout
                ' reload above.
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)

                ' lobjConnection starts as Nothing and is only filled by a handler.
                RaiseEvent GetDatabaseConnection(lobjConnection, CInt(mintScreenId))
                mstrDataString = ""

                If Not lobjConnection Is Nothing Then
                    mstrDataString = GetDataString(lobjConnection)
                Else
                    mstrDataString = ""
                End If
            Else
                'The else handles only the broadcast of Market Watch screen.
                'the screen handller calls this part of the code because there is no need to 
                'raise request to database connections because the record can be directly 
                'sent from here.
                mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)

                'sending the value 1 so that while returning the string back to server the
                'extra "~" is added to mark the end of rows.
                mintDataRows = 1
            End If

            ' SetHeader reads mintDataRows, so it must run after the data string is built.
            SetHeader()
            ' Header and data are joined by "~"; rows inside the data part are also separated by
            ' "~".
            mstrReturnString = mstrHeaderFull & "~" & mstrDataString

        Catch ex As Exception
            ' Any error is only traced; FullData then keeps the string from the previous completed
            ' call.
            Trace.WriteLine(" Error in ProcessData() : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one row from record 0 of the broadcast helper, in user column order. Each column's
    ''' upper-cased display name, or its name when the display name is blank, is looked up in
    ''' NameLocationMap. A position above zero selects that field; anything else gives an empty
    ''' cell. Cells are joined by '|' with none after the last, so three columns whose middle one
    ''' has no position give "&lt;field&gt;||&lt;field&gt;".
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lshortColCnt As Short
        Dim lstrName As String
        Dim lstrPosition As String
        Dim lobjStringBuilder As New StringBuilder
        Dim i As Integer
        ' An upper bound, not a count: two columns give 1, and the separator check below compares
        ' i with it.
        lshortColCnt = CShort(mobjUserScreenFieldsColl.Count - 1)

        For i = 0 To lshortColCnt
            Try
                ' A Nothing display name makes ToUpper throw before the fallback runs, so the
                ' fallback only helps empty or blank names.
                lstrName = CType(mobjUserScreenFieldsColl.Item(i), ScreenField).DisplayName.ToUpper
                If lstrName Is Nothing OrElse lstrName.Trim.Length = 0 Then
                    lstrName = CType(mobjUserScreenFieldsColl.Item(i), ScreenField).Name.ToUpper
                End If

                ' A missing key returns Nothing, which the check below turns into an empty cell.
                lstrPosition = mobjNameLocationMap(lstrName.ToUpper)

                If Not lstrPosition Is Nothing AndAlso lstrPosition.Trim.Length > 0 AndAlso CInt(lstrPosition) > 0 Then
                    lobjStringBuilder.Append(pobjRecordHelper.getField(0, CInt(lstrPosition)))
                Else
                    lobjStringBuilder.Append("")
                End If

                If i <> lshortColCnt Then
                    lobjStringBuilder.Append("|")
                End If
            Catch ex As Exception
                Debug.WriteLine(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
            End Try
        Next
        Return lobjStringBuilder.ToString
    End Function

    ''' <summary>
    ''' For each removed SFId, the first matching column is taken out. Exit For leaves the inner
    ''' loop right after RemoveAt, so the shifted indices are never used.
    ''' </summary>
    Private Sub DontShow_UserScreenField()
        If Not mobjUserScreenFieldsColl Is Nothing AndAlso Not mobjRemoveSFIDs Is Nothing Then
            Dim i As Integer, j As Integer
            For i = 0 To mobjRemoveSFIDs.Count - 1
                For j = 0 To mobjUserScreenFieldsColl.Count - 1
                    If CType(mobjUserScreenFieldsColl.Item(j), ScreenField).SFId = mobjRemoveSFIDs.Item(i) Then
                        mobjUserScreenFieldsColl.RemoveAt(j)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

#Region " iDataIndex Related Changes "
    ''' <summary>
    ''' Gets the header info as per new logic.
    ''' Reads the user screen fields and
    ''' forms the column.
    ''' </summary>
    Private Function GetHeaderInfo() As Boolean
        ' Produces four lists in user column order (display names, format codes, widths and
        ' positions), each joined by recordDelimiter and then joined to one another by "~". It
        ' also rebuilds the DataTable columns to match.
        Dim lstrHeader As New Text.StringBuilder
        Dim lstrFormatInfoPartial As New Text.StringBuilder
        Dim lintTotalColumn As Integer
        Dim lobjStringBuilder As Text.StringBuilder
        Dim lobjScreenField As ScreenField
        Dim lstrWidth As New Text.StringBuilder
        Dim lstrPosition As New Text.StringBuilder
        lintTotalColumn = mobjUserScreenFieldsColl.Count

        ' Columns are dropped so the table is rebuilt for the current user columns; GetDataString
        ' clears the rows separately.
        If Not mobjDtResult Is Nothing Then
            mobjDtResult.Columns.Clear()
        End If


        For i As Integer = 0 To lintTotalColumn - 1
            Try
                lobjScreenField = CType(mobjUserScreenFieldsColl.Item(i), ScreenField)

                lstrHeader.Append(lobjScreenField.DisplayName)
                lstrFormatInfoPartial.Append(lobjScreenField.FormatInfo)
                lstrWidth.Append(lobjScreenField.Width)
                lstrPosition.Append(lobjScreenField.Position)

                If lintTotalColumn - 1 <> i Then
                    lstrHeader.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrFormatInfoPartial.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                End If

                ' After Clear, this adds one String column per user column, named by its display
                ' name.
                If mobjDtResult.Columns.Count <> lintTotalColumn Then
                    mobjDtResult.Columns.Add(lobjScreenField.DisplayName, GetType(String))
                End If

            Catch ex As Exception
                Trace.WriteLine(" Error in GetHeaderInfo : " & ex.Message)
            End Try
        Next

        ' This screen selects four extra columns after the user columns (see GetScreenQuery). They
        ' are added last so the ordinals still line up, and mintDtTblLastColIndx becomes 5 so the
        ' row loops stop before them.
        If mintScreenId = CType(Constants.General.VIEW_VVNETPOSITON_ID, Integer) Then
            'Temporary provision, need some other check
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(String))
            mintDtTblLastColIndx = 5
        End If

        lobjStringBuilder = New Text.StringBuilder

        lobjStringBuilder.Append(lstrHeader.ToString())
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(lstrFormatInfoPartial.ToString)
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(lstrWidth.ToString)
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(lstrPosition.ToString)

        ' Stored for SetHeader, which puts the counts in front of it.
        mstrHeaderPartial = lobjStringBuilder.ToString()

    End Function

    ''' <summary>
    ''' Runs the screen query and copies the result into mobjDtResult. It then writes each row as
    ''' cells, each followed by '|', with rows separated by "~", and ends with a totals row built
    ''' from each column's aggregate function. Returns Nothing if anything fails.
    ''' </summary>
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlConnection) As String
        Dim lstrSumRow As String
        Dim lobjCmd As SqlCommand
        Dim lobjDataReader As SqlDataReader
        Dim lobjNewRow As DataRow
        Dim lshtFieldCounter As Short
        Dim lobjDataRows As DataRowCollection
        Dim lintTotalColumns As Integer
        Dim lobjStringBuilder As New Text.StringBuilder
        Dim llngCounter As Integer
        Dim lobjRow As DataRow
        Dim lobjScreenField As ScreenField
        ' VB array bounds are upper bounds, so each array holds Count + 1 slots, one per user
        ' column by index. The slots hold the running aggregate as text, an average flag, and the
        ' count of non-zero values used for averages.
        Dim larrSumRowDataAgg(mobjUserScreenFieldsColl.Count) As String
        Dim larrSumRowAvgPos(mobjUserScreenFieldsColl.Count) As Integer
        Dim larrSumRowAvgCnt(mobjUserScreenFieldsColl.Count) As Integer
        Dim lobjSumRowValues As New Hashtable

        Try

            ' Locks on the connection object, so other code that locks the same object cannot use
            ' it during the read.
            SyncLock pobjDatabaseConn

                Try

                    lobjCmd = pobjDatabaseConn.CreateCommand()
                    lobjCmd.CommandText = mstrScreenQuery

                    lobjDataReader = lobjCmd.ExecuteReader()

                    ' Rows from the previous call are dropped; the columns stay as GetHeaderInfo
                    ' made them.
                    mobjDtResult.Rows.Clear()

                    If Not lobjDataReader Is Nothing Then
                        While lobjDataReader.Read()
                            lobjNewRow = mobjDtResult.NewRow()
                            ' Copies by ordinal, so the SELECT list order and the DataTable column
                            ' order must match; a reader with more fields than the table has
                            ' columns throws here.
                            For lshtFieldCounter = 0 To CType(lobjDataReader.FieldCount - 1, Short)
                                lobjNewRow.Item(lshtFieldCounter) = lobjDataReader.GetValue(lshtFieldCounter)
                            Next
                            mobjDtResult.Rows.Add(lobjNewRow)
                        End While
                    End If

                Catch ex As Exception
                    ' The error is rethrown to the outer Catch, which also traces the query text.
                    mintDataRows = 0
                    Throw
                Finally
                    If Not lobjDataReader Is Nothing Then
                        lobjDataReader.Close()
                        lobjDataReader = Nothing
                    End If
                End Try
            End SyncLock

            lobjDataRows = mobjDtResult.Rows
            'Number of maxmium columns satisfied in total
            'rows of datatables
            lintTotalColumns = mobjDtResult.Columns.Count - mintDtTblLastColIndx

            mintDataRows = 0

            If Not lobjDataRows Is Nothing Then

                Dim lintInstrumentCol As Integer
                Dim lintSegmentCol As Integer

                Dim larrExeptions As New ArrayList

                For Each lobjRow In lobjDataRows

                    ' Rows are separated by "~", with none before the first.
                    If lobjStringBuilder.Length > 0 Then
                        lobjStringBuilder.Append("~")
                    End If

                    ' First pass over the row's columns. On the SCREEN_LIST_ORDER,
                    ' SCREEN_LIST_TRADES and SCREEN_LIST_NETPOSITION screens it marks columns
                    ' whose Field3 is "4". It also notes where $SEGMENT$ and any name containing
                    ' "Instrument" sit; both indices stay 0 when no such column exists.
                    ' larrExeptions is shared across rows, so indices repeat, which Contains
                    ' ignores.
                    For llngCounter = 0 To lintTotalColumns

                        lobjScreenField = CType(mobjUserScreenFieldsColl(llngCounter), ScreenField)

                        If lobjScreenField IsNot Nothing Then

                            If lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse _
                                lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse _
                                lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then

                                If lobjScreenField.Field3 = "4" Then
                                    larrExeptions.Add(llngCounter)
                                End If

                            End If

                            If lobjScreenField.Name.Trim.ToUpper = "$SEGMENT$" Then
                                lintSegmentCol = llngCounter
                            End If

                            ' Case-sensitive match on "Instrument" anywhere in the name.
                            If lobjScreenField.Name.IndexOf("Instrument") > -1 Then
                                lintInstrumentCol = llngCounter
                            End If

                        End If

                    Next

                    ' Outside the futures segment, every marked column's Field3 becomes "2" for
                    ' this row, which changes the argument passed to GetFormattedValue below.
                    If CStr(lobjRow(lintSegmentCol)) <> Constants.General.SGT_FUTURES_VALUE Then
                        For llngCounter = 0 To lintTotalColumns
                            If larrExeptions IsNot Nothing AndAlso larrExeptions.Contains(llngCounter) Then
                                lobjScreenField = CType(mobjUserScreenFieldsColl(llngCounter), ScreenField)
                                lobjScreenField.Field3 = CStr(2)
                            End If
                        Next
                    Else
                        ' In the futures segment, the swap applies only when the instrument is
                        ' neither FUTCUR nor FUTIRD, and then only to marked columns whose Field3
                        ' is not numerically 4.
                        If CStr(lobjRow(lintInstrumentCol)).Trim.ToUpper() <> "FUTCUR" AndAlso CStr(lobjRow(lintInstrumentCol)).Trim.ToUpper() <> "FUTIRD" Then
                            For llngCounter = 0 To lintTotalColumns
                                If larrExeptions IsNot Nothing AndAlso larrExeptions.Contains(llngCounter) Then
                                    lobjScreenField = CType(mobjUserScreenFieldsColl(llngCounter), ScreenField)
                                    If CDbl(lobjScreenField.Field3()) <> CDbl(4) Then
                                        lobjScreenField.Field3 = CStr(2)
                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' Second pass builds the output cells. Names starting with "$" go through
                    ' GetValueForSpecialFields; others go through GetFormattedValue with the
                    ' column's data type, precision and Field3.
                    For llngCounter = 0 To lintTotalColumns
                        lobjScreenField = CType(mobjUserScreenFieldsColl.Item(llngCounter), ScreenField)
                        If lobjScreenField IsNot Nothing Then

                            If lobjScreenField.Name.StartsWith("$") Then
                                lobjStringBuilder.Append(GetValueForSpecialFields(lobjScreenField, lobjRow(llngCounter)))
                            Else
                                lobjStringBuilder.Append(GetFormattedValue(lobjRow(llngCounter), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                            End If
                            Try
                                ' Upper-casing in place means later rows see a value that is
                                ' already upper case.
                                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToUpper

                                Dim lstrAggFunction As String = lobjScreenField.FunctionType.ToUpper

                                If Not lstrAggFunction Is Nothing Then

                                    ' Replace removes every "$", not only the leading one.
                                    If lstrAggFunction.StartsWith("$") Then
                                        lstrAggFunction = lstrAggFunction.Replace("$", "")
                                    End If

                                    ' Only these five names feed the totals row; any other
                                    ' function leaves the column's total slot as Nothing, which
                                    ' prints empty.
                                    If lstrAggFunction.Trim.ToUpper = "SUM" OrElse lstrAggFunction.Trim.ToUpper = "AVG" OrElse _
                                        lstrAggFunction.Trim.ToUpper = "COUNT" OrElse lstrAggFunction.Trim.ToUpper = "MIN" OrElse _
                                        lstrAggFunction.Trim.ToUpper = "MAX" Then

                                        Dim lstrFieldValue As String
                                        Dim ldblAggVal As Double
                                        Dim ldblPrevVal As Double
                                        lstrFieldValue = CStr(lobjRow(llngCounter))
                                        Dim lstrVal As String

                                        ' A numeric value is formatted first and parsed back, so
                                        ' the total is built from the formatted number. A
                                        ' non-numeric value is decoded as a special field and
                                        ' counts only if that result is numeric; blank or
                                        ' undecodable values count as 0.
                                        If IsNumeric(lstrFieldValue) Then

                                            ldblAggVal = CDbl(GetFormattedValue(lstrFieldValue, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))

                                        Else
                                            If lstrFieldValue.Trim.Length > 0 Then
                                                lstrVal = GetValueForSpecialFields(lobjScreenField, lstrFieldValue)
                                                If lstrVal.Trim.Length > 0 AndAlso IsNumeric(lstrVal) Then
                                                    ldblAggVal = CDbl(lstrVal)
                                                Else
                                                    ldblAggVal = 0
                                                End If
                                            Else
                                                ldblAggVal = 0
                                            End If
                                        End If

                                        ' Holds this row's number only; the running total lives in
                                        ' larrSumRowDataAgg.
                                        lobjScreenField.Value = ldblAggVal

                                        ' Averages are summed and later divided by the count of
                                        ' non-zero values, so zeros do not pull the average down:
                                        ' 10, 0 and 20 give 30 over 2, which is 15.
                                        If lstrAggFunction = "AVG" OrElse lobjScreenField.Name.Trim.ToUpper = "$AVGPRICE$" Then
                                            larrSumRowAvgPos(llngCounter) = 1
                                            If ldblAggVal <> 0 Then
                                                larrSumRowAvgCnt(llngCounter) += 1
                                            End If
                                        End If

                                        ' The first positive value seeds MIN; before that, the
                                        ' empty slot converts to 0 as the previous value. Example:
                                        ' 5, 3, 8 give 5, then 3, then 3.
                                        If lstrAggFunction = "MIN" Then
                                            If larrSumRowDataAgg(llngCounter) Is Nothing AndAlso ldblAggVal > 0 Then
                                                larrSumRowDataAgg(llngCounter) = CStr(ldblAggVal)
                                                ldblPrevVal = CDbl(larrSumRowDataAgg(llngCounter))
                                            Else
                                                ldblPrevVal = CDbl(larrSumRowDataAgg(llngCounter))
                                            End If
                                        Else
                                            ' For the other functions an empty slot also converts
                                            ' to 0, so SUM, AVG and COUNT start from 0, and MAX
                                            ' compares against 0 first.
                                            ldblPrevVal = CDbl(larrSumRowDataAgg(llngCounter))
                                        End If

                                        Dim ldblValue As Double

                                        ' The running value is kept as text between rows and
                                        ' converted back each time.
                                        ldblValue = GetAggregateValuesBasedOnFunctionType(lstrAggFunction, ldblAggVal, ldblPrevVal)

                                        larrSumRowDataAgg(llngCounter) = CStr(ldblValue)

                                    End If

                                End If


                                If lobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                                    If UCase(lobjScreenField.DisplayName) = "EXCH" OrElse UCase(lobjScreenField.DisplayName) = "USERID" OrElse UCase(lobjScreenField.DisplayName) = "SELECT" OrElse UCase(lobjScreenField.DisplayName) = "MKT" Then
                                        lobjSumRowValues.Add(UCase(lobjScreenField.DisplayName), lobjRow(llngCounter))
                                    End If
                                End If
                            Catch lobjEx As Exception
                                Debug.WriteLine("Screen:GetDataString : Problem in some Aggregate function : " & lobjEx.Message)
                                Debug.WriteLine("Skipping the error , the total row may show wrong results")
                            End Try

                            lobjStringBuilder.Append("|")
                        End If
                    Next
                    ' Restores "4" on every marked column, so the next row starts from the stored
                    ' value before its own swap.
                    For Each lintExceptionCol As Integer In larrExeptions
                        CType(mobjUserScreenFieldsColl(lintExceptionCol), ScreenField).Field3 = "4"
                    Next
                    mintDataRows = mintDataRows + 1
                Next

                ' The array is created at its declaration, so the totals row is appended even when
                ' there are no data rows; the string then starts with "~".
                If larrSumRowDataAgg IsNot Nothing Then

                    lobjStringBuilder.Append("~")

                    ' Cells are joined by '|' with no leading or trailing separator. lstrSumRow
                    ' starts as Nothing, so the first pass adds nothing before the first cell.
                    For llngCounter = 0 To mobjUserScreenFieldsColl.Count - 1
                        If lstrSumRow IsNot Nothing Then
                            lstrSumRow = lstrSumRow & "|"
                        Else
                            lstrSumRow = lstrSumRow & ""
                        End If

                        ' Columns without an aggregate stay empty. Averages are the sum divided by
                        ' the non-zero count, rounded to 4 decimals by FormatNumber and turned
                        ' back into a number, so 10 over 3 gives 3.3333.
                        If larrSumRowDataAgg(llngCounter) Is Nothing Then
                            lstrSumRow = lstrSumRow & ""
                        ElseIf larrSumRowAvgPos(llngCounter) Then 'Whether it is average
                            lstrSumRow = lstrSumRow & Convert.ToDouble(FormatNumber(CDbl(larrSumRowDataAgg(llngCounter)) / larrSumRowAvgCnt(llngCounter), 4))
                        Else

                            ' An empty or zero total prints as "0".
                            If larrSumRowDataAgg(llngCounter).ToString = "" OrElse larrSumRowDataAgg(llngCounter).ToString = "0" Then
                                lstrSumRow = lstrSumRow & "0"
                            Else
                                lstrSumRow = lstrSumRow & larrSumRowDataAgg(llngCounter)
                            End If

                        End If
                    Next

                    ' The totals row counts as a row in the header.
                    mintDataRows += 1

                    lobjStringBuilder.Append(lstrSumRow)

                End If

            End If

            GetDataString = lobjStringBuilder.ToString

        Catch lobjEx As Exception
            ' The query text is traced too. The function then returns Nothing, which the caller
            ' concatenates as empty.
            Trace.WriteLine("Error in GetDataString() : " & lobjEx.Message)
            If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                Trace.WriteLine("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
            End If
        Finally
            lobjCmd = Nothing
            lobjSumRowValues.Clear()
            lobjSumRowValues = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Folds one value into the running result: SUM and AVG add, MAX and MIN keep the larger or the
    ''' smaller, and COUNT adds 1 whatever the value. Example: SUM with a previous 7 and a value of
    ''' 3 gives 10. Any other name returns 0.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, _
                                                                  ByVal pdblValue As Double, _
                                                                  ByVal pdblPreviousValue As Double) As Double
        Dim lstrAggFunctionType As String

        lstrAggFunctionType = pstrFunctionType.Trim.ToUpper()

        If lstrAggFunctionType = "SUM" Then
            Return pdblValue + pdblPreviousValue
        ElseIf lstrAggFunctionType = "MAX" Then
            Return Math.Max(pdblPreviousValue, pdblValue)
        ElseIf lstrAggFunctionType = "MIN" Then
            Return Math.Min(pdblPreviousValue, pdblValue)
        ElseIf lstrAggFunctionType = "COUNT" Then
            Return pdblPreviousValue + 1
        ElseIf lstrAggFunctionType = "AVG" Then
            Return pdblValue + pdblPreviousValue
        End If

    End Function

    Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, _
                                            ByRef pobjValue As Object) As String
        Dim lstrScreenFieldName As String
        Dim larrString() As String
        Dim larrAvgPrice() As String
        Dim larrLTP() As String
        Dim larrMtm() As String

        Dim lstrValue As String

        Try

            ' Matching uses the upper-cased, trimmed Name, and the constants are upper-cased too,
            ' so case in the stored name does not matter.
            lstrScreenFieldName = pobjScreenField.Name.Trim.ToUpper


            ' User name and back-office id values are passed through as text; Nothing and DBNull
            ' give an empty string.
            If lstrScreenFieldName = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lstrScreenFieldName = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                If pobjValue Is Nothing Then
                    Return ""
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return ""
                Else
                    Return CStr(pobjValue)
                End If
            ElseIf lstrScreenFieldName = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                If pobjValue Is Nothing Then
                    Return ""
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return ""
                Else
                    ' When Field4 is Nothing, none of this branch runs, and the value falls
                    ' through to the generic code at the end.
                    If (Not pobjScreenField.Field4 Is Nothing) Then
                        ' The value is late-bound here (Option Strict Off), so Split runs on
                        ' whatever string the column held. More than three '|' parts are decoded
                        ' by GetValue; otherwise the raw value is returned.
                        larrString = pobjValue.Split("|")
                        If larrString.Length > 3 Then
                            ' When part 0 equals MKT_CURRENCY_VALUE, the decoded number is scaled
                            ' by 10000 and shown with 4 decimals; otherwise the column's own
                            ' precision is used.
                            If CStr(larrString(0)) = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = GetFormattedValue(CDbl(GetValue(larrString)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrValue = GetFormattedValue(GetValue(larrString), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If

                            Return lstrValue
                        Else
                            Return CStr(pobjValue)
                        End If
                    End If
                End If
            ElseIf lstrScreenFieldName = "$Price$".ToUpper Then
                If pobjValue Is Nothing Then
                    Return "0.00"
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return "0.00"
                Else
                    If (Not pobjScreenField.Field4 Is Nothing) Then
                        larrString = pobjValue.Split("|")
                        ' $PRICE$ formats part 1 of the '|' list directly, with 4 decimals for the
                        ' currency market; fewer than two parts fall through to the generic code.
                        If larrString.Length > 1 Then
                            If CStr(larrString(0)) = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = GetFormattedValue(larrString(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrValue = GetFormattedValue(larrString(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrValue
                        End If

                    End If
                End If
            ElseIf lstrScreenFieldName = "$AVGPRICE$" Then

                If pobjValue Is Nothing Then
                    Return "0.00"
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return "0.00"
                Else
                    If (Not pobjScreenField.Field4 Is Nothing) Then
                        larrAvgPrice = pobjValue.Split("|")
                        ' $AVGPRICE$ needs more than three parts. GetValue then yields either the
                        ' amount divided by 100 or a price, depending on whether there are more
                        ' than four parts.
                        If larrAvgPrice.Length > 3 Then
                            If CStr(larrAvgPrice(0)) = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = GetFormattedValue(GetValue(larrAvgPrice), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrValue = GetFormattedValue(GetValue(larrAvgPrice), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrValue
                        Else
                            Return CStr(pobjValue)
                        End If
                    End If
                End If
            ElseIf lstrScreenFieldName = "$MTM$" Then

                If pobjValue Is Nothing Then
                    Return "0.00"
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return "0.00"
                Else
                    If (Not pobjScreenField.Field4 Is Nothing) Then
                        larrMtm = pobjValue.Split("|")
                        ' $MTM$ needs more than four parts, so GetValue takes its amount path. The
                        ' result is scaled by 10000 for the currency market and by 100 otherwise:
                        ' an amount of 12345 gives 123.45 from GetValue and 12345 after scaling.
                        If larrMtm.Length > 4 Then
                            If CStr(larrMtm(0)) = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = GetFormattedValue(CDbl(GetValue(larrMtm)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrValue = GetFormattedValue(CDbl(GetValue(larrMtm)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrValue
                        Else
                            Return CStr(pobjValue)
                        End If
                    End If
                End If
            ElseIf lstrScreenFieldName = "$LTP$" Then
                If pobjValue Is Nothing Then
                    Return "0.00"
                ElseIf pobjValue Is System.DBNull.Value Then
                    Return "0.00"
                Else
                    If Not pobjValue Is Nothing Then
                        ' $LTP$ splits on '^' instead, with part 2 holding the market id, and
                        ' calls GetValue in its LTP layout.
                        larrLTP = pobjValue.Split("^")
                        ' With three or fewer parts, lstrValue is still unset, and Nothing is
                        ' returned.
                        If larrLTP.Length > 2 Then
                            If CStr(larrLTP(2)) = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = GetFormattedValue(CDbl(GetValue(larrLTP, True)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrValue = GetFormattedValue(CDbl(GetValue(larrLTP, True)) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                        End If
                        Return lstrValue
                    End If
                End If
            End If

            ' Generic path for the remaining $ names: a value must be numeric and parse as an
            ' Integer to be mapped to a name.
            If pobjValue Is Nothing Then
                lstrValue = ""
                Return ""
            ElseIf pobjValue Is System.DBNull.Value Then
                Return ""
            End If

            Dim lintValue As Integer
            ' A value with a fraction passes IsNumeric but makes Integer.Parse throw, and the
            ' Catch below returns an empty string.
            If IsNumeric(pobjValue) Then
                lintValue = Integer.Parse(CStr(pobjValue))
            Else
                Return ""
            End If

            ' Only exchange, market and segment names are mapped; any other $ name returns Nothing
            ' here.
            Select Case lstrScreenFieldName

                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrValue = mobjUtilityEMS.GetExchangeString(lintValue)
                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrValue = mobjUtilityEMS.GetMarketString(CType(lintValue, String))
                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrValue = mobjUtilityEMS.GetSegmentString(lintValue)
            End Select

            Return lstrValue
        Catch
            ' Any exception in this method gives an empty cell.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Decodes a split value into a number as text. In the normal layout, part 0 is the market, 1
    ''' the token and 2 the exchange. More than four parts mean part 3 is a quantity and part 4 an
    ''' amount; exactly four mean part 3 is a price. The LTP layout reads token, exchange and market
    ''' from parts 0 to 2 and sets no price. Fewer than three parts give "0", and an exception gives
    ''' Nothing.
    ''' </summary>
    Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False) As String
        Dim lblnIsPrice As Boolean
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim lintQuantity As Integer
        Dim llngPrice As Long
        Dim lintToken As Integer
        Dim llngAmount As Long
        Dim lstrValue As String
        Dim lintHundred As Integer
        Dim lintPriceDivisor As Integer
        Dim llngBoardLot As Long
        Dim llngDenominator As Long
        Dim llngNumerator As Long
        Dim lobjScript As Utilities.IScript

        ' Locks the shared script utility, so GetValue calls from all instances run one at a time.
        SyncLock mobjUtilityScrip
            Try
                lstrValue = "0"
                If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then
                    lintPriceDivisor = 10000
                    lintHundred = 100

                    If Not Is_LTP Then
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintMarketId = CInt(pobjArr(0).Trim)
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintToken = CInt(pobjArr(1).Trim)
                        End If
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintExchangeId = CInt(pobjArr(2).Trim)
                        End If

                        If pobjArr.Length > 4 Then
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                lintQuantity = CInt(pobjArr(3).Trim)
                            End If
                            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                llngAmount = CLng(pobjArr(4).Trim)
                                ' For the EX_USE exchange in the currency market, the amount is
                                ' scaled by 100 before the common division.
                                If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    llngAmount = llngAmount * 100
                                End If
                            End If

                            ' A zero amount or a zero quantity gives "0".
                            If llngAmount = 0 OrElse lintQuantity = 0 Then
                                Return CStr(0)
                            End If

                            ' The amount is in hundredths: 12345 gives "123.45".
                            lstrValue = CStr(llngAmount / 100)
                        Else
                            lblnIsPrice = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                llngPrice = CLng(pobjArr(3).Trim)
                                ' Currency-market prices are scaled by 100 here, before the
                                ' screen-specific step below may replace lstrValue.
                                If lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = CStr(llngPrice * 100)
                                Else
                                    lstrValue = CStr(llngPrice)
                                End If
                            End If
                        End If
                    Else
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintToken = CInt(pobjArr(0).Trim)
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintExchangeId = CInt(pobjArr(1).Trim)
                        End If
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintMarketId = CInt(pobjArr(2).Trim)
                        End If
                    End If

                    ' Screen-specific price rules, chosen first by this instance's screen id and
                    ' then by exchange and market.
                    If lblnIsPrice Then
                        ' Trades: EX_NORVEVO_VALUE currency prices and equity or derivative prices
                        ' stay raw; EX_USE currency prices become price × board lot / 10000; any
                        ' other combination keeps the value set above.
                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES Then
                            If lintExchangeId = Constants.General.EX_NORVEVO_VALUE AndAlso lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                lstrValue = CStr(llngPrice)
                            ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                lobjScript = mobjUtilityScrip.GetScript(lintExchangeId, lintToken, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CStr(llngPrice * CType(lobjScript, Utilities.Contract).BoardLotQuantity / lintPriceDivisor)
                                End If
                            ElseIf lintMarketId = Constants.General.MKT_EQUITY_VALUE OrElse lintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                lstrValue = CStr(llngPrice)
                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER Then
                            ' Orders: only currency-market prices change, by the same raw or
                            ' board-lot rule used for trades.
                            If lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                If lintExchangeId = Constants.General.EX_NORVEVO_VALUE Then
                                    lstrValue = CStr(llngPrice)
                                ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                    lobjScript = mobjUtilityScrip.GetScript(lintExchangeId, lintToken, lintMarketId)
                                    If Not lobjScript Is Nothing Then
                                        lstrValue = CStr(llngPrice * CType(lobjScript, Utilities.Contract).BoardLotQuantity / lintPriceDivisor)
                                    End If
                                End If
                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                            ' Net position: currency prices become price × board lot / 10000 /
                            ' 100; equity or derivative prices are divided by 10000, so 1234500
                            ' gives 123.45.
                            If lintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                lobjScript = mobjUtilityScrip.GetScript(lintExchangeId, lintToken, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CStr(llngPrice * CType(lobjScript, Utilities.Contract).BoardLotQuantity / lintPriceDivisor)
                                    lstrValue = CStr(CDbl(lstrValue) / 100)
                                End If
                            ElseIf lintMarketId = Constants.General.MKT_EQUITY_VALUE OrElse lintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                lstrValue = CStr(llngPrice / lintPriceDivisor)
                            End If
                        ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                            ' Other screens, EX_MCX_VALUE with MKT_COMMODITIES_VALUE: board lot ×
                            ' numerator × price / (denominator × 100). For example, lot 10,
                            ' numerator 1, denominator 1 and price 5000 give 500.
                            lobjScript = mobjUtilityScrip.GetScript(lintExchangeId, lintToken, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                llngBoardLot = CType(lobjScript, Utilities.Contract).BoardLotQuantity
                                llngNumerator = CType(lobjScript, Utilities.Contract).Numerator
                                llngDenominator = CType(lobjScript, Utilities.Contract).Denominator
                                lstrValue = CStr((llngBoardLot * llngNumerator * llngPrice) / (llngDenominator * lintHundred))
                            End If
                        ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                            ' Other screens, EX_NCDEX_VALUE in any market: price × numerator /
                            ' (denominator × 100).
                            lobjScript = mobjUtilityScrip.GetScript(lintExchangeId, lintToken, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                llngBoardLot = CType(lobjScript, Utilities.Contract).BoardLotQuantity
                                llngNumerator = CType(lobjScript, Utilities.Contract).Numerator
                                llngDenominator = CType(lobjScript, Utilities.Contract).Denominator
                                lstrValue = CStr((llngPrice * llngNumerator) / (llngDenominator * lintHundred))
                            End If
                        End If
                    End If
                End If

                Return lstrValue
            Catch ex As Exception
            End Try
        End SyncLock
    End Function

#End Region

#Region "Pre Edit"

    ''' <summary>
    ''' Ordinals of the UserScreenFields columns. The record positions used by
    ''' SetPreEditUserScreenFields follow this order: 0 id, 1 user, 3 screen, 4 field, 5 position, 7
    ''' created at, 12 FIELD3, 14 row state.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
    End Enum

    ''' <summary>
    ''' Returns the user's layout for editing as "0||count", then one record per field. Chosen
    ''' fields come first, each holding every stored column followed by COLUMNSEPARATOR, then the
    ''' display name, removable Y/N and a fixed "Y". Then come screen fields not chosen: blank
    ''' except screen id, SFId, position and width in the FIELD3 slot, ending with the display name,
    ''' removable Y/N and default Y/N. Errors return "1|message|0".
    ''' </summary>
    Public Function GetPreEditUserScreenFields(Optional ByVal pblnSetToDefault As Boolean = False) As String
        Dim lstrQuery As String
        Dim lobjCmd As SqlCommand
        Dim lobjDataReader As SqlDataReader = Nothing
        Dim lintColumnCount As Integer
        Dim lintCounter As Integer
        Dim lintPreEditCount As Integer
        Dim lstrPreEditFields As New Text.StringBuilder
        Dim lobjScreenField As ScreenField
        Dim lobjTable As Hashtable

        lobjTable = New Hashtable

        Try
            ' Calls both loaders directly; they still skip the query when the data is loaded and
            ' the forced-search flag is off.
            GetScreenData()
            GetScreenFieldsData()

            ' With pblnSetToDefault, the user's rows are deleted and re-seeded from the default
            ' fields.
            If Not IsDataInUserScreenFields() OrElse pblnSetToDefault Then
                FillDataInUserScreenFieldsTable(pblnSetToDefault)
            End If

            GetUserScreenFieldsData()

            ' The rows are read again here, rather than taken from mobjUserScreenFieldsColl, so
            ' every stored column is emitted.
            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjCmd.CommandText = lstrQuery
            lobjDataReader = lobjCmd.ExecuteReader()

            If Not lobjDataReader Is Nothing Then
                While lobjDataReader.Read()
                    ' Rows whose SFId is not in the screen hash are skipped and not counted.
                    lobjScreenField = CType(mobjScreenFieldsHashColl.Item(lobjDataReader(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
                    If lobjScreenField Is Nothing Then Continue While

                    lintColumnCount = lobjDataReader.FieldCount()

                    If lstrPreEditFields.Length > 0 Then
                        lstrPreEditFields.Append(Constants.StockConstants.RECORDSEPARATOR)
                    End If

                    For lcounter As Integer = 0 To lintColumnCount - 1
                        lstrPreEditFields.Append(GetStringValue(lobjDataReader(lcounter)))
                        lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Next

                    ' The three trailing columns follow the stored ones, with no separator after
                    ' the last.
                    lstrPreEditFields.Append(lobjScreenField.DisplayName)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjScreenField.IsRemovable() Then
                        lstrPreEditFields.Append("Y")
                    Else
                        lstrPreEditFields.Append("N")
                    End If

                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrPreEditFields.Append("Y")

                    lintPreEditCount += 1
                End While
            End If

            ' Hashtable.Add throws on a repeated SFId, which sends the whole call to the error
            ' result.
            For lintCounter = 0 To mobjUserScreenFieldsColl.Count - 1
                lobjScreenField = CType(mobjUserScreenFieldsColl(lintCounter), ScreenField)
                lobjTable.Add(lobjScreenField.SFId, lobjScreenField)
            Next
            lobjScreenField = Nothing

            For lintCounter = 0 To mobjScreenFieldsColl.Count - 1
                lobjScreenField = CType(mobjScreenFieldsColl(lintCounter), ScreenField)
                ' Only fields absent from the loaded user columns are offered as additions.
                If Not lobjTable.Contains(lobjScreenField.SFId) Then
                    lintPreEditCount += 1
                    lstrPreEditFields.Append(Constants.StockConstants.RECORDSEPARATOR)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'USFID
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'UserID
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'Mode
                    lstrPreEditFields.Append(mintScreenId) 'ScreenId
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrPreEditFields.Append(lobjScreenField.SFId) 'ScreenFieldID
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrPreEditFields.Append(lobjScreenField.Position) 'USFPosition
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'CreatedBy
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'CreatedAt
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'LastUpdatedBy
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'LastUpdatedAt
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'Field1
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'Field2
                    lstrPreEditFields.Append(lobjScreenField.Width)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'Field4
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR) 'RowState
                    lstrPreEditFields.Append(lobjScreenField.DisplayName)
                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjScreenField.IsRemovable() Then
                        lstrPreEditFields.Append("Y")
                    Else
                        lstrPreEditFields.Append("N")
                    End If

                    lstrPreEditFields.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjScreenField.IsDefault() Then
                        lstrPreEditFields.Append("Y")
                    Else
                        lstrPreEditFields.Append("N")
                    End If
                End If
            Next

            ' The separator after the count opens the first record. Records in the first part are
            ' separated from one another, and each record in the second part carries its own
            ' leading separator.
            Return "0||" & lintPreEditCount & Constants.StockConstants.RECORDSEPARATOR & lstrPreEditFields.ToString

        Catch ex As Exception
            Trace.WriteLine("Error in GetPreEditUserScreenFields() : " & ex.Message)
            Return "1|" & ex.Message & "|0"
        Finally
            If Not lobjDataReader Is Nothing Then
                lobjDataReader.Close()
            End If
            lobjDataReader = Nothing
            lobjCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces the user's layout for this screen inside one transaction: deletes all their rows,
    ''' then inserts each received record with fresh ids counting up from the current max + 1. Any
    ''' failure rolls everything back and rethrows. Example: with a max id of 40 and three records,
    ''' the new ids are 41, 42 and 43.
    ''' </summary>
    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
        Dim lobjCmd As SqlCommand
        Dim lobjRecordHelper As RecordHelper
        Dim larrRecord() As String
        Dim lintRecordsCount As Integer
        Dim lintRecordCount As Integer
        Dim ObjCount As Object
        Dim lstrQuery As String
        Dim lobjTransaction As SqlTransaction

        Try
            lobjRecordHelper = New RecordHelper(pstrUSFRecords)

            ' Field 2 of record 0 holds how many records follow; a blank means none, leaving only
            ' the delete.
            If lobjRecordHelper.getField(0, 2).Trim.Length = 0 Then 'UpdatedRecordNo. as per new logic.
                lintRecordsCount = 0
            Else
                lintRecordsCount = CInt(lobjRecordHelper.getField(0, 2))
            End If

            lobjCmd = mobjUserScreenFieldsConn.CreateCommand()

            ' The transaction covers the delete, the max read and all inserts, so a failed insert
            ' leaves the old rows in place.
            lobjTransaction = mobjUserScreenFieldsConn.BeginTransaction()
            lobjCmd.Transaction = lobjTransaction

            lobjCmd.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                " and " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId
            lobjCmd.ExecuteNonQuery()

            Try
                ' Read inside the same transaction. An empty table returns DBNull, which is
                ' treated as 0; a failure here is ignored.
                lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjCmd = mobjUserScreenFieldsConn.CreateCommand()

                lobjCmd.CommandText = lstrQuery
                lobjCmd.Transaction = lobjTransaction

                ObjCount = lobjCmd.ExecuteScalar()

                If ObjCount Is System.DBNull.Value Then
                    ObjCount = 0
                End If
            Catch ex As Exception
            End Try

            ' Records are numbered from 1 in the helper, after the header record 0.
            For lintRecordCount = 1 To lintRecordsCount
                larrRecord = lobjRecordHelper.getRecord(lintRecordCount)

                ' New and existing records alike receive the next id; the old id is not kept.
                If larrRecord(0).Trim.Length = 0 Then 'New record added during edit
                    ObjCount = ObjCount + 1

                    larrRecord(0) = CStr(ObjCount)
                    larrRecord(1) = CStr(mlngUsId)
                    larrRecord(14) = CStr(1)

                    larrRecord(7) = GetSQLDateValue(CStr(Now)).Replace("'", "")

                Else 'Existing record updated
                    ObjCount = ObjCount + 1
                    larrRecord(0) = CStr(ObjCount)
                End If

                ' The INSERT text carries id, user, mode, creation time and row state inline.
                ' Screen, field, position and FIELD3 go in as parameters, cleared first because
                ' the command is reused.
                lobjCmd.CommandText = GetUserScreenFieldsQuery(larrRecord)
                lobjCmd.Parameters.Clear()
                lobjCmd.Parameters.Add(New SqlParameter("@USFSCRID", larrRecord(3)))
                lobjCmd.Parameters.Add(New SqlParameter("@USFSFID", larrRecord(4)))
                lobjCmd.Parameters.Add(New SqlParameter("@USFPosition", larrRecord(5)))
                lobjCmd.Parameters.Add(New SqlParameter("@USFFIELD3", larrRecord(12)))
                lobjCmd.ExecuteNonQuery()
            Next

            lobjTransaction.Commit()

        Catch ex As Exception
            If Not lobjTransaction Is Nothing Then
                lobjTransaction.Rollback()
            End If
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the INSERT for one edited record. Only positions 0, 3, 4, 5 and 12 of the record are
    ''' used; user id, mode, creator, creation time, the Null columns and row state 1 come from this
    ''' instance and the clock.
    ''' </summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
        Dim objStringBuilder As New System.Text.StringBuilder

        objStringBuilder.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId ,")
        objStringBuilder.Append(" USFSCRID")
        objStringBuilder.Append(" , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt ,")
        objStringBuilder.Append(" USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 ,")
        objStringBuilder.Append(" USFFIELD3 , USFFIELD4 , USFROWSTATE )")
        objStringBuilder.Append(" VALUES ( ")
        objStringBuilder.Append(lstrRecord(0))
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(mlngUsId)
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(THICK_CLIENT)
        objStringBuilder.Append(" , ")
        objStringBuilder.Append("@USFSCRID")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append("@USFSFID")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append("@USFPosition")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(mlngUsId)
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(GetSQLDateValue(CStr(Now)))
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" Null ")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" Null ")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" Null ")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" Null ")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append("@USFFIELD3")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" Null ")
        objStringBuilder.Append(" , ")
        objStringBuilder.Append(" 1 ")
        objStringBuilder.Append(" ) ")

        Return objStringBuilder.ToString()

    End Function

#End Region


#Region "Screens"

    ''' <summary>
    ''' Loads the screen's FROM text, filter and summary flag. Returns True after a query that ran,
    ''' even when no active row matched (both texts are then empty), and False when it fails. It
    ''' also returns False by default when it skips the query because the FROM text is loaded and
    ''' the forced-search flag is off.
    ''' </summary>
    Private Function GetScreenData() As Boolean
        Dim lstrQuery As String
        Dim lobjCmd As SqlCommand
        Dim lobjSQLDataAdapter As SqlDataAdapter
        Dim lobjDataSet As New DataSet
        Dim lobjDataRow As DataRow
        Dim lobjDataRows As DataRowCollection
        Dim lobjDataColumns As DataColumnCollection


        If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then

            Try

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & _
                    " WHERE " & Constants.ScreenBean.f_Id & " = " & mintScreenId & _
                    " AND " & Constants.ScreenBean.f_RowState & " > 0 "

                lobjCmd = mobjScreensConn.CreateCommand()
                lobjCmd.CommandText = lstrQuery

                ' Fill runs under a lock on the connection object, like the other readers of it.
                SyncLock mobjScreensConn
                    lobjSQLDataAdapter = New SqlDataAdapter(lobjCmd)
                    lobjSQLDataAdapter.Fill(lobjDataSet)
                End SyncLock

                lobjDataRows = lobjDataSet.Tables(0).Rows
                lobjDataColumns = lobjDataSet.Tables(0).Columns

                ' Cleared before reading, so a missing screen leaves no stale FROM text or filter.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""

                If Not lobjDataRows Is Nothing AndAlso lobjDataRows.Count > 0 Then

                    lobjDataRow = lobjDataRows(0)

                    ' The FROM text is normalised by ConvertFunctionsToSqliteFormat, which also
                    ' upper-cases it.
                    mstrSCRTable = CStr(lobjDataRow(Constants.ScreenBean.f_Tables))
                    If mstrSCRTable.Trim.Length > 0 Then
                        mstrSCRTable = ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)
                    End If
                    mstrSCRWhereClause = CStr(lobjDataRow(Constants.ScreenBean.f_WhereClause))

                    ' The column is optional; when it is absent, the summary flag keeps its
                    ' earlier value.
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDataColumns, "SCRSUMMARYTYPE")

                    If mblnSummaryTypeIsPresent Then

                        If Not IsDBNull(lobjDataRow("SCRSUMMARYTYPE")) Then
                            mblnsummaryType = Convert.ToBoolean(lobjDataRow("SCRSUMMARYTYPE"))
                        Else
                            mblnsummaryType = False
                        End If

                    End If

                End If

                Return True
            Catch lobjEx As Exception
                Trace.WriteLine("Error in GetScreenData() : " & lobjEx.Message)
                Return False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjSQLDataAdapter Is Nothing Then
                    lobjSQLDataAdapter.Dispose()
                End If
            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns the live list, not a copy; the list is replaced on each reload.
    ''' </summary>
    Public ReadOnly Property GetUserScreenFields() As ArrayList
        Get
            Return mobjUserScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Any exception counts as 0.
    ''' </summary>
    Private Function GetScreenFieldsCount() As Integer
        Try
            Return mobjUserScreenFieldsColl.Count
        Catch lobjEx As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Case-insensitive; only the sought name is trimmed.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
        Dim i As Integer

        For i = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection(i).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next
        Return False

    End Function

#Region " ScreenField Screen Field Related Changes "

    ''' <summary>
    ''' Loads this screen's active fields, in position order, into a new list and hash that replace
    ''' the old ones, so earlier references keep the old objects. Skips the query when fields are
    ''' loaded and the forced-search flag is off, and then returns False by default.
    ''' </summary>
    Private Function GetScreenFieldsData() As Boolean
        Dim lobjSQLDataAdapter As SqlDataAdapter
        Dim lobjDataSet As New DataSet
        Dim lobjDataRow As DataRow
        Dim lobjDataRows As DataRowCollection
        Dim lobjDataColumns As DataColumnCollection
        Dim lstrQuery As String
        Dim lobjCmd As SqlCommand
        Dim lobjScreenField As ScreenField
        Dim lstrAggregateFunction As String

        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

            'The collections are created anew on every load,
            'so they do not hold duplicated items.

            Try
                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & _
                    " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                    " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

                lobjCmd = mobjScreensConn.CreateCommand()
                lobjCmd.CommandText = lstrQuery

                SyncLock mobjScreensConn
                    lobjSQLDataAdapter = New SqlDataAdapter(lobjCmd)
                    lobjSQLDataAdapter.Fill(lobjDataSet)
                End SyncLock

                lobjDataRows = lobjDataSet.Tables(0).Rows
                lobjDataColumns = lobjDataSet.Tables(0).Columns

                If Not lobjDataRows Is Nothing AndAlso Not lobjDataColumns Is Nothing Then

                    mobjScreenFieldsColl = New ScreenFieldsArraylistSQL
                    mobjScreenFieldsHashColl = New Hashtable

                    ' Checked once per load, so rows read the column only when it exists.
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDataColumns, "SFAggregateFunction")

                    For Each lobjDataRow In lobjDataRows

                        Try

                            ' Aggregate functions are taken only for a summary screen, so
                            ' GetScreenData must run first to set the flag.
                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregateFunction = ""
                                Else
                                    If Not IsDBNull(lobjDataRow("SFAggregateFunction")) Then
                                        lstrAggregateFunction = CStr(lobjDataRow("SFAggregateFunction"))
                                    Else
                                        lstrAggregateFunction = ""
                                    End If
                                End If
                            Else
                                lstrAggregateFunction = ""
                            End If

                            ' A row that fails conversion is traced and skipped; the remaining
                            ' rows still load.
                            lobjScreenField = New ScreenField(CInt(lobjDataRow(Constants.ScreenFieldBean.f_ScrId)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Id)), CStr(lobjDataRow(Constants.ScreenFieldBean.f_Name)), _
                                                CStr(lobjDataRow(Constants.ScreenFieldBean.f_DisplayName)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_DataType)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Type)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Width)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Precision)), _
                                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Position)), _
                                                Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD3")), _
                                                Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD4")), _
                                                Utilities.LocalDbUtilitySQL.GetStringValue(lstrAggregateFunction))


                            ' Set after construction; blank values become "0" through the property
                            ' setter.
                            lobjScreenField.MarketWatchType = Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.ScreenFieldBean.f_Field1))
                            mobjScreenFieldsColl.Add(lobjScreenField)
                            ' The field was already added to the list, so a repeated SFId throws
                            ' here and leaves that field in the list but not in the hash.
                            mobjScreenFieldsHashColl.Add(lobjDataRow(Constants.ScreenFieldBean.f_Id), lobjScreenField)

                        Catch lobjEx As Exception
                            Trace.WriteLine("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & lobjEx.Message)
                        End Try

                    Next

                End If
                Return True
            Catch lobjEx As Exception
                Trace.WriteLine("Error in GetScreenFieldsData() : " & lobjEx.Message)
                Return False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjSQLDataAdapter Is Nothing Then
                    lobjSQLDataAdapter.Dispose()
                End If

                lobjCmd = Nothing
            End Try


        End If


    End Function

#End Region

#Region " UserScreenFields"

    ''' <summary>
    ''' Rebuilds the user's columns by joining each active user row, in position order, to the
    ''' screen field with the same SFId. Each new field copies the screen definition but takes the
    ''' screen id and position from the user row and the width from its FIELD3. With no rows, the
    ''' previous list is kept.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean
        Dim lobjSQLDataAdapter As SqlDataAdapter
        Dim lobjDataSet As New DataSet
        Dim lobjDataRow As DataRow
        Dim lobjDataRows As DataRowCollection
        Dim lobjDataColumns As DataColumnCollection
        Dim lstrQuery As String
        Dim lobjCmd As SqlCommand

        Dim lobjScreenField As ScreenField
        Dim lobjScreenFields As ScreenField

        Try

            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjCmd.CommandText = lstrQuery

            SyncLock mobjUserScreenFieldsConn
                lobjSQLDataAdapter = New SqlDataAdapter(lobjCmd)
                lobjSQLDataAdapter.Fill(lobjDataSet)
            End SyncLock

            lobjDataRows = lobjDataSet.Tables(0).Rows
            lobjDataColumns = lobjDataSet.Tables(0).Columns

            ' Zero rows skip the rebuild.
            If Not lobjDataRows Is Nothing AndAlso Not lobjDataColumns Is Nothing AndAlso lobjDataRows.Count > 0 AndAlso _
                lobjDataColumns.Count > 0 Then
                mobjUserScreenFieldsColl = New ArrayList

                For Each lobjDataRow In lobjDataRows
                    ' Rows whose SFId is missing from the screen hash are skipped, which is why
                    ' GetScreenFieldsData must run first.
                    lobjScreenFields = CType(mobjScreenFieldsHashColl(lobjDataRow(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
                    Try
                        If Not lobjScreenFields Is Nothing Then

                            ' A blank or non-numeric FIELD3 makes CInt throw; that row is traced
                            ' and skipped.
                            lobjScreenField = New ScreenField(CInt(lobjDataRow(Constants.UserScreenFieldBean.f_ScrId)), _
                                lobjScreenFields.SFId, lobjScreenFields.Name, lobjScreenFields.DisplayName, lobjScreenFields.DataType, lobjScreenFields.SFType, _
                                CInt(GetStringValue(lobjDataRow(Constants.UserScreenFieldBean.f_Field3))), lobjScreenFields.Precision, CInt(lobjDataRow(Constants.UserScreenFieldBean.f_Position)), lobjScreenFields.Field3, _
                                lobjScreenFields.Field4, GetStringValue(lobjScreenFields.FunctionType))

                            mobjUserScreenFieldsColl.Add(lobjScreenField)
                        End If
                    Catch lobjEx As Exception
                        Trace.WriteLine("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & lobjEx.Message)
                    End Try
                Next

            End If
            Return True
        Catch lobjEx As Exception
            Trace.WriteLine("Error in GetUserScreenFieldsData() : " & lobjEx.Message)
            Return False
        Finally
            If Not lobjDataSet Is Nothing Then
                lobjDataSet.Clear()
                lobjDataSet.Dispose()
            End If
            If Not lobjSQLDataAdapter Is Nothing Then
                lobjSQLDataAdapter.Dispose()
            End If
            lobjCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Seeds the user's layout by inserting, with its screen position and width, every default
    ''' field, or every field on the SCREEN_LIST_NETPOSITION screen. Returns False when there are no
    ''' screen fields or on error.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable(Optional ByVal pblnSetDefault As Boolean = False) As Boolean

        Dim lobjCommand As SqlCommand
        Dim lstrUserScreenFieldsInsertCommand As String
        Dim lintCount As Integer
        Dim lobjScreenField As ScreenField
        Dim lintCounter As Integer

        Try

            lintCount = mobjScreenFieldsColl.Count

            If lintCount > 0 Then
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()

                SyncLock mobjUserScreenFieldsConn

                    ' On reset, the user's existing rows for this screen are deleted first.
                    If pblnSetDefault Then
                        lobjCommand.CommandText = " Delete from UserScreenFields where USFUSId =  " & mlngUsId & " and USFSCRID =  " & mintScreenId
                        lobjCommand.ExecuteNonQuery()
                    End If

                    For lintCounter = 0 To lintCount - 1
                        lobjScreenField = CType(mobjScreenFieldsColl(lintCounter), ScreenField)
                        ' Each insert reads the max id + 1 first, so ids continue from the largest
                        ' one already stored.
                        If lobjScreenField.IsDefault() OrElse (mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) Then
                            lstrUserScreenFieldsInsertCommand = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjCommand.CommandText = lstrUserScreenFieldsInsertCommand
                                lobjCommand.ExecuteNonQuery()
                            Catch lobjEx As Exception
                                ' A failed insert is traced, and the loop continues with the next
                                ' field.
                                Trace.WriteLine("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrUserScreenFieldsInsertCommand)
                            End Try
                        End If
                    Next

                End SyncLock

                lobjCommand = Nothing


                Return True
            Else
                Return False
            End If
        Catch lobjEx As Exception
            Trace.WriteLine("Error in FillDataInUserScreenFieldsTabl() : " & lobjEx.Message)

            Return False
        Finally
            lobjCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds one literal INSERT for a default field, with USFID set to the current max + 1 (12
    ''' stored gives 13), the field's width in USFFIELD3 and row state 1. Returns an empty string on
    ''' error, which then fails when executed.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String
        Dim lobjCommand As SqlCommand
        Dim lobjStringBuilder As New Text.StringBuilder
        Dim lobjResult As Object
        Dim lstrQuery As String
        Try

            lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery

            lobjResult = lobjCommand.ExecuteScalar()

            ' An empty table gives DBNull, which is taken as 0, so the first id is 1.
            If lobjResult Is System.DBNull.Value Then
                lobjResult = 0
            End If

            ' With Option Strict Off, the boxed result is added as a number.
            lobjResult = lobjResult + 1

            lobjStringBuilder.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId ,")
            lobjStringBuilder.Append(" USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt ,")
            lobjStringBuilder.Append(" USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 ,")
            lobjStringBuilder.Append(" USFFIELD3 , USFFIELD4 , USFROWSTATE )")
            lobjStringBuilder.Append(" VALUES ( ")
            lobjStringBuilder.Append(lobjResult)

            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(mlngUsId)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(THICK_CLIENT)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(mintScreenId)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(pobjScreenField.SFId)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(pobjScreenField.Position)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(mlngUsId)
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" Null ")
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" Null ")
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" Null ")
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" Null ")
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(CStr(pobjScreenField.Width)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" Null ")
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(" 1 ")
            lobjStringBuilder.Append(" ) ")

            Return lobjStringBuilder.ToString()
        Catch lobjEx As Exception
            Return ""
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function

#End Region



#End Region

#Region " Get Screen Query "

    ''' <summary>
    ''' Builds " SELECT cols FROM table" plus any WHERE, from the user columns in order. Plain names
    ''' are written as they are; names wrapped in $ are replaced by an expression from Field3 or
    ''' Field4. Example: NAME and $PRICE$ give " SELECT NAME , &lt;Field4&gt; FROM &lt;table&gt;  ".
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String

        Dim lintCount As Integer
        Dim lobjScreenField As ScreenField
        Dim lobjStringBuilder As Text.StringBuilder
        Dim i As Integer
        Dim lobjScreensField As ScreenField

        Try
            lintCount = mobjUserScreenFieldsColl.Count
            lobjStringBuilder = New Text.StringBuilder

            lobjStringBuilder.Append(" SELECT ")

            For i = 0 To lintCount - 1
                lobjScreenField = CType(mobjUserScreenFieldsColl.Item(i), ScreenField)

                ' Both a leading and a trailing "$" are required; otherwise the name is used as a
                ' column name.
                If lobjScreenField.Name.Trim.StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
                    If lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                        lobjScreensField = CType(Me.mobjScreenFieldsHashColl(lobjScreenField.SFId), ScreenField)
                        If Not lobjScreensField Is Nothing Then
                            ' The split checks the user column's Field4, but the text appended is
                            ' the screen field's Field4; GetUserScreenFieldsData copies the one
                            ' from the other.
                            If lobjScreenField.Field4.Trim.Split("|"c).Length > 3 Then
                                lobjStringBuilder.Append(lobjScreensField.Field4)
                            Else
                                lobjStringBuilder.Append(lobjScreenField.Name.Replace("$", ""))
                            End If
                        End If
                    ElseIf lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper() OrElse lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                        Dim lstrBackOfficeID As String
                        lstrBackOfficeID = lobjScreenField.Field3.Trim.ToUpper
                        ' Works on Field3 upper-cased: a trailing "ID" is swapped for
                        ' "BackOfficeId", and a trailing "BY" gains "LoginId". So "ClientId" gives
                        ' "CLIENTBackOfficeId" and "CreatedBy" gives "CREATEDBYLoginId"; anything
                        ' else is used as stored.
                        If lstrBackOfficeID.EndsWith("ID") Then
                            lstrBackOfficeID = lstrBackOfficeID.Substring(0, lstrBackOfficeID.Length - 2) & "BackOfficeId"
                            lobjStringBuilder.Append(lstrBackOfficeID)
                        ElseIf lstrBackOfficeID.EndsWith("BY") Then
                            lstrBackOfficeID = lstrBackOfficeID & "LoginId"
                            lobjStringBuilder.Append(lstrBackOfficeID)
                        Else
                            lobjStringBuilder.Append(lobjScreenField.Field3)
                        End If
                    ElseIf lobjScreenField.Name.Trim.ToUpper() = "$Price$".ToUpper OrElse lobjScreenField.Name.ToUpper() = "$AvgPrice$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$MTM$" Then
                        ' Price, average price and MTM select the screen field's Field4
                        ' expression; an unknown SFId selects an empty literal.
                        lobjScreensField = CType(mobjScreenFieldsHashColl(lobjScreenField.SFId), ScreenField)
                        If Not lobjScreensField Is Nothing Then
                            lobjStringBuilder.Append(lobjScreensField.Field4)
                        Else
                            lobjStringBuilder.Append("''")
                        End If
                    ElseIf lobjScreenField.Name.ToUpper = "$LTP$" Then
                        lobjScreensField = CType(mobjScreenFieldsHashColl(lobjScreenField.SFId), ScreenField)
                        If Not lobjScreensField Is Nothing Then
                            lobjStringBuilder.Append(lobjScreensField.Field4)
                        Else
                            lobjStringBuilder.Append("''")
                        End If
                    Else
                        ' Other $ names select Field3 when it has text, or an empty literal
                        ' otherwise, which keeps the column count matching the DataTable.
                        If lobjScreenField.Field3 <> Nothing And lobjScreenField.Field3.Trim <> "" Then
                            lobjStringBuilder.Append(lobjScreenField.Field3)
                        Else
                            lobjStringBuilder.Append("''")
                        End If
                    End If
                Else
                    lobjStringBuilder.Append(lobjScreenField.Name)
                End If

                ' Columns are joined by " , ", with none after the last.
                If lintCount - 1 <> i Then
                    lobjStringBuilder.Append(" , ")
                End If
            Next

            ' These four columns match the four DataTable columns GetHeaderInfo adds for the same
            ' screen.
            If mintScreenId = CType(Constants.General.VIEW_VVNETPOSITON_ID, Integer) Then
                'Temporary provision, need some other check
                lobjStringBuilder.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            End If

            lobjStringBuilder.Append(" FROM ")

            ' The FROM text comes straight from the screen row and was already normalised by
            ' GetScreenData.
            lobjStringBuilder.Append(mstrSCRTable & "  ")

            'Broker Screen : need to check if there is any specific template related where clause.
            'In broker Screens there is a where clause to restrict to client data.

            If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                ' The caller's filter comes first, and the screen filter is joined with AND when
                ' both exist: "A=1" and "B=2" give " WHERE A=1 AND B=2".
                lobjStringBuilder.Append(" WHERE ")
                lobjStringBuilder.Append(pstrWhereClause)
            End If

            If Not mstrSCRWhereClause Is Nothing Then
                If mstrSCRWhereClause <> "" Then
                    If pstrWhereClause.Trim = "" Then
                        lobjStringBuilder.Append(" WHERE ")
                    Else
                        lobjStringBuilder.Append(" AND ")
                    End If

                    lobjStringBuilder.Append(mstrSCRWhereClause)
                End If
            End If

            GetScreenQuery = lobjStringBuilder.ToString()
        Catch ex As Exception
            Trace.WriteLine("Error in GetScreenQuery() : " & ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Replaces every occurrence of one operator text with another.
    ''' </summary>
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, _
                                        ByVal pstrOperator As String) As String
        Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)
    End Function

#End Region

#Region " UserScreenFieldTable Check "

    ''' <summary>
    ''' True when the user has at least one active row for this screen. Any error returns False,
    ''' which makes callers seed the default layout.
    ''' </summary>
    Private Function IsDataInUserScreenFields() As Boolean
        Dim lstrQuery As String
        Dim lobjCmd As SqlCommand
        Dim lintRecordCount As Integer

        Try
            lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0 "

            lobjCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjCmd.CommandText = lstrQuery
            lintRecordCount = CInt(lobjCmd.ExecuteScalar())
            If lintRecordCount <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch
            Return False
        Finally
            If Not lobjCmd Is Nothing Then
                lobjCmd.Dispose()
            End If
            lobjCmd = Nothing
        End Try
    End Function

#End Region

    Private Sub StartTracing()
        Try
            ' Writes traces to TRACE_FILE_NAME in the application's startup folder and flushes
            ' after each write.
            Dim objTracer As New System.Diagnostics.TextWriterTraceListener(System.Windows.Forms.Application.StartupPath + "\" + TRACE_FILE_NAME)
            objTracer.Name = TRACE_FILE_NAME
            Trace.Listeners.Add(objTracer)
            Trace.AutoFlush = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only flushes pending trace output; listeners added by StartTracing remain.
    ''' </summary>
    Private Sub StopTracing()
        Try
            Trace.Flush()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
