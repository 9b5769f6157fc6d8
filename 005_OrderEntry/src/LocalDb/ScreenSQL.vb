' Produces the delimited text behind a list screen. It loads the screen's FROM expression, WHERE
' clause and field definitions from the screens database, and loads the user's chosen columns from
' the user screen fields database, seeding defaults when the user has none. It then builds a
' SELECT, runs it on a connection the host supplies through GetDatabaseConnection, and emits a
' header, "|"-separated rows and a totals row. The nested ScreenField holds one column and decodes
' its packed type digits. Callers construct the object, which opens both connections, call
' ProcessHeaderData, then read FullData. ColumnSettingChanged or RemoveUserScreenFields forces a
' metadata rebuild on the next call.
Imports System.Text
Imports System.Data.SqlClient

Imports Utilities
Imports KeyMaps
Imports Constants

Namespace LocalDb
''' <summary>
''' Each instance is bound to one user id and one screen id, both fixed by the constructor. The
''' cached field lists, the header strings and the result DataTable belong to the instance.
''' gbln_ForceFullDatabase_Search and UtilityEMS are Shared, so setting them affects every instance
''' at once.
''' </summary>
Public Class ScreenSQL

' --------------------------------------------------------------------------------------------
'        M A I N   F E A T U R E S 
'  --------------------
'  1.   To Provide data for Screens
' --------------------------------------------------------------------------------------------

#Region " Local Variables "

    ''' <summary>
    ''' Raised by ProcessHeaderData just before the data query runs, so the host can hand over the
    ''' connection that holds the screen's table. The argument is ByRef and the handler assigns it.
    ''' If no handler sets it, the connection stays Nothing, the data part of FullData is empty, and
    ''' only the header is returned.
    ''' </summary>
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
    ''' <summary>
    ''' Written into the USFModeId column of every row inserted by GetUserScreenFieldsQuery and
    ''' GetUserScreenFieldsInsertCommand. Rows built from client records therefore always carry this
    ''' mode, whatever mode the client sent.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1
    ''' <summary>
    ''' Holds the SELECT text that GetScreenQuery built for the current call. It is kept as a field
    ''' because GetDataString executes it and also writes it to the trace when an error occurs.
    ''' </summary>
    Private mstrScreenQuery As String
    ''' <summary>
    ''' Number of rows in the data string, counting the totals row. GetDataString sets it for the
    ''' query path and ProcessHeaderData sets it to 1 for the broadcast path. SetHeader writes both
    ''' this count and the count minus one into the header.
    ''' </summary>
    Private mintDataRows As Integer
    Private mstrDataString As String
    ''' <summary>
    ''' The last result, made of the header, "~", and the data. ProcessHeaderData sets it to an
    ''' empty string when anything inside it throws, so an empty FullData means the call failed.
    ''' </summary>
    Private mstrReturnString As String

    Private mlngUsId As Long
    ''' <summary>
    ''' Compared with the screen constants throughout the class to pick per-screen query columns,
    ''' DataTable columns and value scaling. It is converted with CInt when passed to
    ''' GetDatabaseConnection.
    ''' </summary>
    Private mintScreenId As Long

    ''' <summary>
    ''' Connection to the screens database. GetScreenData and GetScreenFieldsData read the screen
    ''' row and the field rows through it, each while holding a SyncLock on this object.
    ''' </summary>
    Private mobjScreensConn As SqlConnection
    ''' <summary>
    ''' Connection to the per-user database that holds UserScreenFields. Every read of and write to
    ''' the user's column selection goes through it.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SqlConnection

    ''' <summary>
    ''' While True, GetScreenData and GetScreenFieldsData query the database on every call instead
    ''' of reusing the cached table expression and field list. Because the field is Shared, changing
    ''' it switches caching on or off for all instances together.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True
#End Region

#Region " Functions developed for SQLITE "

    ''' <summary>
    ''' Stores the user id, the screen id and both connections, then opens the screens database and
    ''' the user-specific database for plabsUsId. Every other method issues commands on these two
    ''' connections, so nothing can be called before construction has finished.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, ByRef pobjUserScreenFieldConn As SqlConnection)

        ' CONSTRUCTOR 
        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn

        ' Open Connection with screen details Database
        Utilities.LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)

        ' Open Connection with User screen fields Database
        Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False, "")

        ' Only flushes the Trace output. No trace listener is removed here.
        StopTracing()
    End Sub

    ''' <summary>
    ''' Starts as True so that the first ProcessHeaderData call loads the screen, the fields, the
    ''' user fields and the header. ColumnSettingChanged and RemoveUserScreenFields set it again,
    ''' and ProcessHeaderData clears it only after the whole rebuild has run.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True
    ''' <summary>
    ''' Maps an upper-cased column display name (or the field name when the display name is blank)
    ''' to the position of that value inside a broadcast record. GetBroadcastMessageToListViewRecord
    ''' is the only reader, so the map must be set before ProcessHeaderData receives a RecordHelper.
    ''' </summary>
    Public WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal value As Hashtable)
            mobjNameLocationMap = value
        End Set
    End Property

    Private mobjNameLocationMap As Hashtable
    ''' <summary>
    ''' Marks the cached column metadata as stale. The next ProcessHeaderData call then rereads the
    ''' screen, the screen fields and the user screen fields, and rebuilds the header and the
    ''' DataTable columns.
    ''' </summary>
    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub

    ''' <summary>
    ''' Loaded from the SCRSUMMARYTYPE column by GetScreenData. When True, GetScreenFieldsData
    ''' copies each field's SFAggregateFunction into FunctionType, and that value is what makes
    ''' GetDataString accumulate totals. When False, every FunctionType is blank and the totals row
    ''' stays empty.
    ''' </summary>
    Public Property SummaryType() As Boolean
        Get
            Return mblnsummaryType
        End Get
        Set(ByVal Value As Boolean)
            mblnsummaryType = Value
        End Set
    End Property

    Dim mblnsummaryType As Boolean
    ''' <summary>
    ''' Ordinal positions of the UserScreenFields columns, in the same order as the INSERT column
    ''' lists below. SetPreEditUserScreenFields and GetUserScreenFieldsQuery index record arrays by
    ''' these same numbers: 0 id, 1 user id, 3 screen id, 4 field id, 5 position, 7 created at, 12
    ''' field3 and 14 row state.
    ''' </summary>
    Private Enum UserScreenFields

        USFID = 0
        USFUSID = 1
        USFModeId = 2
        USFSCRID = 3
        USFSFID = 4
        USFPosition = 5
        USFCreatedBy = 6
        USFCreatedAt = 7
        USFLastUpdatedBy = 8
        USFLastUpdatedAt = 9
        USFFIELD1 = 10
        USFFIELD2 = 11
        USFFIELD3 = 12
        USFFIELD4 = 13
        USFROWSTATE = 14
    End Enum

    ''' <summary>
    ''' One column of a screen. GetScreenFieldsData builds one per ScreenFields row, and
    ''' GetUserScreenFieldsData builds a second copy per user row that takes the width from
    ''' USFFIELD3 and the position from the user row. FormatInfo, Visible and Alignment are derived
    ''' once, in the constructor. Field3, FunctionType and Value stay mutable because GetDataString
    ''' changes them while it formats rows.
    ''' </summary>
    Public Class ScreenField

#Region " Variables "
        Private mintScreenId As Integer

        Private mintId As Integer

        Private mstrDisplayName As String
        Private mintPosition As Integer

        Private mintWidth As Integer
        Private mintPrecision As Integer

        Private mstrName As String
        Private mintDataType As Integer

        ''' <summary>
        ''' Packed flags, one decimal digit each. After the value is zero-padded on the left to
        ''' TYPE_STRING_LENGTH, GetSFType, ExchangeId, IsDefault and IsRemovable each read the digit
        ''' at a fixed position.
        ''' </summary>
        Private mintType As Integer

        ''' <summary>
        ''' Plays two roles. For "$…$" user and back-office fields, GetScreenQuery selects it as the
        ''' column expression. For data formatting, it is passed as the last argument of
        ''' GetFormattedValue, and GetDataString rewrites it to 2 or 4 for each row before
        ''' formatting.
        ''' </summary>
        Private mstrField3 As String
        ''' <summary>
        ''' For special "$…$" fields this holds the SQL expression that GetScreenQuery selects in
        ''' place of the field name. GetValueForSpecialFields decodes a special value only when this
        ''' is not Nothing.
        ''' </summary>
        Private mstrField4 As String
        Private mstrMarketWatchType As String
        Private mstrFunctionType As String
        Private mstrFormatInfo As String

        Private mdblValue As Double
        Private mintAlignment As Integer
        ''' <summary>
        ''' Starts as True, but GetSFType always overwrites it from the hidden digit during
        ''' construction.
        ''' </summary>
        Private mblnVisible As Boolean = True

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Copies the values as given, then calls ProcessData, which derives FormatInfo, Visible
        ''' and Alignment. MarketWatchType is not a constructor argument; callers set it after
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, _
                       ByVal pintId As Integer, _
                       ByVal pstrName As String, _
                       ByVal pstrDisplayName As String, _
                       ByVal pintDataType As Integer, _
                       ByVal pintType As Integer, _
                       ByVal pintWidth As Integer, _
                       ByVal pintPrecision As Integer, _
                       ByVal pintPosition As Integer, _
                       ByVal pstrField3 As String, _
                       ByVal pstrField4 As String, _
                       ByVal pstrFunctionType As String)

            '' CONSTRUCTOR 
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

            ' Must come after mintType and mintDataType are assigned, because GetSFType reads both
            ' of them.
            ProcessData()

        End Sub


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
        ''' Writable because GetDataString overwrites it for each row (to 2 or 4) and restores "4"
        ''' after the last row.
        ''' </summary>
        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal value As String)
                mstrField3 = value
            End Set

        End Property

        Public ReadOnly Property Field4() As String
            Get
                Return mstrField4
            End Get
        End Property

        ''' <summary>
        ''' A code made of four parts: the visible or hidden code, then the alignment code, then the
        ''' data type letter from GetDataType, then the exchange digit. GetHeaderInfo sends one of
        ''' these per column in the header.
        ''' </summary>
        Public ReadOnly Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get
        End Property

        ''' <summary>
        ''' Writable because GetDataString upper-cases it in place before matching the aggregate
        ''' name.
        ''' </summary>
        Public Property FunctionType() As String
            Get
                Return mstrFunctionType
            End Get
            Set(ByVal value As String)
                mstrFunctionType = value
            End Set
        End Property

        ''' <summary>
        ''' Set by GetDataString to the numeric value of the current row for aggregate columns. It
        ''' is overwritten on each row.
        ''' </summary>
        Public Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal value As Double)
                mdblValue = value
            End Set
        End Property

        ''' <summary>
        ''' Comes from the alignment digit: "0" gives 0, "1" gives 2 and "2" gives 1. Any other
        ''' digit leaves the default of 0.
        ''' </summary>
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

#Region "Replace Functions from VB format to sqlite format"

        ''' <summary>
        ''' Upper-cases and trims the whole expression, including any quoted text, then applies
        ''' textual rewrites. SUBSTRING( becomes SUBSTR(, every (NOLOCK) hint is removed, and each
        ''' CONVERT(type, expr) call is reduced to expr. For example, "orders (nolock) o" becomes
        ''' "ORDERS  O". GetScreenData applies it to the screen's FROM expression.
        ''' </summary>
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            pstrName = pstrName.Trim.ToUpper
            If pstrName.IndexOf("SUBSTRING(") > -1 Then
                pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
            End If

            If pstrName.IndexOf("LEN(") > -1 Then
                pstrName = pstrName.Replace("LEN(", "LEN(")
            End If

            If pstrName.IndexOf("(NOLOCK)") > -1 Then
                pstrName = pstrName.Replace("(NOLOCK)", "")
            End If
            ' The result is rewritten only when a CONVERT( call remains. Otherwise the trimmed,
            ' upper-cased text is returned as it is.
            If pstrName.IndexOf("CONVERT(") > -1 Then
                Return ReplaceSQLConvertFunctionForSqlite(pstrName)
            End If
            Return pstrName
        End Function

        Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
            Return ReplaceConvertForSqlite(pstrString)
        End Function

        ''' <summary>
        ''' Removes the first CONVERT call, then recurses until none is left. Trace for
        ''' "CONVERT(VARCHAR(10),A.X)": removing the 8-character "CONVERT(" at index 0 leaves
        ''' "VARCHAR(10),A.X)". The top-level comma is at index 11, so 12 characters are removed,
        ''' leaving "A.X)". ChangeSQlFunctions then blanks the unmatched ")", giving "A.X ".
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim lsbFinalResult As New System.Text.StringBuilder
            Dim lintConvertIndex As Integer = 0

            pstrString = pstrString.Trim
            ' Points just past "CONVERT(". Subtracting 8 again gives the index where the token
            ' started, which is where the type argument begins once the token is removed.
            lintConvertIndex = pstrString.IndexOf("CONVERT(") + 8
            pstrString = pstrString.Remove(lintConvertIndex - 8, 8)
            ' Removes the type argument and its trailing comma, from the start of the type up to
            ' and including the top-level comma that GetConvertTypeEndIndex finds.
            pstrString = pstrString.Remove(lintConvertIndex - 8, GetConvertTypeEndIndex(pstrString, lintConvertIndex - 8) + 1 - (lintConvertIndex - 8))

            ' Only the closing bracket that belonged to CONVERT is affected; everything else in
            ' the string is left as it is.
            pstrString = ChangeSQlFunctions(pstrString, lintConvertIndex - 8)

            If pstrString.IndexOf("CONVERT(") > -1 Then
                pstrString = ReplaceConvertForSqlite(pstrString)
            End If
            
            Return pstrString
        End Function

        ''' <summary>
        ''' Scans forward from pintStart and tracks bracket depth, so commas inside a type such as
        ''' DECIMAL(18,2) are skipped. It returns the index of the first comma at depth 0, or -1
        ''' when there is none.
        ''' </summary>
        Private Shared Function GetConvertTypeEndIndex(ByVal pstrString As String, ByVal pintStart As Integer) As Integer
            Dim lintDepth As Integer
            For lintIndex As Integer = pintStart To pstrString.Length - 1
                If pstrString.Chars(lintIndex) = "("c Then
                    lintDepth = lintDepth + 1
                ElseIf pstrString.Chars(lintIndex) = ")"c Then
                    lintDepth = lintDepth - 1
                ElseIf pstrString.Chars(lintIndex) = ","c AndAlso lintDepth = 0 Then
                    Return lintIndex
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Blanks the closing bracket of the CONVERT that was just removed, leaving all other
        ''' brackets in place. Brackets before lintStartIndex are counted in a first pass and
        ''' cancelled out, so in the main scan the first ")" that has no matching "(" after the
        ''' start is the target. Example: "UPPER(B))" with start 6 becomes "UPPER(B )".
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim lstrChar() As Char = pstrFunctionString.ToCharArray
            Dim lintClosingBracketCount As Integer
            Dim lintOpeningBracketCount As Integer
            Dim lintCurrentIndex As Integer
            Dim lsbFinalString As StringBuilder
            Dim lstrChar2() As Char
            ' The text before the removed CONVERT. The only caller passes that start index, which
            ' is never negative.
            Dim temp_string As String = pstrFunctionString.Substring(0, lintStartIndex)
            lstrChar2 = temp_string.ToCharArray()
            Dim lintRedundantCount As Integer = 0
            ' Opening brackets in the prefix go into lintRedundantCount. Closing brackets in the
            ' prefix pre-decrement the closing count, so the full scan below adds them back to
            ' zero.
            For i As Integer = 0 To lstrChar2.Length - 1
                If lstrChar2(i) = "(" Then
                    lintRedundantCount = lintRedundantCount + 1
                ElseIf lstrChar2(i) = ")" Then
                    lintClosingBracketCount = lintClosingBracketCount - 1
                End If
            Next

            ' Starts the opening count at minus the prefix openings, so that rescanning the prefix
            ' in the next loop nets it to zero.
            lintOpeningBracketCount = lintOpeningBracketCount - lintRedundantCount
            For lintIndex As Integer = 0 To lstrChar.Length - 1
                If lstrChar(lintIndex) = "(" Then
                    lintOpeningBracketCount = lintOpeningBracketCount + 1
                End If

                If lstrChar(lintIndex) = ")" Then
                    lintClosingBracketCount = lintClosingBracketCount + 1
                    ' The first closing bracket that outnumbers the openings is the CONVERT's own
                    ' closer. It becomes a space rather than being deleted, so the string length
                    ' is unchanged, and Exit For ensures only one bracket changes.
                    If lintClosingBracketCount > lintOpeningBracketCount Then
                        lstrChar(lintIndex) = Char.Parse(" ")
                        lintClosingBracketCount = lintClosingBracketCount - 1
                        Exit For
                    End If
                End If
            Next
            lsbFinalString = New StringBuilder
            For lintIndex As Integer = 0 To lstrChar.Length - 1
                lsbFinalString.Append(lstrChar(lintIndex))
            Next
            Return lsbFinalString.ToString
        End Function
#End Region

#Region "Replace User operator by sqlite operator"

        ''' <summary>
        ''' Replaces "+" with "||" where it joins quoted text. A "+" is converted when only spaces
        ''' lie between it and the next quote, when no quote follows it at all, or when the nearest
        ''' non-space character before it is a quote. Example: "A + 'X'" becomes "A || 'X'". Each
        ''' conversion lengthens the array by one character.
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
            Dim lblnFoundFullPositiveSign As Boolean
            Dim lblnIsInBetween As Boolean
            Dim lstrChar() As Char = pstrString.ToCharArray

            For clocalIndex As Integer = 0 To lstrChar.Length - 1
                If lstrChar(clocalIndex) = "+" Then
                    lblnFoundFullPositiveSign = True
                    lblnIsInBetween = False

                    ' Rebuilds the string from the array as it stands now, so that IndexOf sees
                    ' the "|" characters inserted earlier.
                    pstrString = FormString(lstrChar)
                    ' Checks the characters between this "+" and the next quote. When IndexOf
                    ' returns -1 the upper bound is negative, the loop does not run, and the flag
                    ' stays True.
                    For lintLoopIndex As Integer = clocalIndex + 1 To pstrString.IndexOf("'", clocalIndex) - 1
                        If lstrChar(lintLoopIndex) <> Char.Parse(" ") Then

                            lblnFoundFullPositiveSign = False
                            Exit For
                        End If
                    Next
                    If lblnFoundFullPositiveSign = False Then
                        lblnIsInBetween = True
                    End If
                    ' Looks backwards when text lies between the "+" and the next quote, or when
                    ' no quote follows. The "+" is then treated as a concatenation only when the
                    ' first non-space character before it is a quote.
                    If lblnIsInBetween OrElse pstrString.IndexOf("'", clocalIndex) < clocalIndex Then
                        For lintTempIndex As Integer = clocalIndex - 1 To 0 Step -1
                            If lstrChar(lintTempIndex) <> Char.Parse(" ") Then
                                If lstrChar(lintTempIndex) = "'" Then
                                    lblnFoundFullPositiveSign = True
                                Else
                                    lblnFoundFullPositiveSign = False
                                End If
                                Exit For
                            End If

                        Next
                    End If

                    ' A "+" that was never found "in between" is always converted. When it was,
                    ' the backward check must have found a quote.
                    If lblnFoundFullPositiveSign OrElse Not lblnIsInBetween Then
                        lstrChar(clocalIndex) = "|"
                        HandleConcatinationOperator(lstrChar, clocalIndex)
                    End If
                End If
            Next
            Return FormString(lstrChar)
        End Function

        ''' <summary>
        ''' Joins the characters back into a string, one Append per character.
        ''' </summary>
        Private Shared Function FormString(ByVal pobjArray() As Char) As String
            Dim lsbFinalString As StringBuilder = New StringBuilder
            For lintIndex As Integer = 0 To pobjArray.Length - 1
                lsbFinalString.Append(pobjArray(lintIndex))
            Next
            Return lsbFinalString.ToString
        End Function
        ''' <summary>
        ''' Grows the array by one element, since ReDim Preserve to Length gives Length+1 slots. It
        ''' shifts everything after pintIndex one place right and writes the second "|" at
        ''' pintIndex+1. The parameter is ByRef, so the caller receives the enlarged array. Example:
        ''' "A|B" at index 1 becomes "A||B".
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray() As Char, ByVal pintIndex As Integer)
            ReDim Preserve lobjArray(lobjArray.Length)
            For lintLoopIndex As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1
                lobjArray(lintLoopIndex) = lobjArray(lintLoopIndex - 1)
            Next
            lobjArray(pintIndex + 1) = "|"
        End Sub
#End Region

#Region " Procedures "
        ' --------------------------------------------------------------------------------------------
        ' This Function Categorizes the Screen Fields according to various types
        ' This Calculates the format information which would be sent back in the header of the screen to client
        ' --------------------------------------------------------------------------------------------
        Private Function ProcessData() As Boolean

            ' Stores the format code that GetHeaderInfo later sends in the header. The same call
            ' sets Visible and Alignment.
            mstrFormatInfo = GetSFType()

        End Function


        ''' <summary>
        ''' Reduces the data type to one letter: "A" for string, "N" for integer or double, and "D"
        ''' for any date or time variant. Any other type returns Nothing, which adds nothing to
        ''' FormatInfo.
        ''' </summary>
        Private Function GetDataType() As String
            If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                Return "A"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                Return "N"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or _
                    mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                Return "D"
            Else
            End If
        End Function

        ''' <summary>
        ''' Converts mintType to text and left-pads it with zeros to the fixed length, so each flag
        ''' sits at a fixed position counted from the left. It then builds the code in order: hidden
        ''' or shown, alignment, type letter, exchange digit. As a side effect it sets mblnVisible
        ''' and mintAlignment.
        ''' </summary>
        Private Function GetSFType() As String
            Dim lstrSFType As String
            ' Relies on VB's implicit conversion of the Integer to its decimal text.
            Dim lstrPositionType As String = Me.mintType
            lstrPositionType = lstrPositionType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
            If lstrPositionType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                lstrSFType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                mblnVisible = False
            Else
                lstrSFType = ScreensConstants.DisplayColumnNamesConstants.showField
                mblnVisible = True
            End If

            ' Only the digit "1" produces the right-alignment code. Every other digit, including
            ' "2", produces the left-alignment code here, while the Alignment property below still
            ' tells "0" and "2" apart.
            If lstrPositionType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                lstrSFType = lstrSFType & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
            Else
                lstrSFType = lstrSFType & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
            End If

            If lstrPositionType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                mintAlignment = 0
            ElseIf lstrPositionType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                mintAlignment = 2
            ElseIf lstrPositionType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                mintAlignment = 1
            End If

            lstrSFType = lstrSFType & GetDataType()
            ' The last character of the code is the exchange digit itself, copied unchanged.
            lstrSFType = lstrSFType & lstrPositionType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
            Return lstrSFType
        End Function
        ''' <summary>
        ''' Reads the same exchange digit as FormatInfo and converts it implicitly to Integer.
        ''' </summary>
        Public ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrPositionType As String = Me.mintType
                lstrPositionType = lstrPositionType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
                Return lstrPositionType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
            End Get
        End Property

        ''' <summary>
        ''' When the default digit is "1", FillDataInUserScreenFieldsTable seeds this field for new
        ''' users, and GetPreEditUserScreenFields reports "Y" for it when it is not selected.
        ''' </summary>
        Public Function IsDefault() As Boolean
            Dim lstrPositionType As String = Me.mintType
            lstrPositionType = lstrPositionType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
            If lstrPositionType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' GetPreEditUserScreenFields reports this as "Y" or "N" for every field, so the client can
        ''' tell which columns the user may take out.
        ''' </summary>
        Public Function IsRemovable() As Boolean
            Dim lstrPositionType As String = Me.mintType
            lstrPositionType = lstrPositionType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
            If lstrPositionType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Nothing or blank text is stored as "0", so readers never see an empty value. It is
        ''' filled from the f_Field1 column when the screen fields are loaded.
        ''' </summary>
        Public Property MarketWatchType As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = value
                End If
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "Remove Fields"
    ''' <summary>
    ''' Subtracted from the DataTable column count to get the last column index that GetDataString
    ''' loops over. With the default 1 and 6 user columns, the loops run over 0..5. The net-position
    ''' view adds 4 columns and sets this to 5, so 6+4-5 still ends at 5.
    ''' </summary>
    Private mintDtTblLastColIndx As Short = 1
    ''' <summary>
    ''' Screen field ids that DontShow_UserScreenField strips from the user's columns on every
    ''' rebuild. It is created the first time an id is added.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList

    ''' <summary>
    ''' Finds a screen field whose trimmed display name matches Value, ignoring case. It records
    ''' that field's SFId once and marks the settings as changed. Reading ScreenFieldsHash loads the
    ''' fields if they are not loaded yet. When nothing matches, the id stays 0 and nothing is
    ''' recorded. Errors, such as a Nothing Value, are only logged.
    ''' </summary>
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal Value As String)
            Dim lintSfId As Integer
            Try

                ' Hashtable enumeration order is not defined, so when two fields share a display
                ' name, which one is chosen is not defined either.
                Dim lenum As System.Collections.IDictionaryEnumerator = ScreenFieldsHash.GetEnumerator
                While lenum.MoveNext
                    If Value.Trim.ToUpper = CType(CType(lenum.Current, System.Collections.DictionaryEntry).Value, ScreenSQL.ScreenField).DisplayName.Trim.ToUpper Then
                        Dim pobjDirectory As DictionaryEntry = CType(lenum.Current, DictionaryEntry)
                        lintSfId = CType(pobjDirectory.Value, ScreenSQL.ScreenField).SFId
                        Exit While
                    End If
                End While
                If lintSfId > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then
                        mobjRemoveSFIDs = New ArrayList
                    End If
                    If Not mobjRemoveSFIDs.Contains(lintSfId) Then
                        mobjRemoveSFIDs.Add(lintSfId)
                        mblnColumnsSettings_Changed = True
                    End If
                End If

            Catch err As Exception
                Debug.WriteLine("Error while Collecting SFID to Remove" & err.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Removes the first user column that carries each recorded id. ProcessHeaderData calls it
    ''' right after GetUserScreenFieldsData reloads the list, so the removals apply again on every
    ''' rebuild. It must run before GetHeaderInfo, or the header and the SELECT would still include
    ''' those columns. Exit For stops after the RemoveAt, before the shifted indexes are used.
    ''' </summary>
    Private Sub DontShow_UserScreenField()
        If mobjUserScreenFieldsColl IsNot Nothing AndAlso mobjRemoveSFIDs IsNot Nothing Then
            For lintIndxSource As Integer = 0 To mobjRemoveSFIDs.Count - 1
                For lintIndxDest As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                    If CType(mobjUserScreenFieldsColl.Item(lintIndxDest), ScreenSQL.ScreenField).SFId = mobjRemoveSFIDs.Item(lintIndxSource) Then
                        mobjUserScreenFieldsColl.RemoveAt(lintIndxDest)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

#End Region

#Region " Variables Accessible Outside the Class "

    ''' <summary>
    ''' The column part of the header (names, formats, widths and positions joined by "~"), built by
    ''' GetHeaderInfo. It is reused on every call until the settings change.
    ''' </summary>
    Private mstrHeaderPartial As String
    ''' <summary>
    ''' The full header built by SetHeader, which puts row and column counts in front of
    ''' mstrHeaderPartial.
    ''' </summary>
    Private mstrHeaderFull As String

    ''' <summary>
    ''' All active screen fields, keyed by the trimmed text of their SFId. Every lookup uses
    ''' CStr(SFId), so an Integer key would never match.
    ''' </summary>
    Private mobjScreenFieldsHashColl As New Hashtable
    ''' <summary>
    ''' All active screen fields in ScreenFields position order. GetPreEditUserScreenFields walks it
    ''' to list the fields the user has not selected.
    ''' </summary>
    Private mobjScreenFieldsColl As New InheritedList.LocalDb.ScreenFieldsArraylistSQL
    ''' <summary>
    ''' The user's columns in UserScreenFields position order. Its index order drives the SELECT
    ''' list, the header, the DataTable columns and the output of each data row, so all four stay
    ''' aligned by index.
    ''' </summary>
    Private mobjUserScreenFieldsColl As New ArrayList
    ''' <summary>
    ''' Receives the query rows. GetHeaderInfo rebuilds its columns, one String column per user
    ''' column named by display name, and GetDataString clears and refills its rows on each query.
    ''' </summary>
    Private mobjDtResult As New DataTable
#End Region

#Region " Current Variables "

    ''' <summary>
    ''' The FROM expression of the screen after ConvertFunctionsToSqliteFormat. When it is empty,
    ''' GetScreenData queries the screen row even if forced search is off.
    ''' </summary>
    Private mstrSCRTable As String = ""
    ''' <summary>
    ''' The screen's own filter. GetScreenQuery appends it after the caller's clause, joined with
    ''' AND.
    ''' </summary>
    Private mstrSCRWhereClause As String

#End Region

    ''' <summary>
    ''' Records whether the Screens table has a SCRSUMMARYTYPE column. When it does not,
    ''' GetScreenData leaves the summary type as it was.
    ''' </summary>
    Private mblnSummaryTypeIsPresent As Boolean
    ''' <summary>
    ''' Records whether the ScreenFields table has an SFAggregateFunction column. When it does not,
    ''' every FunctionType is blank even when the summary type is on.
    ''' </summary>
    Private mblnAggregateFunctionIsPresent As Boolean

#Region " Properties "

    ''' <summary>
    ''' Loads the screen and its fields on first use, when the list is empty, and then returns the
    ''' cached list.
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
    ''' Loads on first use in the same way as ScreenFieldsArray, so RemoveUserScreenFields can be
    ''' called before ProcessHeaderData.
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

    ''' <summary>
    ''' Shared helper used to translate ids into exchange, market and segment strings, and to look
    ''' up exchange ids. It must be set before any special field or packed value is formatted.
    ''' Otherwise those calls throw, and the throw is caught as an empty value or a logged error.
    ''' </summary>
    Private Shared mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    Public Shared Property UtilityEMS() As UtilitiesHelper.UtilityEMS
        Get
            Return mobjUtilityEMS
        End Get
        Set(ByVal value As UtilitiesHelper.UtilityEMS)
            mobjUtilityEMS = value
        End Set
    End Property

    ''' <summary>
    ''' Header, "~", then the data rows. It is empty after a failed ProcessHeaderData.
    ''' </summary>
    Public ReadOnly Property FullData() As String
        Get
            Return mstrReturnString
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The trace file that StartTracing creates in the application's startup folder.
    ''' </summary>
    Private TRACE_FILE_NAME As String = "ScreensLog.txt"
#Region " Procedures "

    ''' <summary>
    ''' Builds "0||rows|columns|rows-1~" followed by the column header. Example: 3 data rows, 1
    ''' totals row and 5 columns give "0||4|5|3~names~formats~widths~positions". mintDataRows and
    ''' mstrHeaderPartial must already be set, so this runs last in ProcessHeaderData.
    ''' </summary>
    Private Function SetHeader() As Boolean
        Dim lsb As New StringBuilder
        lsb.Append(0)
        lsb.Append("||")
        lsb.Append(mintDataRows)
        lsb.Append("|")
        lsb.Append(mobjUserScreenFieldsColl.Count)
        lsb.Append("|")
        lsb.Append(mintDataRows - 1)
        lsb.Append("~")
        lsb.Append(mstrHeaderPartial)
        mstrHeaderFull = lsb.ToString
        Return True
    End Function

    ''' <summary>
    ''' The main entry point. When the settings have changed it reloads metadata in order: screen,
    ''' fields, seed the user's rows if there are none, user fields, removals, header. It then
    ''' either queries the database (no RecordHelper) or formats one broadcast record, and stores
    ''' header~data in FullData.
    ''' </summary>
    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        Dim lblnResult As Boolean

        Dim mobjDatabaseConn As SqlClient.SqlConnection
        Try

            If mblnColumnsSettings_Changed Then

                ' GetScreenFieldsData runs only when the screen query reports success. The later
                ' steps run whatever the earlier results were.
                lblnResult = GetScreenData()

                If lblnResult Then
                    lblnResult = GetScreenFieldsData()
                End If

                ' A user with no active rows for this screen gets default rows first, so
                ' GetUserScreenFieldsData has something to load.
                If Not IsDataInUserScreenFields() Then
                    lblnResult = FillDataInUserScreenFieldsTable()
                End If

                lblnResult = GetUserScreenFieldsData()
                DontShow_UserScreenField()

                lblnResult = GetHeaderInfo()

                ' Cleared only after every step above has run. If an exception leaves the block
                ' early, the flag stays True and the next call rebuilds again.
                mblnColumnsSettings_Changed = False


            End If

            If pobjRecordHelper Is Nothing Then
                mstrScreenQuery = ""

                ' The caller's where clause comes first, and the screen's own clause is ANDed
                ' after it.
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)

                RaiseEvent GetDatabaseConnection(mobjDatabaseConn, CInt(mintScreenId))

                mstrDataString = ""

                If mobjDatabaseConn IsNot Nothing Then
                    mstrDataString = GetDataString(mobjDatabaseConn)
                Else
                    mstrDataString = ""
                End If
            Else
                ' Broadcast path: the row is taken from the record instead of the database, so the
                ' row count is forced to 1 and no totals row is added.
                mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                mintDataRows = 1
            End If
            SetHeader()

            ' "~" separates the header from the data. Because the header itself has five
            ' "~"-separated parts and the rows are also joined by "~", readers must split by
            ' position.
            mstrReturnString = mstrHeaderFull & "~" & mstrDataString

        Catch Ex As Exception
            Debug.WriteLine(" Error in ProcessData() : " & Ex.Message)
            mstrReturnString = ""
        End Try
    End Sub

    ''' <summary>
    ''' Formats a single broadcast record in user-column order. For each column, the upper-cased
    ''' display name (or name, when the display name is blank) is looked up in NameLocationMap. If
    ''' it maps to a positive position, the field at that position of record 0 is appended;
    ''' otherwise an empty value is. Values are joined by "|" with no trailing separator.
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Try
            Dim lsbMessage As New StringBuilder
            Dim lintLastIndex As Short = mobjUserScreenFieldsColl.Count - 1
            For lindex As Integer = 0 To lintLastIndex
                Try


                    Dim lstrColumnName As String = CType(mobjUserScreenFieldsColl(lindex), ScreenField).DisplayName.ToUpper
                    If lstrColumnName Is Nothing OrElse lstrColumnName.Trim.Length = 0 Then
                        lstrColumnName = CType(mobjUserScreenFieldsColl(lindex), ScreenField).Name.ToUpper
                    End If
                    ' A Hashtable lookup of a missing key yields Nothing, which makes that column
                    ' empty rather than failing.
                    Dim lstrLocation As String = CType(mobjNameLocationMap(lstrColumnName.ToUpper), String)
                    If lstrLocation IsNot Nothing AndAlso lstrLocation.Trim.Length > 0 AndAlso CInt(lstrLocation) > 0 Then
                        ' this case is only for CurrentNetPosition
                        If mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) AndAlso _
                           lstrColumnName.Trim.ToUpper = "P/L" Then
                            lsbMessage.Append(pobjRecordHelper.getField(0, CInt(lstrLocation)))
                        Else
                            lsbMessage.Append(pobjRecordHelper.getField(0, CInt(lstrLocation)))
                        End If
                    Else
                        lsbMessage.Append("")
                    End If

                    If lindex <> lintLastIndex Then
                        lsbMessage.Append("|")
                    End If
                Catch ex As Exception
                    Debug.WriteLine(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
                End Try
            Next
            Return lsbMessage.ToString
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Joins the display names, format codes, widths and positions, each with recordDelimiter, then
    ''' joins those four lists with "~" into mstrHeaderPartial. At the same time it recreates the
    ''' DataTable columns so that column i matches user column i.
    ''' </summary>
    Private Function GetHeaderInfo() As Boolean

        Dim lintNoOfColumns As Integer

        Dim lobjTempScrField As ScreenField
        Dim lsbColumnNames As New StringBuilder
        Dim lsbFormatInfo As New StringBuilder
        Dim lsbColumnSize As New StringBuilder
        Dim lsbColumnPosition As New StringBuilder

        Dim lsbTempString As StringBuilder
        Dim lsbPartialHeader As New StringBuilder

        lintNoOfColumns = mobjUserScreenFieldsColl.Count

        ' Get Rid of Existing Columns so that if we were earlier
        ' selecting 5 fields and now if we are selecting 6 fields
        ' these columns are not carrying values from earlier
        ' as DtResult has already been defined with a Columns collection
        ' we need to clear columns everytime after adding one
        ' Columns.Add is failing since columns exist with same name already 
        If mobjDtResult IsNot Nothing Then
            mobjDtResult.Columns.Clear()
        End If
        ' ======================================================================
        For llngCounter As Integer = 0 To lintNoOfColumns - 1

            Try
                lobjTempScrField = CType(mobjUserScreenFieldsColl(llngCounter), ScreenField)

                lsbColumnNames.Append(lobjTempScrField.DisplayName)
                lsbFormatInfo.Append(lobjTempScrField.FormatInfo)
                lsbColumnSize.Append(lobjTempScrField.Width)
                lsbColumnPosition.Append(lobjTempScrField.Position)

                If lintNoOfColumns - 1 <> llngCounter Then
                    lsbColumnNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lsbFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lsbColumnSize.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lsbColumnPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                End If

                ' The columns were cleared above, so this adds one column per user column. A
                ' repeated display name makes Columns.Add throw; that throw is logged, and the
                ' table ends up with fewer columns than user fields.
                If Not mobjDtResult.Columns.Count = lintNoOfColumns Then
                    mobjDtResult.Columns.Add(lobjTempScrField.DisplayName, GetType(System.String))
                End If


            Catch Ex As Exception
                Trace.WriteLine(" Error in GetHeaderInfo : " & Ex.Message)
            End Try

        Next

        ' The net-position view needs four extra columns that match the four extra SELECT columns
        ' in GetScreenQuery. mintDtTblLastColIndx becomes 5 so that the row loops in GetDataString
        ' still stop at the last user column.
        If mintScreenId = CType(Constants.General.VIEW_VVNETPOSITON_ID, Integer) Then
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(String))
            mintDtTblLastColIndx = 5
        End If


        lsbPartialHeader.Append(lsbColumnNames.ToString)
        lsbPartialHeader.Append("~")
        lsbPartialHeader.Append(lsbFormatInfo.ToString)
        lsbPartialHeader.Append("~")
        lsbPartialHeader.Append(lsbColumnSize.ToString)
        lsbPartialHeader.Append("~")
        lsbPartialHeader.Append(lsbColumnPosition.ToString)
        mstrHeaderPartial = lsbPartialHeader.ToString

    End Function

    ''' <summary>
    ''' Runs the screen query and copies each reader row, by ordinal, into mobjDtResult. For each
    ''' row it then formats every user column followed by "|", and gathers per-column aggregates.
    ''' Rows are joined by "~", and a totals row is added at the end. If an exception escapes, the
    ''' function returns Nothing, which ProcessHeaderData concatenates as empty text.
    ''' </summary>
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlClient.SqlConnection) As String


        Dim lobjMemberFieldBean As ScreenField

        ' ================================================
        ' Array to store TOTALS of the FUNCTIONS for a row
        ' ================================================
        Dim lstrTotalValues() As String
        Dim ldblTotalValue As Double
        Dim ldblPreviousTotalValue As Double
        Dim ldblValue As Double
        Dim lstrValue As String

        Dim llngRowCounter As Integer
        Dim llngColumnCounter As Integer
        Dim llngNoOfColumns As Integer

        Dim lstrDatumString As String
        Dim lintFunctionCounter As Integer
        Dim mstrFinalString As String
        Dim lmstrTempString As String


        'These variables have been added for the GetValueForSpecialFields function's implementation.
        Dim lintExchId As Integer
        Dim lintSegmentId As Integer
        Dim lintInstId As Integer
        Dim llngToken As Long

        Dim lsbDataString As New System.Text.StringBuilder

        ' Arrays declared with upper bound Count hold Count+1 slots. A Nothing entry in
        ' lstrTotalValues means the column has no aggregate, and it is written as an empty value
        ' in the totals row.
        lstrTotalValues = New String(mobjUserScreenFieldsColl.Count) {}
        ' For AVG columns, counts how many non-zero values were added. This count becomes the
        ' divisor in the totals row.
        Dim lintCols() As Integer = New Integer(mobjUserScreenFieldsColl.Count) {}

        ' Flags the columns (AVG, or the $AVGPRICE$ field) whose total must be divided by lintCols
        ' rather than printed as it is.
        Dim lintColAvg() As Integer = New Integer(mobjUserScreenFieldsColl.Count) {}

        ' Collects the EXCH, USERID, SELECT and MKT values of one net-position view row, to be
        ' passed along with its four trailing SD values.
        Dim lhstSBDiffValues As New Hashtable

        Dim lobjCommand As System.Data.SqlClient.SqlCommand

        Try

            Dim lobjDataReader As SqlDataReader

            ' Holding the lock on the connection object serializes this query with other code that
            ' locks the same connection.
            SyncLock pobjDatabaseConn

                Try
                    lobjCommand = pobjDatabaseConn.CreateCommand
                    lobjCommand.CommandText = mstrScreenQuery
                    lobjDataReader = lobjCommand.ExecuteReader()
                    ' Cleared only after ExecuteReader succeeds, so a failed query leaves the
                    ' previous rows in place until the catch block clears them.
                    mobjDtResult.Rows.Clear()
                    If lobjDataReader IsNot Nothing Then
                        While lobjDataReader.Read()

                            Dim lvwSubItem As DataRow
                            ' Always Add a new Row Else rows keep adding one on another. Previous Values are not deleted. 
                            lvwSubItem = mobjDtResult.NewRow
                            For lintLoopIndex As Int16 = 0 To lobjDataReader.FieldCount - 1
                                ' Copies by ordinal. This relies on the SELECT listing columns in
                                ' user-column order, plus the four SD columns for the net-position
                                ' view, so it matches the DataTable built by GetHeaderInfo.
                                lvwSubItem.Item(lintLoopIndex) = lobjDataReader.GetValue(lintLoopIndex)
                            Next
                            mobjDtResult.Rows.Add(lvwSubItem)

                        End While
                    End If
                Catch ex As Exception
                    ' For an error whose message contains "NETWORK ERROR", it waits 10 ms, reopens
                    ' the connection if it is closed, and repeats the query once. A second failure
                    ' goes to the outer catch. Any other error clears the rows, so the output has
                    ' no data rows but still ends with a totals row.
                    If UCase(ex.Message).IndexOf("NETWORK ERROR") > -1 Then
                        Debug.WriteLine("Network Err occurred to query rpt ")
                        System.Threading.Thread.Sleep(10)
                        If pobjDatabaseConn.State = ConnectionState.Closed Then
                            pobjDatabaseConn.Open()
                        End If
                        lobjCommand = pobjDatabaseConn.CreateCommand
                        lobjCommand.CommandText = mstrScreenQuery
                        lobjDataReader = lobjCommand.ExecuteReader()
                        mobjDtResult.Rows.Clear()
                        If lobjDataReader IsNot Nothing Then
                            While lobjDataReader.Read()

                                Dim lvwSubItem As DataRow
                                ' Always Add a new Row Else rows keep adding one on another. Previous Values are not deleted. 
                                lvwSubItem = mobjDtResult.NewRow
                                For lintLoopIndex As Int16 = 0 To lobjDataReader.FieldCount - 1
                                    lvwSubItem.Item(lintLoopIndex) = lobjDataReader.GetValue(lintLoopIndex)
                                Next
                                mobjDtResult.Rows.Add(lvwSubItem)

                            End While
                        End If

                    Else
                        mobjDtResult.Rows.Clear()
                        Trace.WriteLine("Error in GetDataString() : " & ex.Message)
                    End If
                Finally
                    ' The reader is closed in every case, so the connection can run its next
                    ' command.
                    If lobjDataReader IsNot Nothing Then
                        lobjDataReader.Close()
                        lobjDataReader = Nothing
                    End If
                End Try
            End SyncLock

            Dim lobjRowCollection As DataRowCollection = mobjDtResult.Rows
            ' The last column index to loop over, not a count. See mintDtTblLastColIndx for how
            ' this stays on the last user column.
            llngNoOfColumns = mobjDtResult.Columns.Count - mintDtTblLastColIndx
            mintDataRows = 0

            Dim llngTempArray As New ArrayList
            If lobjRowCollection IsNot Nothing Then
                For Each lrowDtTable As DataRow In lobjRowCollection

                    If lsbDataString.Length > 0 Then
                        lsbDataString.Append("~")
                    End If

                    ' A first pass that runs again for every row. It records which columns on the
                    ' order, trade, net-position and summary screens have Field3 "4", and finds
                    ' the $SEGMENT$ column and the first column whose name contains "Instrument".
                    ' If either is missing its index stays 0.
                    For lintCounter As Integer = 0 To llngNoOfColumns

                        lobjMemberFieldBean = CType(mobjUserScreenFieldsColl(lintCounter), ScreenField)

                        If Not lobjMemberFieldBean Is Nothing Then
                            ' The same indexes are added again on every row, so the list holds
                            ' duplicates. Contains and the final restore loop still behave the
                            ' same.
                            If lobjMemberFieldBean.SCRID = CDbl(Constants.ScreenConstants.SCREEN_LIST_ORDER) OrElse lobjMemberFieldBean.SCRID = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) OrElse lobjMemberFieldBean.SCRID = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) OrElse lobjMemberFieldBean.SCRID = CDbl(Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY) Then
                                If lobjMemberFieldBean.Field3 = "4" Then
                                    llngTempArray.Add(lintCounter)
                                End If
                            End If

                            If lobjMemberFieldBean.Name.Trim.ToUpper = "$SEGMENT$" Then
                                lintSegmentId = lintCounter
                            End If

                            If lobjMemberFieldBean.Name.IndexOf("Instrument") > -1 Then
                                lintInstId = lintCounter
                            End If

                        End If

                    Next

                    ' Chooses the Field3 value for the marked columns of this row. A futures
                    ' segment with an instrument other than FUTCUR or FUTIRD keeps 4; any other
                    ' segment gets 2. The ScreenField objects are shared across rows, so this must
                    ' happen before the row is formatted.
                    If CType(lrowDtTable.Item(lintSegmentId), String) = Constants.General.SGT_FUTURES_VALUE Then

                        If CType(lrowDtTable.Item(lintInstId), String).Trim.ToUpper <> "FUTCUR" AndAlso CType(lrowDtTable.Item(lintInstId), String).Trim.ToUpper <> "FUTIRD" Then
                            For lintCount As Integer = 0 To llngNoOfColumns


                                If Not llngTempArray Is Nothing Then
                                    If llngTempArray.Contains(lintCount) Then
                                        lobjMemberFieldBean = CType(mobjUserScreenFieldsColl(lintCount), ScreenField)
                                        If lobjMemberFieldBean.Field3 <> 4 Then
                                            lobjMemberFieldBean.Field3 = 4
                                        End If
                                    End If
                                End If

                            Next
                        End If

                    Else
                        For lintCount As Integer = 0 To llngNoOfColumns

                            If Not llngTempArray Is Nothing Then
                                If llngTempArray.Contains(lintCount) Then
                                    lobjMemberFieldBean = CType(mobjUserScreenFieldsColl(lintCount), ScreenField)
                                    lobjMemberFieldBean.Field3 = 2
                                End If
                            End If

                        Next
                    End If


                    ' A second pass that formats the row. Every column, the last one included, is
                    ' followed by "|", so three columns give "a|b|c|".
                    For lintCounter As Integer = 0 To llngNoOfColumns

                        lobjMemberFieldBean = CType(mobjUserScreenFieldsColl(lintCounter), ScreenField)

                        If Not lobjMemberFieldBean Is Nothing Then

                            If lobjMemberFieldBean.Name.StartsWith("$") Then
                                ' Names that start with "$" hold packed values, which
                                ' GetValueForSpecialFields decodes. Every other name goes straight
                                ' to GetFormattedValue, together with its data type, precision and
                                ' Field3.
                                lsbDataString.Append(GetValueForSpecialFields(lobjMemberFieldBean, lrowDtTable(lintCounter)))
                            Else
                                lsbDataString.Append(Utilities.LocalDbUtilitySQL.GetFormattedValue(lrowDtTable(lintCounter), lobjMemberFieldBean.DataType, lobjMemberFieldBean.Precision, lobjMemberFieldBean.Field3))
                            End If

                            Try
                                ' Upper-cased in place so later comparisons can use upper-case
                                ' names. A leading "$" is then removed, so "$SUM" aggregates like
                                ' "SUM".
                                lobjMemberFieldBean.FunctionType = lobjMemberFieldBean.FunctionType.ToUpper()
                                Dim lstrFunType As String = lobjMemberFieldBean.FunctionType.ToUpper()


                                If Not lstrFunType Is Nothing Then

                                    If lstrFunType.StartsWith("$") Then
                                        lstrFunType = lstrFunType.Replace("$", "")
                                    End If

                                    ' Only these five names produce totals. A field with any other
                                    ' FunctionType contributes nothing to the totals row.
                                    If lstrFunType.Trim.ToUpper = "SUM" OrElse lstrFunType.Trim.ToUpper = "AVG" OrElse lstrFunType.Trim.ToUpper = "COUNT" OrElse lstrFunType.Trim.ToUpper = "MIN" OrElse lstrFunType.Trim.ToUpper = "MAX" Then
                                        ' A DBNull cell cannot be converted to String. The
                                        ' resulting exception is caught below, so that cell is
                                        ' left out of the aggregate and a note is logged.
                                        lstrValue = CType(lrowDtTable(lintCounter), String)

                                        ' Numeric text passes through GetFormattedValue and is
                                        ' then converted to Double. Non-numeric text, such as
                                        ' packed special values, is decoded first and used only if
                                        ' the decoded result is numeric; otherwise 0 is used.
                                        If IsNumeric(lstrValue) Then
                                            ldblValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(lstrValue, lobjMemberFieldBean.DataType, lobjMemberFieldBean.Precision, lobjMemberFieldBean.Field3)
                                        Else
                                            If lstrValue.Trim.Length > 0 Then
                                                Dim lstrValu As String = GetValueForSpecialFields(lobjMemberFieldBean, lstrValue)
                                                If lstrValu.Trim.Length > 0 AndAlso IsNumeric(lstrValu) Then
                                                    ldblValue = CDbl(lstrValu)
                                                Else
                                                    ldblValue = 0
                                                End If
                                            Else
                                                ldblValue = 0
                                            End If

                                        End If


                                        lobjMemberFieldBean.Value = ldblValue

                                        ' Marks the column for averaging and counts only non-zero
                                        ' values. Example: values 10, 0 and 20 give a sum of 30
                                        ' and a count of 2, so the totals row shows 15.
                                        If lstrFunType = "AVG" OrElse lobjMemberFieldBean.Name.Trim.ToUpper = "$AVGPRICE$" Then

                                            lintColAvg(lintCounter) = 1
                                            If ldblValue <> 0 Then
                                                lintCols(lintCounter) = lintCols(lintCounter) + 1
                                            End If
                                        End If

                                        ' GET CURRENT VALUE STORED FOR THIS VALUE
                                        If lstrFunType = "MIN" Then

                                            ' For MIN, the first positive value seeds the running
                                            ' total, so the empty starting value (which converts
                                            ' to 0) does not pin the minimum at 0. Example: 5 then
                                            ' 3 gives 5 after the first row and 3 after the
                                            ' second.
                                            If lstrTotalValues(lintCounter) Is Nothing AndAlso ldblValue > 0 Then
                                                lstrTotalValues(lintCounter) = CStr(ldblValue)
                                                ldblPreviousTotalValue = CDbl(lstrTotalValues(lintCounter))
                                            Else
                                                ldblPreviousTotalValue = CDbl(lstrTotalValues(lintCounter))
                                            End If
                                        Else
                                            ' For all the other functions, an empty slot converts
                                            ' to 0 as the starting value.
                                            ldblPreviousTotalValue = CDbl(lstrTotalValues(lintCounter))
                                        End If

                                        ldblTotalValue = GetAggregateValuesBasedOnFunctionType(lstrFunType, ldblValue, ldblPreviousTotalValue)

                                        lstrTotalValues(lintCounter) = CStr(ldblTotalValue)
                                    End If


                                End If

                                ' Used only by the net-position view: it keeps the identifying
                                ' values of the row keyed by upper-cased display name. The table
                                ' is cleared after each row, so a key can be added once per row.
                                If lobjMemberFieldBean.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then

                                    If UCase(lobjMemberFieldBean.DisplayName) = "EXCH" OrElse UCase(lobjMemberFieldBean.DisplayName) = "USERID" OrElse UCase(lobjMemberFieldBean.DisplayName) = "SELECT" OrElse UCase(lobjMemberFieldBean.DisplayName) = "MKT" Then

                                        lhstSBDiffValues.Add(UCase(lobjMemberFieldBean.DisplayName), lrowDtTable(lintCounter))

                                    End If
                                End If
                            Catch ex As Exception
                                Debug.WriteLine("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                                Debug.WriteLine("Skipping the error , the total row may show wrong results")
                            End Try
                            lsbDataString.Append("|")

                        End If

                    Next
                    mintDataRows = mintDataRows + 1

                    ' Uses the field object left over from the last loop. Every user field carries
                    ' this instance's screen id. The last four values of the row, which are the SD
                    ' columns, are converted to Long and passed with the four identifiers.
                    If lobjMemberFieldBean.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                        Dim llngCount As Integer = lrowDtTable.ItemArray.Length

                        LDB.StartOfDayPositions.storeSDBSQtyNAmnt(CStr(lhstSBDiffValues("USERID")), CStr(lhstSBDiffValues("EXCH")), CStr(lhstSBDiffValues("MKT")), CStr(lhstSBDiffValues("SELECT")), CLng(lrowDtTable.ItemArray.GetValue(llngCount - 4)), CLng(lrowDtTable.ItemArray.GetValue(llngCount - 3)), CLng(lrowDtTable.ItemArray.GetValue(llngCount - 2)), CLng(lrowDtTable.ItemArray.GetValue(llngCount - 1)))
                        lhstSBDiffValues.Clear()
                    End If

                Next

                ' Restores Field3 "4" on every marked column after the last row, so the next call
                ' starts from the same state.
                For Each lintTempIndex As Integer In llngTempArray
                    CType(mobjUserScreenFieldsColl(lintTempIndex), ScreenField).Field3 = "4"
                Next

                ' The array is never Nothing, so a totals row is always added, even when there are
                ' no data rows. Columns are joined by "|" without a trailing separator. A column
                ' with no aggregate is empty, and a zero total is written as "0".
                If lstrTotalValues IsNot Nothing Then
                    lsbDataString.Append("~")

                    For lintCount As Integer = 0 To mobjUserScreenFieldsColl.Count - 1

                        ' mstrFinalString is Nothing only before the first column, so every later
                        ' column is preceded by "|". After the first column it is at least an
                        ' empty string.
                        If Not mstrFinalString Is Nothing Then
                            mstrFinalString = mstrFinalString & "|"
                        Else
                            mstrFinalString = mstrFinalString & ""
                        End If

                        If lstrTotalValues(lintCount) Is Nothing Then
                            mstrFinalString = mstrFinalString & ""
                        Else
                            If lintColAvg(lintCount) <> 0 Then
                                ' Divides the sum by the count of non-zero values and rounds to 4
                                ' decimals. Example: a sum of 30 over a count of 2 gives 15.
                                mstrFinalString = mstrFinalString & System.Convert.ToDouble(FormatNumber((CDbl(lstrTotalValues(lintCount)) / lintCols(lintCount)), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Else
                                If lstrTotalValues(lintCount).ToString = "" OrElse lstrTotalValues(lintCount).ToString = "0" Then
                                    mstrFinalString = mstrFinalString & "0"
                                Else
                                    mstrFinalString = mstrFinalString & lstrTotalValues(lintCount)
                                End If

                            End If
                        End If

                    Next
                    ' The totals row counts as a row, so 3 data rows make mintDataRows 4, and the
                    ' header shows "|4|cols|3".
                    mintDataRows = mintDataRows + 1
                    lsbDataString.Append(mstrFinalString)
                End If

            End If

            GetDataString = lsbDataString.ToString

        Catch ex As Exception
            Trace.WriteLine("Error in GetDataString() : " & ex.Message)
            If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                Trace.WriteLine("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
            End If

        Finally
            lobjCommand = Nothing
            lhstSBDiffValues.Clear()
            lhstSBDiffValues = Nothing

        End Try
    End Function

#Region " Get Aggregate Values "

    ''' <summary>
    ''' SUM and AVG add the value to the running total, and MAX and MIN keep the larger or smaller
    ''' value. COUNT adds 1 whatever the value. Any other name returns 0, but GetDataString only
    ''' calls this for the five names handled here.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double

        Select Case pstrFunctionType.Trim.ToUpper

            Case "SUM"
                Return pdblValue + pdblPreviousValue

            Case "MAX"
                Return Math.Max(pdblPreviousValue, pdblValue)

            Case "MIN"
                Return Math.Min(pdblPreviousValue, pdblValue)

            Case "COUNT"
                Return pdblPreviousValue + 1

            Case "AVG"
                Return pdblValue + pdblPreviousValue

        End Select

    End Function
#End Region

    ''' <summary>
    ''' Decodes a special field's cell, choosing by the upper-cased field name. User and back-office
    ''' names return the text. Identifier, price, average price, MTM and MTMPL split a "|" packed
    ''' string, and LTP splits on "^". When a case does not return, control falls through to the
    ''' lookup below, which treats the cell as an integer id. Any exception yields "".
    ''' </summary>
    Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenSQL.ScreenField, ByRef pobjValue As Object) As String
        Try

            Dim lstrValue As String
            Dim lintValue As Integer
            Dim lintToken As Long

            Dim lstrName As String
            lstrName = pobjScreenField.Name.Trim.ToUpper

            Select Case lstrName
                ' Returns the text unchanged, or "" for Nothing or DBNull.
                Case Constants.ScreenFieldBean.USER_NAME.ToUpper, Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper
                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    Else
                        Return CStr(pobjValue)
                    End If

                Case Constants.ScreenFieldBean.IDENTIFIER.ToUpper

                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    Else
                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            ' Needs more than three parts. With fewer parts the raw text is
                            ' returned. When Field4 is Nothing, the case falls through to the id
                            ' lookup below.
                            If lstrArr.Length > 3 Then
                                'lstrArr(0)-Market,lstrArr(1)-Exchange,lstrArr(2)-Instrument,lstrArr(3)-Value
                                If lstrArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    ' For the currency market, the value from GetValue is
                                    ' multiplied by 10000 and shown with precision 4. For example,
                                    ' "0.0125" becomes 125.
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrArr), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If

                                Return lstrValue

                            Else
                                Return CStr(pobjValue)

                            End If
                        End If
                    End If

                ' Price needs no decoding through GetValue. The second part is formatted directly,
                ' with precision 4 for the currency market.
                Case "$Price$".ToUpper
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else

                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            If lstrArr.Length > 1 Then
                                'Price
                                'lstrArr(0) - Market,lstrArr(1)-Value [Price didn't require any market lot formatting]
                                If lstrArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CStr(lstrArr(1)), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CStr(lstrArr(1)), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If

                                Return lstrValue

                            End If
                        End If
                    End If

                ' With more than three parts the value goes through GetValue. Exactly four parts
                ' take GetValue's plain-value path, and five or more take its P/L path.
                Case "$AVGPRICE$"
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else
                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            If lstrArr.Length > 3 Then
                                'lstrArr(0)-Market,lstrArr(1)-Exchange,lstrArr(2)-Token,lstrArr(3)-Value
                                If lstrArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrArr), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrArr), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If

                                Return lstrValue
                            Else
                                Return CStr(pobjValue)

                            End If
                        End If
                    End If

                Case "$MTM$"
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else
                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            ' MTM needs more than four parts, so GetValue always takes its P/L
                            ' path. The result is multiplied by 10000 for the currency market and
                            ' by 100 for every other market.
                            If lstrArr.Length > 4 Then
                                'MTM
                                'lstrArr(0)-Market,lstrArr(1)-Exchange,lstrArr(2)-Instrument,lstrArr(3)-Value
                                If lstrArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If

                                Return lstrValue
                            Else
                                Return CStr(pobjValue)

                            End If
                        End If
                    End If

                ' Decoded and scaled exactly as "$MTM$": more than four parts, ×10000 for currency
                ' and ×100 otherwise.
                Case "$MTMPL$"

                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else

                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            If lstrArr.Length > 4 Then
                                'MTM
                                'lstrArr(0)-Market,lstrArr(1)-Exchange,lstrArr(2)-Instrument,lstrArr(3)-Value
                                If lstrArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If
                                Return lstrValue
                            Else
                                Return CStr(pobjValue)

                            End If
                        End If

                    End If

                Case "$LTP$"
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else
                        If pobjValue IsNot Nothing Then
                            ' The LTP cell is "^"-separated, with token, exchange and market in
                            ' that order, which is the order GetValue's LTP mode reads. Both
                            ' branches multiply by 10000; they differ only in precision.
                            Dim lstrArr() As String = pobjValue.Split("^")
                            If lstrArr.Length >= 2 Then
                                If lstrArr(2) = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr, True)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)

                                Else
                                    lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(CDbl(GetValue(lstrArr, True)) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)

                                End If
                            End If

                            Return lstrValue
                        End If
                    End If

                ' The cell is split on "|" and GetValue is asked for the market lot. The result is
                ' formatted with the field's own precision.
                Case "$BSECDMARKETLOT$"
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else
                        If pobjValue IsNot Nothing Then
                            Dim lstrArr() As String = pobjValue.Split("|")
                            'lstrArr(0)-Market,lstrArr(1)-Exchange,lstrArr(2)-Instrument,lstrArr(3)-Value
                            If lstrArr.Length >= 2 Then
                                lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrArr, False, True), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrValue
                        End If
                    End If

            End Select
            ' Fallback for the remaining names: Nothing, DBNull and non-numeric values return "".
            ' Numeric text must parse as an Integer, so decimal text throws and the catch returns
            ' "".
            If pobjValue Is Nothing Then
                lstrValue = ""
                Return ""
            ElseIf pobjValue Is DBNull.Value Then
                Return ""
            ElseIf IsNumeric(pobjValue) = True Then
                lintValue = Integer.Parse(CStr(pobjValue))
            Else
                Return ""
            End If

            ' Translates the integer id into an exchange, market or segment string through
            ' UtilityEMS. Any other name leaves lstrValue as Nothing, which appends as empty.
            Select Case lstrName

                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrValue = mobjUtilityEMS.GetExchangeString(lintValue)


                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrValue = mobjUtilityEMS.GetMarketString(lintValue)

                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrValue = mobjUtilityEMS.GetSegmentString(lintValue)

            End Select


            Return lstrValue

        Catch ex As Exception
            Return ""

        End Try


    End Function

    ''' <summary>
    ''' Decodes a packed value into a display number, returned as a string. In the default mode,
    ''' parts are market, token and exchange. Four parts give a plain value scaled per screen. Five
    ''' parts give the average price compared with the LTP or close price. Six give the same plus a
    ''' close-time P/L. Fewer than three parts return "0", and an exception returns Nothing.
    ''' </summary>
    Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False, Optional ByVal IS_MarketLot As Boolean = False) As String
        Try
            Dim lintMarket As Integer
            Dim lintTokenId As Integer
            Dim lintExchangeID As Integer
            Dim llngValue As Long
            Dim lblnACP As Boolean
            Dim lblnConversionPrice As Boolean
            Dim lblnCD As Boolean
            Dim llngClosePrice As Long
            Dim lintMarketLot As Integer
            Dim llngLTP As Long
            Dim llngStorage As Long
            Dim llngAvgPrice As Long
            Dim llngCloseTimePL As Long
            Dim llngValueOfMarketLot As Long
            Dim llngValueOfNumerator As Long
            Dim llngValueOfDenominator As Long

            Dim llngConversionPrice As Long

            Dim lintBoardLotQty As Integer = 100000
            Dim lintBoardLotQty_Cur As Integer = 10000
            Dim lintTickValue_Cur As Integer = 100
            Dim lintDivFactor As Object '= 10000000
            Dim lobjScript As Utilities.IScript

            Dim pstrValue As String = "0"
            Dim lblnClosePrice As Boolean

            ' With fewer than three parts nothing is decoded and "0" is returned.
            If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then

                ' The divisor used by the equity and derivative P/L branches on the net-position
                ' and trades screens.
                Dim lintDividingValue As Integer = 100

                lintDivFactor = 10000000

                If IS_MarketLot = False Then


                    If Is_LTP = False Then

                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintMarket = CInt(pobjArr(0).Trim)
                        End If

                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintTokenId = CInt(pobjArr(1).Trim)
                        End If

                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintExchangeID = CInt(pobjArr(2).Trim)
                        End If

                        ' Five or more parts select the P/L calculation against market prices.
                        ' Part 3 is the market lot and part 4 the average price.
                        If pobjArr.Length > 4 Then
                            lblnClosePrice = True

                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                lintMarketLot = CInt(pobjArr(3).Trim)
                            End If
                            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                llngAvgPrice = CLng(pobjArr(4).Trim)
                                ' For the exchange id returned for EX_USE with the currency
                                ' market, the average price is scaled by 100 before the P/L step.
                                If lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                    llngAvgPrice = llngAvgPrice * 100
                                End If
                            End If

                            ' Six or more parts switch from the close-price branch to the
                            ' close-time branch, and only when part 5 has a value. When part 5 is
                            ' blank neither branch runs and the provisional value below is kept.
                            If pobjArr.Length > 5 Then
                                lblnClosePrice = False
                                If Not pobjArr(5) Is Nothing AndAlso pobjArr(5).Trim.Length > 0 Then

                                    llngCloseTimePL = CLng(pobjArr(5).Trim)
                                    lblnCD = True

                                    If lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                        llngCloseTimePL = llngCloseTimePL * 100
                                    End If
                                End If
                            End If

                            ' A provisional result of average price ÷ 100. The P/L branches below
                            ' overwrite it for the exchange and market combinations they handle.
                            If llngAvgPrice > 0 Then
                                pstrValue = CStr(llngAvgPrice / 100)
                            End If
                        Else
                            ' With no price parts, part 3 is the value itself. It is scaled by 100
                            ' up front for the currency market, and the screen-specific scaling
                            ' below may replace it.
                            lblnACP = True

                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then

                                llngValue = CLng(pobjArr(3).Trim)

                                If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                    pstrValue = CStr(llngValue * 100)
                                Else
                                    pstrValue = CStr(llngValue)
                                End If
                            End If
                        End If
                    Else
                        ' LTP mode uses a different part order: token, exchange, market.
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintTokenId = CInt(pobjArr(0).Trim)
                        End If

                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintExchangeID = CInt(pobjArr(1).Trim)
                        End If

                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintMarket = CInt(pobjArr(2).Trim)
                        End If
                    End If
                Else

                    ' Market-lot mode reads token from part 1, exchange from part 2 and market
                    ' from part 0, which is the same order as the default mode.
                    If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                        lintTokenId = CInt(pobjArr(1).Trim)
                    End If

                    If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                        lintExchangeID = CInt(pobjArr(2).Trim)
                    End If

                    If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                        lintMarket = CInt(pobjArr(0).Trim)
                    End If
                End If


                ' Scales the plain value by screen, exchange and market. Many branches multiply by
                ' the contract's BoardLotQuantity and divide by lintBoardLotQty_Cur: for example
                ' 500 × 1000 ÷ 10000 = 50. When the contract lookup returns Nothing, the earlier
                ' value stays.
                If lblnACP Then
                    If mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) Then

                        ' CurrentNetPosition
                        If lintExchangeID = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                            pstrValue = CStr(llngValue)
                        ElseIf lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                            lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                            If Not lobjScript Is Nothing Then
                                pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)

                            End If

                        ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then

                            lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                            If Not lobjScript Is Nothing Then
                                pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                            End If

                        ElseIf lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                            pstrValue = CStr(llngValue)
                        End If

                    ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_ORDER) Then

                        If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then


                            If lintExchangeID = CDbl(Constants.General.EX_NORVEVO_VALUE) Then

                                pstrValue = CStr(llngValue)

                            ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) Then
                                lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                                If Not lobjScript Is Nothing Then
                                    pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                                End If
                            ElseIf lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then

                                lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                                If Not lobjScript Is Nothing Then
                                    pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                                End If

                            End If
                        End If

                    ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY) Then
                        If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then

                            If lintExchangeID = CDbl(Constants.General.EX_NORVEVO_VALUE) Then
                                pstrValue = CStr(llngValue)

                            ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) Then
                                lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                                If Not lobjScript Is Nothing Then
                                    pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                                End If
                            ElseIf lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then
                                lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                                If Not lobjScript Is Nothing Then
                                    pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                                End If

                            End If
                        End If

                    ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) Then

                        If (lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE)) Then

                            ' The net-position screen looks the contract up through
                            ' gobjUtilityScript rather than gobjUtilitySQLScript, and divides once
                            ' more by 100. Example: 500 × 1000 ÷ 10000 = 50, then 0.5.
                            lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeID, lintTokenId, lintMarket)
                            If Not lobjScript Is Nothing Then
                                pstrValue = CStr(llngValue * (CType(lobjScript, Utilities.Contract)).BoardLotQuantity / lintBoardLotQty_Cur)
                                pstrValue = CStr(CDbl(pstrValue) / 100)
                            End If

                        ElseIf lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                            ' For equity and derivative markets on the net-position screen, the
                            ' value is simply divided by 10000.
                            pstrValue = CStr(llngValue / lintBoardLotQty_Cur)

                        End If


                    ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then

                        lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script

                        If Not lobjScript Is Nothing Then
                            llngValueOfMarketLot = (CType(lobjScript, Utilities.Contract)).BoardLotQuantity
                            llngValueOfNumerator = (CType(lobjScript, Utilities.Contract)).Numerator
                            llngValueOfDenominator = (CType(lobjScript, Utilities.Contract)).Denominator
                            pstrValue = CStr(llngValueOfMarketLot * llngValueOfNumerator * llngValue / (llngValueOfDenominator * lintTickValue_Cur))
                        End If

                    ElseIf lintExchangeID = CDbl(Constants.General.EX_NCDEX_VALUE) Then
                        lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket) ' New Script
                        If Not lobjScript Is Nothing Then
                            llngValueOfMarketLot = (CType(lobjScript, Utilities.Contract)).BoardLotQuantity
                            llngValueOfNumerator = (CType(lobjScript, Utilities.Contract)).Numerator
                            llngValueOfDenominator = (CType(lobjScript, Utilities.Contract)).Denominator
                            pstrValue = CStr(llngValue * llngValueOfNumerator / (llngValueOfDenominator * lintTickValue_Cur))
                        End If

                    End If

                End If

                ' P/L against the market price: price is the LTP when it is non-zero, otherwise
                ' the close price. The result is the average price minus price × lot × market lot,
                ' then scaled. When both prices are 0 the scaled average price alone is returned.
                ' Contract terms are loaded for every market except equity.
                If lblnClosePrice Then
                    Dim lLTP As LDB.CurrentMarketByPrice.structLTPValues = LDB.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchangeID, lintMarket, lintTokenId, True)
                    llngLTP = lLTP.LTP
                    llngClosePrice = lLTP.ClosePrice

                    If lintMarket <> CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                        lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket)
                        If Not lobjScript Is Nothing Then
                            llngValueOfMarketLot = (CType(lobjScript, Utilities.Contract)).BoardLotQuantity
                            llngValueOfNumerator = (CType(lobjScript, Utilities.Contract)).Numerator
                            llngValueOfDenominator = (CType(lobjScript, Utilities.Contract)).Denominator
                        End If
                    End If

                    ' For the currency market on these two exchanges, the result is divided by
                    ' lintDivFactor and multiplied by 10. Example with no prices: an average of
                    ' 50,000,000 ÷ 10,000,000 × 10 = 50.
                    If (lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) OrElse lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_NORVEVO))) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then

                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                pstrValue = CStr((llngAvgPrice - (llngClosePrice * llngValueOfMarketLot * lintMarketLot)) / lintDivFactor * 10)
                            Else
                                pstrValue = CStr((llngAvgPrice / lintDivFactor) * 10)
                            End If
                        Else
                            pstrValue = CStr((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot)) / lintDivFactor * 10)
                        End If

                    ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then

                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                ' For MCX the effective lot is lot × numerator ÷ denominator,
                                ' rounded by CLng before it is multiplied by the price.
                                llngValueOfMarketLot = CLng(llngValueOfMarketLot * llngValueOfNumerator / llngValueOfDenominator)
                                pstrValue = CStr((llngAvgPrice - (llngClosePrice * llngValueOfMarketLot * lintMarketLot)) / lintBoardLotQty_Cur)
                            Else
                                pstrValue = CStr((llngValueOfMarketLot * llngValueOfNumerator * llngAvgPrice) / (llngValueOfDenominator * lintTickValue_Cur))

                            End If
                        Else
                            llngValueOfMarketLot = CLng(llngValueOfMarketLot * llngValueOfNumerator / llngValueOfDenominator)
                            pstrValue = CStr((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot)) / lintBoardLotQty_Cur)

                        End If

                    ElseIf lintExchangeID = CDbl(Constants.General.EX_NCDEX_VALUE) Then
                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                ' For NCDEX the effective lot is numerator ÷ denominator alone,
                                ' without the contract's board lot.
                                llngValueOfMarketLot = CLng(llngValueOfNumerator / llngValueOfDenominator)
                                pstrValue = CStr(((llngAvgPrice - ((llngClosePrice * llngValueOfMarketLot * lintMarketLot)))) / lintBoardLotQty_Cur)

                            Else
                                pstrValue = CStr((llngAvgPrice * llngValueOfNumerator) / (llngValueOfDenominator * lintTickValue_Cur))

                            End If
                        Else
                            llngValueOfMarketLot = CLng(llngValueOfNumerator / llngValueOfDenominator)
                            pstrValue = CStr((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot)) / lintBoardLotQty_Cur)

                        End If

                    Else
                        ' Equity and derivative positions on the net-position screen divide by
                        ' 100. The trades screen, or equity and derivative markets elsewhere,
                        ' divide by 10000, except when only the average price is available, which
                        ' divides by 100. Any other combination keeps the provisional value.
                        If mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) AndAlso _
                           (lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE)) Then

                            If llngLTP = 0 Then
                                If llngClosePrice <> 0 Then
                                    ' Example: average 100000, market lot 10 and close price 9000
                                    ' give (100000 − 90000) ÷ 100 = 100.
                                    pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngClosePrice)) / lintDividingValue)
                                Else
                                    pstrValue = CStr(llngAvgPrice / lintDividingValue)
                                End If
                            Else
                                pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngLTP)) / lintDividingValue)
                            End If

                        ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) OrElse _
                               lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse _
                               lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then

                            If llngLTP = 0 Then
                                If llngClosePrice <> 0 Then
                                    pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngClosePrice)) / lintBoardLotQty_Cur)
                                Else
                                    pstrValue = CStr(llngAvgPrice / lintDividingValue)
                                End If
                            Else
                                pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngLTP)) / lintBoardLotQty_Cur)
                            End If
                        End If
                    End If
                End If

                ' The close-time variant. Its branches mirror the close-price branch, but
                ' llngCloseTimePL is added to the difference before scaling. In the MCX and NCDEX
                ' branches where both prices are 0, it is added after the division instead.
                If lblnCD Then
                    Dim lLTP As LDB.CurrentMarketByPrice.structLTPValues = LDB.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchangeID, lintMarket, lintTokenId, True)

                    llngLTP = lLTP.LTP
                    llngClosePrice = lLTP.ClosePrice

                    If lintMarket <> CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                        lobjScript = modMDI.gobjUtilitySQLScript.GetScript(lintExchangeID, lintTokenId, lintMarket)
                        If Not lobjScript Is Nothing Then
                            llngValueOfMarketLot = (CType(lobjScript, Utilities.Contract)).BoardLotQuantity
                            llngValueOfNumerator = (CType(lobjScript, Utilities.Contract)).Numerator
                            llngValueOfDenominator = (CType(lobjScript, Utilities.Contract)).Denominator
                        End If
                    End If

                    If lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then

                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                pstrValue = CStr(((llngAvgPrice - (llngClosePrice * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintDivFactor) * 10)
                            Else
                                pstrValue = CStr(((llngAvgPrice + llngCloseTimePL) / lintDivFactor) * 10)
                            End If
                        Else
                            pstrValue = CStr(((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintDivFactor) * 10)

                        End If

                    ElseIf lintExchangeID = mobjUtilityEMS.GetExchangeId(Constants.General.EX_NORVEVO) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then


                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                pstrValue = CStr(((llngAvgPrice - (llngClosePrice * lintMarketLot) + llngCloseTimePL) / lintDivFactor) * 10)
                            Else
                                pstrValue = CStr(((llngAvgPrice + llngCloseTimePL) / lintDivFactor) * 10)
                            End If
                        Else
                            ' With an LTP, this exchange uses a fixed factor of 10 instead of the
                            ' contract lot and divides by 100000. Example: (200000 − 1000 × 10 ×
                            ' 10 + 0) ÷ 100000 × 10 = 10.
                            pstrValue = CStr(((llngAvgPrice - (llngLTP * 10 * lintMarketLot) + llngCloseTimePL) / (100000) * 10))
                        End If


                    ElseIf lintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then
                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                llngValueOfMarketLot = CLng(llngValueOfMarketLot * llngValueOfNumerator / llngValueOfDenominator)
                                pstrValue = CStr(((llngAvgPrice - (llngClosePrice * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintBoardLotQty_Cur))
                            Else
                                pstrValue = CStr((llngValueOfMarketLot * llngValueOfNumerator * llngAvgPrice / (llngValueOfDenominator * lintTickValue_Cur)) + llngCloseTimePL)
                            End If
                        Else
                            llngValueOfMarketLot = CLng(llngValueOfMarketLot * llngValueOfNumerator / llngValueOfDenominator)
                            pstrValue = CStr((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintBoardLotQty_Cur)

                        End If
                    ElseIf lintExchangeID = CDbl(Constants.General.EX_NCDEX_VALUE) Then

                        If llngLTP = 0 Then
                            If llngClosePrice <> 0 Then
                                llngValueOfMarketLot = CLng(llngValueOfNumerator / llngValueOfDenominator)
                                pstrValue = CStr(((llngAvgPrice - (llngClosePrice * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintBoardLotQty_Cur))
                            Else
                                pstrValue = CStr(((llngAvgPrice * llngValueOfNumerator) / (llngValueOfDenominator * lintTickValue_Cur)) + llngCloseTimePL)

                            End If
                        Else
                            llngValueOfMarketLot = CLng(llngValueOfNumerator / llngValueOfDenominator)
                            pstrValue = CStr((llngAvgPrice - (llngLTP * llngValueOfMarketLot * lintMarketLot) + llngCloseTimePL) / lintBoardLotQty_Cur)

                        End If

                    Else

                        If mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) AndAlso _
                           (lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE)) Then

                            If llngLTP = 0 Then
                                If llngClosePrice <> 0 Then
                                    pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngClosePrice) + llngCloseTimePL) / lintDividingValue)
                                Else
                                    pstrValue = CStr((llngAvgPrice + llngCloseTimePL) / lintDividingValue)

                                End If
                            Else
                                pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngLTP) + llngCloseTimePL) / lintDividingValue)
                            End If

                        ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) OrElse _
                               lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse _
                               lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then

                            If llngLTP = 0 Then
                                If llngClosePrice <> 0 Then
                                    pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngClosePrice) + llngCloseTimePL) / lintBoardLotQty_Cur)
                                Else
                                    pstrValue = CStr((llngAvgPrice + llngCloseTimePL) / lintDividingValue)
                                End If
                            Else
                                pstrValue = CStr((llngAvgPrice - (lintMarketLot * llngLTP) + llngCloseTimePL) / lintBoardLotQty_Cur)
                            End If
                        End If
                    End If
                End If

                ' LTP mode ignores the parsed value. It fetches the LTP and, for the currency
                ' market, returns LTP × 10 ÷ 10,000,000; for any other market it returns LTP ÷
                ' 10000. Example: an equity LTP of 125000 gives 12.5.
                If Is_LTP Then
                    Dim lLTP As LDB.CurrentMarketByPrice.structLTPValues = LDB.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchangeID, lintMarket, lintTokenId, False)

                    llngLTP = lLTP.LTP

                    If lintExchangeID = CDbl(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then

                        pstrValue = CStr((llngLTP * 10) / lintDivFactor)

                    ElseIf lintExchangeID = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                        pstrValue = CStr((llngLTP * 10) / lintDivFactor)

                    ElseIf lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                        pstrValue = CStr((llngLTP * 10) / lintDivFactor)
                    Else
                        pstrValue = CStr(llngLTP / lintBoardLotQty_Cur)

                    End If
                End If


                ' Market-lot mode returns the contract's BoardLotQuantity when the market id is
                ' greater than the equity value, and "" otherwise. When no contract is found it
                ' keeps "0".
                If IS_MarketLot Then

                    lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeID, lintTokenId, lintMarket)
                    If Not lobjScript Is Nothing Then
                        If lintMarket > CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                            pstrValue = CType(lobjScript, Utilities.Contract).BoardLotQuantity
                        Else
                            pstrValue = ""
                        End If

                    End If
                End If
            End If


            Return pstrValue
        Catch ex As Exception
            Trace.WriteLine("Error in GetValue() : " & ex.Message)
        End Try


    End Function
#End Region

#Region "Pre Edit USF RECORDS"
    ''' <summary>
    ''' Lists the columns for an editing screen after reloading all metadata. First come the user's
    ''' active rows in position order: every stored column, then display name, removable Y/N and a
    ''' final "Y". Then comes every screen field the user lacks, as a synthetic row ending in
    ''' default Y/N. Returns "0||count" plus records, or "1|message|0" on failure.
    ''' </summary>
    Public Function GetPreEditUserScreenFields() As String

        Dim lobjDataReader As SqlClient.SqlDataReader
        Dim lintNoOfUSFRecs As Integer
        Dim lintRecCounter As Integer
        Dim lintColCount As Integer


        Dim lobjSF As ScreenSQL.ScreenField
        Dim lobjSCF As ScreenSQL.ScreenField

        Dim lhstSelectedUSF As Hashtable
        Dim lintCount As Integer

        Dim lobjUSFcommand As SqlClient.SqlCommand

        Dim lsbUSFRecs As New StringBuilder

        Dim lstrQuery As String

        lhstSelectedUSF = New Hashtable

        Try

            GetScreenData()

            GetScreenFieldsData()

            If Not IsDataInUserScreenFields() Then
                FillDataInUserScreenFieldsTable()
            End If

            GetUserScreenFieldsData()


            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                        " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                        " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                        " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjUSFcommand = mobjUserScreenFieldsConn.CreateCommand
            lobjUSFcommand.CommandText = lstrQuery
            lobjDataReader = lobjUSFcommand.ExecuteReader

            If Not lobjDataReader Is Nothing Then
                While lobjDataReader.Read
                    ' User rows whose field id is not an active screen field are skipped and not
                    ' counted.
                    lobjSF = CType(mobjScreenFieldsHashColl.Item(CStr(lobjDataReader(Constants.UserScreenFieldBean.f_SfId))), ScreenSQL.ScreenField)
                    If lobjSF Is Nothing Then Continue While

                    lintColCount = lobjDataReader.FieldCount
                    ' check condition to add || field separator.
                    If lsbUSFRecs.Length > 0 Then
                        lsbUSFRecs.Append(Constants.StockConstants.RECORDSEPARATOR)
                    End If

                    For lintCounter As Integer = 0 To lintColCount - 1

                        lsbUSFRecs.Append(LocalDbUtilitySQL.GetStringValue(lobjDataReader(lintCounter)))
                        lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)

                    Next
                    'append display name from screen fields.

                    lsbUSFRecs.Append(lobjSF.DisplayName)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)

                    If lobjSF.IsRemovable Then
                        lsbUSFRecs.Append("Y")
                    Else
                        lsbUSFRecs.Append("N")
                    End If
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lsbUSFRecs.Append("Y") ' Means, is a selected field i.e. present in UserScreenFields Table
                    lintNoOfUSFRecs += 1
                End While

            End If


            ' Keyed by Integer SFId. If the user has the same field twice, Add throws and the
            ' whole call returns the error string.
            For lintInx As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                lobjSCF = CType(mobjUserScreenFieldsColl(lintInx), ScreenField)
                lhstSelectedUSF.Add(lobjSCF.SFId, lobjSCF)
            Next
            lobjSCF = Nothing

            ' compare usf sf id with all screen fields availables.
            For lintScrIndx As Integer = 0 To mobjScreenFieldsColl.Count - 1

                lobjSF = CType(mobjScreenFieldsColl(lintScrIndx), ScreenField)

                ' The comparison uses the list reloaded above, before any removals are applied, so
                ' fields hidden through RemoveUserScreenFields still count as selected here.
                If Not lhstSelectedUSF.Contains(lobjSF.SFId) Then

                    lintNoOfUSFRecs = lintNoOfUSFRecs + 1
                    lsbUSFRecs.Append(Constants.StockConstants.RECORDSEPARATOR)
                    ' The synthetic record follows the UserScreenFields column order: an empty id
                    ' (which SetPreEditUserScreenFields treats as a new row), empty user and mode,
                    ' then screen id, field id and position. Slots 6–11 are empty, the width goes
                    ' in slot 12 (USFFIELD3), and slots 13–14 are empty.
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR) 'ID Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR) 'USID Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR) 'ModeID Field is Null
                    lsbUSFRecs.Append(mintScreenId)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lsbUSFRecs.Append(lobjSF.SFId)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lsbUSFRecs.Append(lobjSF.Position)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'CreatedBy Field Is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'CreatedAt Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'LastUpdatedBy Field Is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'LastUpdatedAt field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'Field1 Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)  'Field2 Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lsbUSFRecs.Append(lobjSF.Width)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR) 'Field4 Field is Null
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR) 'RowState Field is Null

                    lsbUSFRecs.Append(lobjSF.DisplayName)
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjSF.IsRemovable Then
                        lsbUSFRecs.Append("Y")
                    Else
                        lsbUSFRecs.Append("N")
                    End If
                    lsbUSFRecs.Append(Constants.StockConstants.COLUMNSEPARATOR)

                    If lobjSF.IsDefault Then
                        lsbUSFRecs.Append("Y")
                    Else
                        lsbUSFRecs.Append("N")
                    End If
                End If

            Next


            ' The count covers both the selected records and the synthetic ones, and is followed
            ' by the record separator and the records.
            Return "0||" & lintNoOfUSFRecs & Constants.StockConstants.RECORDSEPARATOR & lsbUSFRecs.ToString

        Catch Ex As Exception
            Trace.WriteLine("Error in GetPreEditUserScreenFields() : " & Ex.Message)
            Return "1|" & Ex.Message & "|0"
        Finally

            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
            End If
            lobjDataReader = Nothing
            lobjUSFcommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Replaces this screen's UserScreenFields rows inside one transaction. It deletes every row
    ''' that has this screen id, whatever its user, then inserts each client record with fresh ids
    ''' counted up from the current maximum, and commits. Any failure rolls back and rethrows. The
    ''' record count comes from the header record written by GetPreEditUserScreenFields.
    ''' </summary>
    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)


        Dim lintCount As Integer
        Dim lintTotalRows As Integer
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lobjCommand1 As SqlClient.SqlCommand
        Dim lobjTransaction As SqlClient.SqlTransaction

        Dim lRecordHelper As RecordSplitter.RecordHelper
        Dim lstrRecord() As String

        Dim mId As Object

        Dim lstrQuery As String

        Try

            lRecordHelper = New RecordSplitter.RecordHelper(pstrUSFRecords)

            ' A blank count slot means no records, so the delete runs and nothing is inserted.
            If lRecordHelper.getField(0, 2).Trim.Length = 0 Then
                lintTotalRows = 0
            Else
                lintTotalRows = CInt(lRecordHelper.getField(0, 2))
            End If

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand
            lobjCommand.Transaction = mobjUserScreenFieldsConn.BeginTransaction()
            lobjCommand.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                      " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId
            lobjCommand.ExecuteNonQuery()

            lobjTransaction = lobjCommand.Transaction

            ' Get the Max ID Before adding anything 
            ' Pick it up from the first row itself and then increment it.
            Try

                lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                lobjCommand.Transaction = lobjTransaction
                lobjCommand.CommandText = lstrQuery

                ' Read after the delete and inside the same transaction, so ids freed by the
                ' delete can be handed out again. An empty table returns DBNull and numbering
                ' starts at 1.
                mId = lobjCommand.ExecuteScalar

                If mId Is DBNull.Value Then
                    mId = 0
                End If

            Catch ex As Exception

            End Try

            lobjCommand.Transaction = lobjTransaction
            For lintCounter As Integer = 1 To lintTotalRows
                lstrRecord = lRecordHelper.getRecord(lintCounter)
                ' A blank id marks a field the user newly added. Its user id, row state and
                ' created time are filled in before the insert. Existing rows are renumbered as
                ' well.
                If lstrRecord(0).Trim.Length = 0 Then
                    'If first/Zeroth field is Empty, it is a New Row for insertion.

                    mId = mId + 1
                    lstrRecord(0) = CStr(mId)
                    lstrRecord(1) = CStr(mlngUsId)      ' Overwrite UsId with client provided usId
                    lstrRecord(14) = 1                  ' Overwrite RowState with client provided rowstate
                    lstrRecord(7) = LocalDbUtilitySQL.GetSQLDateValue(Now).Replace("'", "")

                Else
                    mId = mId + 1
                    lstrRecord(0) = CStr(mId)
                End If
                ' The INSERT uses only slots 0, 3, 4, 5 and 12 of the record. It rewrites user,
                ' mode, creator, created time and row state itself.
                lobjCommand.CommandText = GetUserScreenFieldsQuery(lstrRecord)
                lobjCommand.ExecuteNonQuery()

            Next

            If Not (lobjCommand Is Nothing) AndAlso Not (lobjCommand.Transaction Is Nothing) Then

                lobjCommand.Transaction.Commit()

            End If

        Catch ex As Exception
            If Not (lobjCommand Is Nothing) AndAlso Not (lobjCommand.Transaction Is Nothing) Then
                lobjCommand.Transaction.Rollback()
            End If
            Throw

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds a literal INSERT for one record. Screen id, field id, position and Field3 (the width)
    ''' go through CLng, so non-numeric text throws and the caller's transaction is rolled back. Row
    ''' state is always 1, and the update, FIELD1, FIELD2 and FIELD4 columns are always Null.
    ''' </summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String

        Dim lsbSFQuery As New StringBuilder

        lsbSFQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , " & _
                                                                "USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , " & _
                                                                "USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
        lsbSFQuery.Append(lstrRecord(0)) 'id
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(mlngUsId)      ' us id
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(THICK_CLIENT) 'Mode Id
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(CLng(lstrRecord(3)))    'Scr Id
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(CLng(lstrRecord(4))) 'SF Id
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(CLng(lstrRecord(5))) 'position
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(mlngUsId) 'Created By
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(LocalDbUtilitySQL.GetSQLDateValue(Now))  'CreatedAt
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" Null ") 'Lastupdated By
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" Null ")  'LastUpdatedAt
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" Null ") 'Field1 
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" Null ") 'Field2 
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(CLng(lstrRecord(12)))
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" Null ") ' Field4
        lsbSFQuery.Append(" , ")
        lsbSFQuery.Append(" 1 ") ' Rowstate
        lsbSFQuery.Append(" ) ")
        Return lsbSFQuery.ToString
    End Function

    ''' <summary>
    ''' Reads the active Screens row for this screen when no table is cached or forced search is on.
    ''' It stores the converted FROM expression, the where clause and the summary type, and returns
    ''' True. A missing row leaves both strings empty but still returns True. A failure returns
    ''' False, and so does a skipped query, which makes ProcessHeaderData skip GetScreenFieldsData
    ''' as well.
    ''' </summary>
    Private Function GetScreenData() As Boolean
        ' --------------------------------------------------------------------------------------------
        '                            G E T    S C R E E N   D A T A 
        ' --------------------------------------------------------------------------------------------


        Dim lstrQuery As String
        Dim lstrWhereClause As String

        Dim lobjCommand As System.Data.SqlClient.SqlCommand

        Dim lobjDataAdapter As SqlClient.SqlDataAdapter

        Dim lobjDataSet As DataSet
        Dim lobjDataRow As DataRow
        Dim lobjDataColCollection As DataColumnCollection
        Dim lobjDataRowCollection As DataRowCollection


        lobjDataSet = New DataSet

        If (mstrSCRTable.Trim().Length = 0) OrElse gbln_ForceFullDatabase_Search Then

            Try

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & Constants.ScreenBean.f_Id & " = " & mintScreenId & _
                            " AND " & Constants.ScreenBean.f_RowState & " > 0 "

                lobjCommand = mobjScreensConn.CreateCommand
                lobjCommand.CommandText = lstrQuery

                SyncLock mobjScreensConn
                    lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                    lobjDataAdapter.Fill(lobjDataSet)
                End SyncLock

                lobjDataRowCollection = lobjDataSet.Tables(0).Rows
                lobjDataColCollection = lobjDataSet.Tables(0).Columns

                ' Reset before reading, so a screen without an active row ends up with an empty
                ' FROM expression and no filter.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""
                If Not lobjDataRowCollection Is Nothing AndAlso lobjDataRowCollection.Count > 0 Then
                    lobjDataRow = lobjDataRowCollection(0)
                    ' A DBNull table column cannot be converted here. The call throws and is
                    ' caught, so GetScreenData returns False.
                    mstrSCRTable = CStr(lobjDataRow(Constants.ScreenBean.f_Tables))
                    If mstrSCRTable.Trim().Length > 0 Then
                        mstrSCRTable = ScreenSQL.ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)
                    End If
                    mstrSCRWhereClause = CStr(lobjDataRow(Constants.ScreenBean.f_WhereClause))
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDataColCollection, "SCRSUMMARYTYPE")
                    'for the existing fields in database, summary type is not present...therefore while updating, care has to be taken such that does not contain dbnull. 
                    If mblnSummaryTypeIsPresent Then
                        If Not IsDBNull(lobjDataRow("SCRSUMMARYTYPE")) Then
                            mblnsummaryType = System.Convert.ToBoolean(lobjDataRow("SCRSUMMARYTYPE"))
                        Else
                            mblnsummaryType = False
                        End If
                    End If
                End If
                GetScreenData = True

            Catch Ex As Exception
                Trace.WriteLine("Error in GetScreenData() : " & Ex.Message)
                GetScreenData = False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not (lobjDataAdapter Is Nothing) Then
                    lobjDataAdapter.Dispose()
                End If

            End Try

        End If
    End Function


    ''' <summary>
    ''' Returns the list held in the field, so a caller that changes it changes the columns used by
    ''' later calls.
    ''' </summary>
    Public ReadOnly Property GetUserScreenFields() As ArrayList
        Get
            Return mobjUserScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Number of user columns, or 0 if the list cannot be read.
    ''' </summary>
    Private Function GetScreenFieldsCount() As Integer
        Try

            Return mobjUserScreenFieldsColl.Count

        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Compares each column's text against the name, ignoring case. Returns True on the first match
    ''' and the default False when nothing matches.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
        For lindex As Integer = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection.Item(lindex).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next
    End Function


    ''' <summary>
    ''' Reloads the screen fields when none are cached or forced search is on. It replaces both the
    ''' list and the hash with new objects and creates a ScreenField for each active row in position
    ''' order. FunctionType comes from SFAggregateFunction only when the summary type is on and that
    ''' column exists. A row that fails to convert is logged and skipped.
    ''' </summary>
    Private Function GetScreenFieldsData() As Boolean

        Dim lstrQuery As String

        Dim lobjDataRow As DataRow
        Dim lobjDataRowCollection As DataRowCollection
        Dim lobjDataColumnCollection As DataColumnCollection

        Dim lobjScreenField As ScreenField

        Dim lstrSummaryType As String

        Dim lobjDataAdapter As SqlClient.SqlDataAdapter

        Dim lobjCommand As System.Data.SqlClient.SqlCommand

        Dim lobjDataSet As DataSet

        lobjDataSet = New DataSet

        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

            Try

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                                    " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position


                lobjCommand = mobjScreensConn.CreateCommand
                lobjCommand.CommandText = lstrQuery

                SyncLock mobjScreensConn
                    lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                    lobjDataAdapter.Fill(lobjDataSet)
                End SyncLock

                lobjDataRowCollection = lobjDataSet.Tables(0).Rows
                lobjDataColumnCollection = lobjDataSet.Tables(0).Columns
                If Not lobjDataRowCollection Is Nothing AndAlso Not lobjDataColumnCollection Is Nothing Then
                    mobjScreenFieldsColl = New InheritedList.LocalDb.ScreenFieldsArraylistSQL
                    mobjScreenFieldsHashColl = New Hashtable
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDataColumnCollection, "SFAggregateFunction")
                    For Each lobjDataRow In lobjDataRowCollection

                        Try
                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrSummaryType = ""
                                Else
                                    If Not IsDBNull(lobjDataRow("SFAggregateFunction")) Then
                                        lstrSummaryType = CStr(lobjDataRow("SFAggregateFunction"))
                                    Else
                                        lstrSummaryType = ""
                                    End If
                                End If
                            Else
                                lstrSummaryType = ""
                            End If


                            lobjScreenField = New ScreenField(CType(lobjDataRow(Constants.ScreenFieldBean.f_ScrId), Integer), CType(lobjDataRow(Constants.ScreenFieldBean.f_Id), Integer), CStr(lobjDataRow(Constants.ScreenFieldBean.f_Name)), CStr(lobjDataRow(Constants.ScreenFieldBean.f_DisplayName)), CType(lobjDataRow(Constants.ScreenFieldBean.f_DataType), Integer), CType(lobjDataRow(Constants.ScreenFieldBean.f_Type), Integer), CType(lobjDataRow(Constants.ScreenFieldBean.f_Width), Integer), CType(lobjDataRow(Constants.ScreenFieldBean.f_Precision), Integer), CType(lobjDataRow(Constants.ScreenFieldBean.f_Position), Integer), LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD3")), LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD4")), LocalDbUtilitySQL.GetStringValue(lstrSummaryType))
                            lobjScreenField.MarketWatchType = LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.ScreenFieldBean.f_Field1))
                            If Not mobjScreenFieldsColl.Contains(lobjScreenField) Then
                                mobjScreenFieldsColl.Add(lobjScreenField)

                            End If


                            ' Keyed by trimmed id text. For a repeated id, the first row is kept.
                            If Not mobjScreenFieldsHashColl.Contains(CStr(lobjDataRow(Constants.ScreenFieldBean.f_Id)).Trim) Then
                                mobjScreenFieldsHashColl.Add(CStr(lobjDataRow(Constants.ScreenFieldBean.f_Id)).Trim, lobjScreenField)
                            End If


                        Catch Ex As Exception
                            Trace.WriteLine("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & Ex.Message)
                        End Try

                    Next

                End If

                GetScreenFieldsData = True

            Catch Ex As Exception
                Trace.WriteLine("Error in GetScreenFieldsData() : " & Ex.Message)
                GetScreenFieldsData = False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                End If
                lobjCommand = Nothing
            End Try
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the user's columns from active rows in position order. Each row is joined to its
    ''' screen field by SFId, and a new ScreenField is built that takes the user's width (USFFIELD3)
    ''' and position. When the query returns no rows, the previous list is kept unchanged.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean

        Dim lstrQuery As String

        Dim lobjDataRowCollection As DataRowCollection
        Dim lobjDataColumnCollection As DataColumnCollection

        Dim lobjSF As ScreenField
        Dim lobjUSF As ScreenField

        Dim lobjCommand As System.Data.SqlClient.SqlCommand

        Dim lobjDataAdapter As SqlClient.SqlDataAdapter
        Dim lobjDataRow As DataRow
        Dim lobjDataSet As DataSet

        lobjDataSet = New DataSet

        Try


            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                        " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                        " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                        " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position


            lobjCommand = mobjUserScreenFieldsConn.CreateCommand

            lobjCommand.CommandText = lstrQuery

            SyncLock mobjUserScreenFieldsConn
                lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                lobjDataAdapter.Fill(lobjDataSet)
            End SyncLock

            lobjDataRowCollection = lobjDataSet.Tables(0).Rows
            lobjDataColumnCollection = lobjDataSet.Tables(0).Columns
            If Not lobjDataRowCollection Is Nothing AndAlso Not lobjDataColumnCollection Is Nothing AndAlso lobjDataRowCollection.Count > 0 AndAlso lobjDataColumnCollection.Count > 0 Then

                mobjUserScreenFieldsColl = New ArrayList

                For Each lobjDataRow In lobjDataRowCollection

                    lobjSF = CType(mobjScreenFieldsHashColl(CStr(lobjDataRow(Constants.UserScreenFieldBean.f_SfId))), ScreenField)

                    Try
                        If Not lobjSF Is Nothing Then

                            ' Depends on User Screen fields Value in fiels3.
                            lobjUSF = New ScreenField(CType(lobjDataRow(Constants.UserScreenFieldBean.f_ScrId), Integer), lobjSF.SFId, lobjSF.Name, lobjSF.DisplayName, lobjSF.DataType, lobjSF.SFType, CInt(LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.UserScreenFieldBean.f_Field3))), lobjSF.Precision, CType(lobjDataRow(Constants.UserScreenFieldBean.f_Position), Integer), lobjSF.Field3, lobjSF.Field4, LocalDbUtilitySQL.GetStringValue(lobjSF.FunctionType))

                            mobjUserScreenFieldsColl.Add(lobjUSF)
                        End If
                    Catch Ex As Exception
                        Trace.WriteLine("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & Ex.Message)
                    End Try
                Next

            Else
                Debug.WriteLine(" ScreenSQL .There were no records fetched from UserScreenFields ")
            End If

            GetUserScreenFieldsData = True

        Catch Ex As Exception
            Trace.WriteLine("Error in GetUserScreenFieldsData() : " & Ex.Message)
            GetUserScreenFieldsData = False
        Finally
            If Not lobjDataSet Is Nothing Then
                lobjDataSet.Clear()
                lobjDataSet.Dispose()
            End If
            If Not lobjDataAdapter Is Nothing Then
                lobjDataAdapter.Dispose()
            End If
            lobjCommand = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Seeds the user's rows for this screen: every default field, or every field when the screen
    ''' id is 86. Each insert failure is only logged. Returns True when the screen has fields and
    ''' False when it has none or on error.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable() As Boolean
        Dim lintScreenFieldCount As Integer
        Dim lstrQuery As String
        Dim lobjScreenField As ScreenField
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lintCounter As Integer


        Try
            lintScreenFieldCount = mobjScreenFieldsColl.Count

            If lintScreenFieldCount > 0 Then

                ' The commands run under the connection lock but without a transaction, so the
                ' rows inserted before a failure remain.
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand

                SyncLock mobjUserScreenFieldsConn

                    For lintCounter = 0 To lintScreenFieldCount - 1
                        lobjScreenField = CType(mobjScreenFieldsColl(lintCounter), ScreenField)
                        If lobjScreenField.IsDefault OrElse mintScreenId = CDbl("86") Then
                            lstrQuery = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjCommand.CommandText = lstrQuery
                                lobjCommand.ExecuteNonQuery()
                            Catch ex As Exception
                                Trace.WriteLine("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrQuery)
                            End Try
                        End If
                    Next
                    'For Temporary purpose Initially we are doing this. 
                    'Later we will create insert statement while creating a Screens or ScreenFields data first time in the database itself. 


                End SyncLock

                lobjCommand = Nothing

                FillDataInUserScreenFieldsTable = True
                Exit Function
            End If

            FillDataInUserScreenFieldsTable = False
            Exit Function
        Catch Ex As Exception
            Trace.WriteLine("Error in FillDataInUserScreenFieldsTabl() : " & Ex.Message)
            If Not (lobjCommand Is Nothing) AndAlso Not (lobjCommand.Transaction Is Nothing) Then
                lobjCommand.Transaction.Rollback()
            End If
            FillDataInUserScreenFieldsTable = False
        Finally
            lobjCommand = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Besides building the text, it runs two commands right away. It deletes any existing row for
    ''' this user, screen and field, and reads Max(id) to pick the next id. It then returns the
    ''' INSERT, with the width quoted as a string in USFFIELD3. On failure it returns "", and
    ''' executing that text fails and is logged by the caller.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByVal pobjScreenField As ScreenField) As String

        Dim lobjCommand As System.Data.SqlClient.SqlCommand
        Dim mId As Object
        Dim lstrQuery As String
        Dim pstrQuery As New StringBuilder
        Try

            lstrQuery = "Delete from UserScreenFields where USFUSID = " & mlngUsId & _
                                " and USFSCRID = " & mintScreenId & _
                                " and USFSFID = " & pobjScreenField.SFId

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand
            lobjCommand.CommandText = lstrQuery
            lobjCommand.ExecuteNonQuery()

            lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand
            lobjCommand.CommandText = lstrQuery

            mId = lobjCommand.ExecuteScalar

            If mId Is DBNull.Value Then
                mId = 0
            End If

            mId = mId + 1

            pstrQuery.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , " & _
                                                                    "USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , " & _
                                                                    "USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            pstrQuery.Append(mId)               ' id
            pstrQuery.Append(" , ")
            pstrQuery.Append(mlngUsId)      ' us id
            pstrQuery.Append(" , ")
            pstrQuery.Append(THICK_CLIENT)      ' Mode Id
            pstrQuery.Append(" , ")
            pstrQuery.Append(mintScreenId)    'Scr Id
            pstrQuery.Append(" , ")
            pstrQuery.Append(pobjScreenField.SFId) 'SF Id
            pstrQuery.Append(" , ")
            pstrQuery.Append(pobjScreenField.Position) 'position
            pstrQuery.Append(" , ")
            pstrQuery.Append(mlngUsId) 'Created By
            pstrQuery.Append(" , ")
            pstrQuery.Append(LocalDbUtilitySQL.GetSQLDateValue(Now))  'CreatedAt
            pstrQuery.Append(" , ")
            pstrQuery.Append(" Null ") 'Lastupdated By
            pstrQuery.Append(" , ")
            pstrQuery.Append(" Null ")   'LastUpdatedAt
            pstrQuery.Append(" , ")
            pstrQuery.Append(" Null ")  'Field1 
            pstrQuery.Append(" , ")
            pstrQuery.Append(" Null ")  'Field2 
            pstrQuery.Append(" , ")
            pstrQuery.Append(LocalDbUtilitySQL.GetSQLStringValue(CStr(pobjScreenField.Width)))
            pstrQuery.Append(" , ")
            pstrQuery.Append(" Null ")  'Field4
            pstrQuery.Append(" , ")
            pstrQuery.Append(" 1 ") 'Rowstate
            pstrQuery.Append(" ) ")

            GetUserScreenFieldsInsertCommand = pstrQuery.ToString

        Catch Ex As Exception
            Debug.WriteLine("Error in ScreenSQL GetUserScreenFieldsInsertCommand " & Ex.Message)
            GetUserScreenFieldsInsertCommand = ""
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds the SELECT in user-column order. Plain names are used as they are. Special "$…$"
    ''' names map to an expression: identifier and price-type fields take the screen field's Field4,
    ''' user and back-office names take a rewritten Field3, and other specials take Field3 or ''.
    ''' Then come FROM, the caller's WHERE and the screen's clause. Returns "" on error.
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String

        Dim lintFieldCount As Integer

        Dim lobjScrField As ScreenField
        Dim lobjCounter As Integer

        Dim lSCRField As ScreenField
        Dim lstrFieldName As String

        Dim lsbQuery As New System.Text.StringBuilder
        Dim lobjSF As ScreenField
        Try
            lintFieldCount = mobjUserScreenFieldsColl.Count

            lsbQuery.Append(" SELECT ")

            For lobjCounter = 0 To lintFieldCount - 1
                lobjScrField = CType(mobjUserScreenFieldsColl(lobjCounter), ScreenField)

                If lobjScrField.Name.Trim.StartsWith("$") And lobjScrField.Name.EndsWith("$") Then
                    'this field has special fields requirment..and field 4 values are present....
                    'Just add those values. 
                    'If identifier is there, then Just replace everything including $ with "".
                    If lobjScrField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                        lSCRField = CType(mobjScreenFieldsHashColl.Item(CStr(lobjScrField.SFId)), ScreenField)
                        If lSCRField IsNot Nothing Then
                            If lobjScrField.Field4.Trim.Split("|"c).Length > 3 Then
                                lsbQuery.Append(lSCRField.Field4) 'Write field4 
                            Else
                                lsbQuery.Append(lobjScrField.Name.Replace("$", ""))
                            End If

                        End If
                    ElseIf lobjScrField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lobjScrField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                        ' Rewrites the column suffix. Example: "TRADERID" becomes
                        ' "TRADERBackOfficeId" and "PLACEDBY" becomes "PLACEDBYLoginId". Any other
                        ' Field3 is selected unchanged.
                        Dim lstrTempField As String = lobjScrField.Field3.Trim.ToUpper
                        If lstrTempField.EndsWith("ID") Then
                            lstrTempField = lstrTempField.Substring(0, lstrTempField.Length - 2) & "BackOfficeId"
                            lsbQuery.Append(lstrTempField)

                        ElseIf lstrTempField.EndsWith("BY") Then
                            lstrTempField = lstrTempField & "LoginId"
                            lsbQuery.Append(lstrTempField)

                        Else
                            lsbQuery.Append(lobjScrField.Field3)
                        End If

                    Else
                        If lobjScrField.Name.Trim.ToUpper = "$Price$".ToUpper _
                        OrElse lobjScrField.Name.ToUpper = "$AvgPrice$".ToUpper _
                        OrElse lobjScrField.Name.ToUpper = "$MTM$" _
                        OrElse lobjScrField.Name.ToUpper = "$LTP$" _
                        OrElse lobjScrField.Name.ToUpper = "$MTMPL$" _
                        OrElse lobjScrField.Name.ToUpper = "$BSECDMARKETLOT$" Then
                            ' The expression comes from the cached screen field, not the user
                            ' copy. '' keeps the column position when that field is missing.
                            lSCRField = CType(mobjScreenFieldsHashColl.Item(CStr(lobjScrField.SFId)), ScreenField)
                            If lSCRField IsNot Nothing Then
                                lsbQuery.Append(lSCRField.Field4)
                            Else
                                lsbQuery.Append("''")
                            End If
                        Else
                            'This is to filter only null and blank values...but this is possible to ignore also as fiel3 will not be null.
                            If Not lobjScrField.Field3 = Nothing And Not lobjScrField.Field3.Trim = "" Then
                                lsbQuery.Append(lobjScrField.Field3)
                            Else
                                lsbQuery.Append("''")
                            End If

                        End If
                    End If
                Else
                    lsbQuery.Append(lobjScrField.Name)
                End If

                If lintFieldCount - 1 <> lobjCounter Then
                    lsbQuery.Append(" , ")
                End If

            Next
            ' These four columns must stay last and in this order, because GetHeaderInfo adds
            ' DataTable columns in the same order and GetDataString reads the last four values as
            ' these.
            If mintScreenId = CType(Constants.General.VIEW_VVNETPOSITON_ID, Integer) Then
                lsbQuery.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            End If
            lsbQuery.Append(" FROM ")

            lsbQuery.Append(mstrSCRTable & "  ")

            If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                lsbQuery.Append(" WHERE ")
                lsbQuery.Append(pstrWhereClause)
            End If

            If Not mstrSCRWhereClause Is Nothing Then
                If mstrSCRWhereClause <> "" Then
                    ' Decides between WHERE and AND by checking whether the caller supplied a
                    ' clause.
                    If pstrWhereClause.Trim = "" Then
                        lsbQuery.Append(" WHERE ")
                    Else
                        lsbQuery.Append(" AND ")
                    End If
                    lsbQuery.Append(mstrSCRWhereClause)
                End If
            End If

            GetScreenQuery = lsbQuery.ToString

        Catch Ex As Exception
            Trace.WriteLine("Error in GetScreenQuery() : " & Ex.Message)
            GetScreenQuery = ""
        End Try

    End Function

    ''' <summary>
    ''' Replaces every occurrence of the text, with no regard for quoted literals.
    ''' </summary>
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String

        Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)

    End Function


    ''' <summary>
    ''' Counts the user's active rows for this screen. Zero or an error returns False, which makes
    ''' callers seed the default rows.
    ''' </summary>
    Private Function IsDataInUserScreenFields() As Boolean

        Dim lintRecordCount As Integer
        Dim lstrQuery As String
        Dim lobjCommand As System.Data.SqlClient.SqlCommand
        Try

            lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                        " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & _
                        " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & _
                        " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0 "


            lobjCommand = mobjUserScreenFieldsConn.CreateCommand
            lobjCommand.CommandText = lstrQuery

            lintRecordCount = CInt(lobjCommand.ExecuteScalar)

            If lintRecordCount <= 0 Then
                Return False
            End If

            Return True

        Catch Ex As Exception
            Debug.WriteLine("Error in ScreenSQL IsDataInUserScreenFields " & Ex.Message)
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a file listener in the startup folder and turns on AutoFlush, so each trace line is
    ''' written immediately. Any failure is ignored.
    ''' </summary>
    Private Sub StartTracing()
        Try
            Dim txtWriter As New TextWriterTraceListener(System.Windows.Forms.Application.StartupPath & "\" & TRACE_FILE_NAME)
            txtWriter.Name = TRACE_FILE_NAME
            Trace.Listeners.Add(txtWriter)
            Trace.AutoFlush = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Flushes pending trace output and ignores errors. Listeners stay attached.
    ''' </summary>
    Private Sub StopTracing()
        Try
            Trace.Flush()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
