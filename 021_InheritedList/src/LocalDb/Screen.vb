' Builds a delimited text grid for one screen of one user. Screen settings (table expression,
' fixed filter, summary flag) and column definitions come from the screens database. They are
' merged with the user's own column layout, which is kept in a per-user SQLite file and seeded
' from the default columns on first use. A SELECT is then composed over the chosen columns and run
' on a connection obtained through the GetDatabaseConnection event, and every value is formatted,
' with a totals row for columns that carry an aggregate function. The nested ScreenField holds one
' column and decodes its packed type number into visibility, alignment and exchange flags, while
' GetPreEditUserScreenFields and SetPreEditUserScreenFields read and replace the user's layout for
' editing.
#Region " Imports "
Imports RecordSplitter
Imports Finisar.SQLite
Imports System.Text
#End Region

Namespace LocalDb
#Region " Class/Constants Definition "
''' <summary>
''' Each instance serves one user id and one screen id. The constructor opens both databases on the
''' connection objects passed in, and every query below reuses those two connections.
''' </summary>
Public Class Screen
#Region " GetDatabaseConnection Event "
  ''' <summary>
  ''' ProcessHeaderData raises this to obtain the connection that holds the screen's data tables,
  ''' and a handler assigns the ByRef argument. With no handler, or one that leaves the argument
  ''' Nothing, the data section is empty and only the header is produced.
  ''' </summary>
  Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SQLiteConnection, ByVal pintScreenId As Integer)
#End Region
#Region " Local Enum "
  ''' <summary>
  ''' The ordinals follow the column order written by the INSERT statements below.
  ''' SetPreEditUserScreenFields indexes its records by the same numbers, for example 0 for the id,
  ''' 7 for the creation time and 14 for the row state.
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
#End Region

  ''' <summary>
  ''' Written into the USFModeId column of every user screen field row this class inserts.
  ''' </summary>
  Private THICK_CLIENT As Integer = 1
#Region " ScreenField Class "
  ''' <summary>
  ''' One column of the screen, built either from a ScreenFields definition row or, for the user
  ''' layout, as a copy of that definition carrying the user's own width and position. The
  ''' constructor decodes the packed type number at once, so FormatInfo, Visible and Alignment are
  ''' fixed from then on.
  ''' </summary>
  Public Class ScreenField
    Dim mintScreenId As Integer
    Dim mintId As Integer
    Dim mstrDisplayName As String
    Dim mintPosition As Integer
    Dim mintWidth As Integer
    Dim mintPrecision As Integer
    Dim mstrName As String
    Dim mintDataType As Integer
    Dim mintType As Integer
    Dim mstrField3 As String
    Dim mstrField4 As String
    Dim mstrMarketWatchType As String
    Dim mstrFunctionType As String
    Dim mstrFormatInfo As String
    Dim mdblValue As Double
    Dim mintAlignment As Integer
    ''' <summary>
    ''' Starts as visible, and GetSFType overwrites it from the hidden digit during construction.
    ''' </summary>
    Private mblnVisible As Boolean = True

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
    Public ReadOnly Property Field3() As String
      Get
        Return mstrField3
      End Get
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
    ''' Writable because GetDataString uppercases it in place on every row. It stays empty unless
    ''' the screen has summary type on and the definition row carries an aggregate function.
    ''' </summary>
    Public Property FunctionType() As String
      Get
        Return mstrFunctionType
      End Get
      Set(ByVal Value As String)
        mstrFunctionType = Value
      End Set
    End Property
    ''' <summary>
    ''' GetDataString sets this to each row's value for aggregate columns, so after a query it holds
    ''' the last row's value, not the total.
    ''' </summary>
    Public Property Value() As Double
      Get
        Return mdblValue
      End Get
      Set(ByVal Value As Double)
        mdblValue = Value
      End Set
    End Property
    ''' <summary>
    ''' Derived from the alignment digit: 0 gives 0, 1 gives 2 and 2 gives 1. Any other digit leaves
    ''' the default of 0.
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


    ''' <summary>
    ''' visible = true
    ''' hidden = false
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)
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
      ' Must run last, because GetSFType reads mintType and mintDataType, which are assigned
      ' above.
      ProcessData()
    End Sub
    ''' <summary>
    ''' Only caches the format code. Its Boolean result is never set and the constructor ignores it.
    ''' </summary>
    Private Function ProcessData() As Boolean
      mstrFormatInfo = GetSFType()
    End Function
    ''' <summary>
    ''' provides the data type for the screen field.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataType() As String
      ' Maps the numeric data type to one letter: A for text, N for integer or double, D for every
      ' listed date or time variant. Any other type returns Nothing, which adds nothing when
      ' GetSFType concatenates it.
      If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
        Return "A"
      ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
        Return "N"
      ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
        Return "D"
      Else
      End If
    End Function
    ''' <summary>
    ''' provides the type 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSFType() As String
      Dim lstrSFType As String
      ' The type number becomes its decimal string, left-padded with zeros so each flag sits at a
      ' fixed index; were the length 5, a type of 101 would become 00101. PadLeft never truncates,
      ' so a number with more digits than the length would shift every flag position.
      Dim lstrType As String = mintType
      lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
      'for the visibility or hidden character of the field
      If lstrType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
        lstrSFType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
        mblnVisible = False
      Else
        lstrSFType = ScreensConstants.DisplayColumnNamesConstants.showField
        mblnVisible = True
      End If

      'for the right alignment or not
      If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
        lstrSFType = lstrSFType & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
      Else
        lstrSFType = lstrSFType & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
      End If
      If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
        mintAlignment = 0
      ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
        mintAlignment = 2
      ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
        mintAlignment = 1
      End If

      'for the data type
      lstrSFType = lstrSFType & GetDataType()

      'for the exchange specified
      lstrSFType = lstrSFType & lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
      'Return the entire string
      Return lstrSFType
    End Function
    ''' <summary>
    ''' Re-pads the type number and returns its exchange digit, converted implicitly to Integer, so
    ''' the result is a single digit from 0 to 9.
    ''' </summary>
    Public ReadOnly Property ExchangeId() As Integer
      Get
        Dim lstrType As String = mintType
        lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
        Return lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
      End Get
    End Property
    ''' <summary>
    ''' Tells if the field is default or not..
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDefault() As Boolean
      ' True when the default digit is 1. FillDataInUserScreenFieldsTable seeds a new layout with
      ' only these fields, and GetPreEditUserScreenFields reports this flag as displayable for
      ' fields outside the layout.
      Dim lstrType As String = mintType
      lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
      If lstrType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
        Return True
      Else
        Return False
      End If
    End Function
    ''' <summary>
    ''' Tells if the field is removable or not..
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsRemovable() As Boolean
      ' True when the removable digit is 1; GetPreEditUserScreenFields sends it as Y or N.
      Dim lstrType As String = mintType
      lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
      If lstrType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
        Return True
      Else
        Return False
      End If
    End Function
    Public Property MarketWatchType() As String
      Get
        Return Me.mstrMarketWatchType
      End Get
      Set(ByVal Value As String)
        ' Nothing, empty or blank input is stored as "0", so after the first assignment the getter
        ' never returns a blank value.
        If Value Is Nothing OrElse Value.Trim.Length = 0 Then
          Me.mstrMarketWatchType = "0"
        Else
          Me.mstrMarketWatchType = Value
        End If
      End Set
    End Property

  End Class
#End Region

#Region " Members of Screen Class "
  ''' <summary>
  ''' Query text built by GetScreenQuery and executed by GetDataString.
  ''' </summary>
  Private mstrScreenQuery As String
  ''' <summary>
  ''' Rows written by GetDataString, including its totals row; SetHeader turns it into the header
  ''' counts.
  ''' </summary>
  Private mintDataRows As Integer
  Private mstrDataString As String
  ''' <summary>
  ''' Last complete result of ProcessHeaderData, exposed through FullData.
  ''' </summary>
  Private mstrReturnString As String
  Private mlngUsId As Long
  Private mintScreenId As Long
  Private mobjScreensConn As SQLiteConnection
  Private mobjUserScreenFieldsConn As SQLiteConnection
  ''' <summary>
  ''' True only when the Screens row has a SCRSUMMARYTYPE column; without that column,
  ''' mblnsummaryType keeps whatever value it had.
  ''' </summary>
  Private mblnSummaryTypeIsPresent As Boolean
  Private mblnsummaryType As Boolean
  ''' <summary>
  ''' Whether ScreenFields has an SFAggregateFunction column, checked once per load of the
  ''' definitions.
  ''' </summary>
  Private mblnAggregateFunctionIsPresent As Boolean
  ''' <summary>
  ''' Table expression and fixed filter of the screen, read by GetScreenData and used as the FROM
  ''' and WHERE parts of the query.
  ''' </summary>
  Private mstrSCRTable As String
  Private mstrSCRWhereClause As String
  ''' <summary>
  ''' The partial header comes from GetHeaderInfo; SetHeader prefixes it with counts to form the
  ''' full header.
  ''' </summary>
  Private mstrHeaderPartial As String
  Private mstrHeaderFull As String
#End Region
  ''' <summary>
  ''' Opens the screens database first. The user database lives in a folder named after the user id
  ''' under the application folder, and on first use it is created by copying the template database
  ''' found beside the application. An existing per-user copy is never replaced, so later template
  ''' changes do not reach it.
  ''' </summary>
  Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
    Me.mlngUsId = plngUsId
    Me.mintScreenId = pintScreenId
    Me.mobjScreensConn = pobjScreensConn
    Me.mobjUserScreenFieldsConn = pobjUserScreenFieldConn
    LocalDbUtility.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)

    If Not System.IO.Directory.Exists(Application.StartupPath & "\" & mlngUsId) Then
      System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUsId)
    End If
    If Not System.IO.File.Exists(Application.StartupPath & "\" & mlngUsId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
      System.IO.File.Copy(Application.StartupPath & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db", Application.StartupPath & "\" & mlngUsId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db")
    End If


    LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
    ' Only flushes pending trace output; no listener is added or removed here.
    StopTracing()
  End Sub
#Region " Public Overloaded Functions "
#Region " Functions Facing Presentation Layer "


  ''' <summary>
  ''' GetScreenData overwrites this from the screen row whenever the column exists, and
  ''' GetScreenFieldsData reads it to decide whether aggregate functions are loaded. A value set
  ''' here therefore lasts only until the next load.
  ''' </summary>
  Public Property SummaryType() As Boolean
    Get
      Return mblnsummaryType
    End Get
    Set(ByVal Value As Boolean)
      mblnsummaryType = Value
    End Set
  End Property

  ''' <summary>
  ''' Definitions keyed by the SF id exactly as the reader boxed it. Hashtable treats a boxed
  ''' Integer and a boxed Long as different keys, so every lookup must use the numeric type the
  ''' reader returns.
  ''' </summary>
  Private mobjScreenFieldsHashColl As New Hashtable
  ''' <summary>
  ''' All active screen definitions in position order, rebuilt by GetScreenFieldsData.
  ''' </summary>
  Private mobjScreenFieldsColl As New ScreenFieldsArraylist
  ''' <summary>
  ''' The user's layout, built by GetUserScreenFieldsData. Its order is the select order of the
  ''' screen query and so the cell order of every data row.
  ''' </summary>
  Private mobjUserScreenFieldsColl As New ArrayList
  Public ReadOnly Property ScreenFieldsArray() As ArrayList
    Get
      ' Loads lazily when empty. A screen with no active fields stays empty, so each access
      ' repeats both queries.
      If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
        GetScreenData()
        GetScreenFieldsData()
      End If
      Return mobjScreenFieldsColl
    End Get
  End Property
  Public ReadOnly Property ScreenFieldsHash() As Hashtable
    Get
      If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
        GetScreenData()
        GetScreenFieldsData()
      End If
      Return mobjScreenFieldsHashColl
    End Get
  End Property
  Private Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
  ''' <summary>
  ''' Shared by all instances. GetValueForSpecialFields calls it for exchange, market and segment
  ''' columns, and until it is assigned those cells come out empty.
  ''' </summary>
  Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
    Get
      Return mobjUtilityEMS
    End Get
    Set(ByVal Value As Utilities.UtilitiesHelper.UtilityEMS)
      mobjUtilityEMS = Value
    End Set
  End Property

  Public ReadOnly Property FullData() As Object
    Get
      ' Nothing until ProcessHeaderData completes once; after a failed call it still holds the
      ' previous result.
      Return Me.mstrReturnString
    End Get
  End Property

  ''' <summary>
  ''' The header is "0||", the row count, a record delimiter, the column count, "|", the row count
  ''' minus one, a row delimiter, then the partial header. For 3 query rows and 5 columns,
  ''' mintDataRows is 4 after the totals row, giving 0||4 and then 5|3. When GetDataString fails the
  ''' count is 0, so the last number becomes -1.
  ''' </summary>
  Private Function SetHeader() As Boolean
    Me.mstrHeaderFull = "" & "0||" & Me.mintDataRows & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter & Me.GetScreenFieldsCount() & "|" & Me.mintDataRows - 1 & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & Me.mstrHeaderPartial
    Return True
  End Function
  ''' <summary>
  ''' Main entry point, building FullData in a fixed order: definitions, seeding of an empty layout,
  ''' user layout, header lists, query, data rows, then header counts. A caller's where clause is
  ''' combined with the screen's own filter by GetScreenQuery.
  ''' </summary>
  Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "")
    Try
      ' Both results are ignored; the calls run for their side effects. GetScreenData must come
      ' first because its summary flag decides whether GetScreenFieldsData loads aggregate
      ' functions.
      If GetScreenData() AndAlso GetScreenFieldsData() Then
      End If
      ' A user with no active rows for this screen gets the default fields inserted before the
      ' layout is read.
      If Not IsDataInUserScreenFields() Then
        FillDataInUserScreenFieldsTable()
      End If
      ' Needs the definitions hash filled above, since each layout row is matched to its
      ' definition by SF id.
      GetUserScreenFieldsData() ' this retrieves the data from the user screen fields table.
      ' Runs after the layout is loaded because the header and the query both walk the user
      ' layout.
      GetHeaderInfo()
      Me.mstrScreenQuery = ""
      Me.mstrScreenQuery = GetScreenQuery(pstrWhereClause)
      Dim lobjDBConn As SQLiteConnection
      RaiseEvent GetDatabaseConnection(lobjDBConn, Me.mintScreenId)
      Me.mstrDataString = ""
      If Not lobjDBConn Is Nothing Then
        ' SyncLock evaluates the connection once, so the lock is still released even though
        ' GetDataString clears lobjDBConn through its ByRef parameter. Other callers that lock the
        ' same connection object are held off meanwhile.
        SyncLock lobjDBConn
          Me.mstrDataString = Me.GetDataString(lobjDBConn)
        End SyncLock
      Else
        Me.mstrDataString = ""
      End If
      ' Must follow GetDataString because the counts come from mintDataRows.
      SetHeader()
      Me.mstrReturnString = Me.mstrHeaderFull + ScreensConstants.DisplayColumnNamesConstants.rowDelimiter + Me.mstrDataString
    Catch ex As Exception
      ' Errors are only traced, and mstrReturnString keeps what the last successful call produced.
      System.Diagnostics.Trace.WriteLine(" Error in ProcessData() : " & ex.Message)
    Finally
    End Try
  End Sub
  ''' <summary>return the partial header data..</summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetHeaderInfo() As Boolean
    ' Builds four sections joined by the row delimiter: display names, format codes, widths and
    ' positions. Within each section the items follow layout order, joined by the record
    ' delimiter; for two fields Qty and Rate, the first section is Qty, a record delimiter, Rate.
    ' Widths are collected in lstrTypeInfo.
    Dim lblnReturn As Boolean
    Dim lintCount As Integer
    Dim lobjScreenField As ScreenField
    Dim lstrNames As New System.Text.StringBuilder
    Dim lstrFormattingInfo As New System.Text.StringBuilder
    Dim lstrTypeInfo As New System.Text.StringBuilder
    Dim lstrWidthInfo As New System.Text.StringBuilder
    Dim lstrPositionInfo As New System.Text.StringBuilder
    lstrNames = New System.Text.StringBuilder
    lstrFormattingInfo = New System.Text.StringBuilder
    lstrTypeInfo = New System.Text.StringBuilder
    lstrWidthInfo = New System.Text.StringBuilder
    lstrPositionInfo = New System.Text.StringBuilder

    lintCount = mobjUserScreenFieldsColl.Count

    For lintLoopCounter As Integer = 0 To lintCount - 1
      Try
        lobjScreenField = CType(mobjUserScreenFieldsColl(lintLoopCounter), ScreenField)
        lstrNames.Append(lobjScreenField.DisplayName)
        lstrFormattingInfo.Append(lobjScreenField.FormatInfo)
        lstrTypeInfo.Append(lobjScreenField.Width)
        lstrPositionInfo.Append(lobjScreenField.Position)
        ' The delimiter goes between items only, never after the last one.
        If (lintCount - 1) <> lintLoopCounter Then
          lstrNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrFormattingInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrTypeInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrPositionInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
        End If
      Catch ex As Exception
        ' A field that throws is traced and skipped, so it can be missing from the header lists.
        System.Diagnostics.Trace.WriteLine(" Error in GetHeaderInfo : " & ex.Message)
      End Try
    Next
    Me.mstrHeaderPartial = "" & lstrNames.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lstrFormattingInfo.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lstrTypeInfo.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lstrPositionInfo.ToString
  End Function
  ''' <summary>
  ''' Runs mstrScreenQuery and formats each cell. Reader column i is paired with layout field i,
  ''' which holds because GetScreenQuery emits one select item per layout field in the same order.
  ''' Cells are joined by the record delimiter and rows by the row delimiter, and a totals row
  ''' follows the data. The arrays are sized Count plus one because VB array bounds are inclusive.
  ''' </summary>
  Private Function GetDataString(ByRef pobjDatabaseConn As SQLiteConnection) As String
    Dim lobjCommand As SQLiteCommand
    Dim lobjDataReader As SQLiteDataReader
    Dim lobjScreenField As ScreenField
    Dim lintAvgCount As Integer
    Dim lintFieldCount As Integer
    Dim lstrValues As New System.Text.StringBuilder
    Dim lstrAggregateValues(mobjUserScreenFieldsColl.Count) As String
    Dim lintCounter As Integer
    Dim lintIsAVG(mobjUserScreenFieldsColl.Count) As Integer
    Dim lintCount As Integer
    Dim lblnFirst As Boolean
    Dim lstrTotalRowData As String
    Try
      lobjCommand = pobjDatabaseConn.CreateCommand
      lobjCommand.CommandText = mstrScreenQuery
      lobjDataReader = lobjCommand.ExecuteReader()
      ' Reset so a previous run's count cannot leak into SetHeader.
      mintDataRows = 0
      Dim lstrFunctionType As String
      Dim ldblCurrentValueInDB As Double
      Dim ldblCurrentValueInDataHash As Double
      Dim ldblValueAfterAppyingFunctionType As Double
      If Not lobjDataReader Is Nothing Then

        While lobjDataReader.Read
          lintFieldCount = lobjDataReader.FieldCount
          ' A row delimiter precedes every row except the first.
          If lstrValues.Length > 0 Then
            lstrValues.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
          End If
          For lintCount = 0 To lintFieldCount - 1
            lobjScreenField = CType(mobjUserScreenFieldsColl(lintCount), ScreenField)
            If lobjScreenField.Name.StartsWith("$") Then
              ' Names starting with $ are computed columns handled by GetValueForSpecialFields;
              ' all other cells go through GetFormattedValue with the field's type, precision and
              ' Field3.
              lstrValues.Append(GetValueForSpecialFields(lobjScreenField, lobjDataReader(lintCount)))
            Else
              lstrValues.Append(LocalDbUtility.GetFormattedValue(lobjDataReader(lintCount), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))

            End If


            ' for the aggregate values
            Try
              'read the function type 
              lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToString.ToUpper

              'initialize the function value 
              lstrFunctionType = lobjScreenField.FunctionType.ToString.ToUpper

              'check for null and keep the code safe
              If Not lstrFunctionType Is Nothing Then
                'remove the first $
                If lstrFunctionType.StartsWith("$") Then
                  ' Replace removes every $ character, so both $SUM and $SUM$ become SUM.
                  lstrFunctionType = lstrFunctionType.Replace("$", "")
                End If

                'now have the check for the function types (Eg AVG,SUM,MAX)
                If (lstrFunctionType.Trim.ToUpper = "SUM" Or lstrFunctionType.Trim.ToUpper = "AVG" Or lstrFunctionType.Trim.ToUpper = "COUNT" Or lstrFunctionType.Trim.ToUpper = "MIN" Or lstrFunctionType.Trim.ToUpper = "MAX") Then

                  'if the function is AVG then mark the column and count it
                  If lstrFunctionType = "AVG" Then
                    ' AVG accumulates exactly like SUM; the division by the row count happens when
                    ' the totals row is built.
                    lintIsAVG(lintCount) = 1
                    lintAvgCount = lintAvgCount + 1
                  End If

                  'get the data in the database and set the value of the field (Note the value is an aggregate value filled previously
                  'this is new value coming
                  ldblCurrentValueInDB = LocalDbUtility.GetFormattedValue(lobjDataReader(lintCount), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3)
                  lobjScreenField.Value = ldblCurrentValueInDB
                  'get the value from the datahash
                  'if function type is MIN
                  If lstrFunctionType = "MIN" Then
                    'if its for the first row, initialize the value of ldblCurrentValue to datahash value
                    If lstrAggregateValues(lintCount) Is Nothing AndAlso ldblCurrentValueInDB > 0 Then
                      lstrAggregateValues(lintCount) = ldblCurrentValueInDB
                      ldblCurrentValueInDataHash = lstrAggregateValues(lintCount)
                    Else
                      ldblCurrentValueInDataHash = lstrAggregateValues(lintCount)
                    End If
                  Else
                    'else for other functions proceed normally 
                    ldblCurrentValueInDataHash = lstrAggregateValues(lintCount)
                  End If

                  'calculate the aggregate value(function type value)
                  ldblValueAfterAppyingFunctionType = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, ldblCurrentValueInDB, ldblCurrentValueInDataHash)

                  'set the value in the datahash
                  lstrAggregateValues(lintCount) = CStr(ldblValueAfterAppyingFunctionType)
                End If
              End If
            Catch ex As Exception
              Debug.WriteLine("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
              Debug.WriteLine("Skipping the error , the total row may show wrong results")
            End Try
            ' A record delimiter goes between cells, not after the last.
            If lintCount <> lintFieldCount - 1 Then
              lstrValues.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
            End If
          Next
          ' Counts data rows only; the AVG division below uses this count before the totals row is
          ' added.
          mintDataRows = mintDataRows + 1

        End While
        Dim lstrRowData As String
        ' The array is always allocated, so a totals row is appended even when the query returns
        ' no rows.
        If Not lstrAggregateValues Is Nothing Then
          lstrValues.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
          ' Each totals cell is built as follows: an empty slot or a zero total gives a single
          ' space, an AVG column divides its sum by the data row count (10, 20 and 30 over 3 rows
          ' give 20), and every other column prints its stored total.
          For lintCounter = 0 To mobjUserScreenFieldsColl.Count - 1

            ' lstrRowData starts as Nothing, so a delimiter precedes every totals cell except the
            ' first.
            If Not lstrRowData Is Nothing Then
              lstrRowData = lstrRowData & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter
            Else
              lstrRowData = lstrRowData & ""
            End If

            If CDbl(lstrAggregateValues(lintCounter)) = 0 Then
              lstrRowData = lstrRowData & " "
            Else
              If lintIsAVG(lintCounter) Then
                lstrRowData = lstrRowData & Convert.ToDouble(lstrAggregateValues(lintCounter) / mintDataRows)
              Else
                lstrRowData = lstrRowData & lstrAggregateValues(lintCounter)
              End If

            End If


          Next
          ' The totals row is counted so the header counts include it.
          mintDataRows = mintDataRows + 1
          lstrValues.Append(lstrRowData)
        End If
      End If
      Return lstrValues.ToString

    Catch ex As Exception
      ' Any failure discards the rows built so far, returning an empty string with the count at 0.
      System.Diagnostics.Trace.WriteLine("Error in GetDataString() : " & ex.Message)
      If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
        System.Diagnostics.Trace.WriteLine("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
      End If
      mintDataRows = 0
      Return ""

    Finally
      ' Remaining rows are read before Close. The caller's connection variable is also cleared
      ' through the ByRef parameter.
      If Not lobjDataReader Is Nothing Then
        While lobjDataReader.Read
        End While
        lobjDataReader.Close()
        lobjDataReader = Nothing
      End If
      lobjCommand = Nothing
      pobjDatabaseConn = Nothing
    End Try

  End Function
  ''' <summary>
  ''' Combines one new value with the running value: SUM and AVG add, MAX and MIN compare, COUNT
  ''' adds one and ignores the value. An unknown name returns 0.
  ''' </summary>
  Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double
    Dim ldblThisValue As Double
    Select Case pstrFunctionType.Trim.ToUpper
      Case "SUM"
        ldblThisValue = pdblValue + pdblPreviousValue
      Case "MAX"
        ldblThisValue = System.Math.Max(pdblPreviousValue, pdblValue)
      Case "MIN"
        ldblThisValue = System.Math.Min(pdblPreviousValue, pdblValue)
      Case "COUNT"
        ldblThisValue = pdblPreviousValue + 1
      Case "AVG"
        ldblThisValue = pdblValue + pdblPreviousValue
    End Select
    Return ldblThisValue
  End Function

  ''' <summary>
  ''' Formats $ columns. User name, back-office id and identifier pass through, with null giving "".
  ''' $Price$ expects text holding a |, where the first part selects the precision: 4 decimals when
  ''' it equals MKT_CURRENCY_VALUE, otherwise the field's own precision. Other names with an integer
  ''' code are mapped by the shared UtilityEMS for exchange, market and segment. Any exception
  ''' yields "".
  ''' </summary>
  Private Shared Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String
    Dim lstrReturnValue As String
    Dim lintTempValue As Integer
    Try
      Select Case pobjScreenField.Name.ToUpper
        Case Constants.ScreenFieldBean.USER_NAME.ToUpper, Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper
          If pobjValue Is Nothing Then
            Return ""
          ElseIf pobjValue Is System.DBNull.Value Then
            Return ""
          Else
            Return pobjValue
          End If
        Case Constants.ScreenFieldBean.IDENTIFIER.ToUpper
          If pobjValue Is Nothing Then
            Return ""
          ElseIf pobjValue Is System.DBNull.Value Then
            Return ""
          Else
            Return pobjValue
          End If
        Case "$Price$".ToUpper
          If pobjValue Is Nothing Then
            Return "0.00"
          ElseIf pobjValue Is System.DBNull.Value Then
            Return "0.00"
          Else
            ' A price value without Field4 or without a | falls through to the numeric path below,
            ' where no case matches, so no text is produced for it.
            If pobjScreenField.Field4 IsNot Nothing Then
              Dim lstrValues() As String = pobjValue.Split("|")
              If lstrValues.Length > 1 Then
                If lstrValues(0) = Constants.General.MKT_CURRENCY_VALUE Then

                  lstrReturnValue = LocalDbUtility.GetFormattedValue(lstrValues(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                Else
                  lstrReturnValue = LocalDbUtility.GetFormattedValue(lstrValues(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                End If
                Return lstrReturnValue
              End If
            End If
          End If
      End Select
      If pobjValue Is Nothing Then
        lstrReturnValue = ""
        Return ""
      ElseIf pobjValue Is System.DBNull.Value Then
        Return ""
      End If
      ' Integer.Parse rejects decimal or out-of-range values that IsNumeric accepts; the catch
      ' then returns "".
      If IsNumeric(pobjValue) Then
        lintTempValue = Integer.Parse(pobjValue)
      Else
        Return ""
      End If

      Select Case pobjScreenField.Name.ToUpper
        Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
          lstrReturnValue = mobjUtilityEMS.GetExchangeString(lintTempValue)
        Case Constants.ScreenFieldBean.MARKET.ToUpper
          lstrReturnValue = mobjUtilityEMS.GetMarketString(lintTempValue)
        Case Constants.ScreenFieldBean.SEGMENT.ToUpper
          lstrReturnValue = mobjUtilityEMS.GetSegmentString(lintTempValue)
        ' Other $ names with numeric values leave lstrReturnValue as Nothing, which appends
        ' nothing to the row.
        Case Else
      End Select
      Return lstrReturnValue
    Catch ex As Exception
      Return ""
    End Try
  End Function

  ' in between need to check for the data in the screen fields table(usr table)
  Public Function GetPreEditUserScreenFields() As String
    Dim lobjCommand As SQLiteCommand
    Dim lobjDataReader As SQLiteDataReader
    Dim lintFieldCount As Integer
    Dim lintCounter As Integer
    Dim lintLoopCount As Integer
    Dim lobjScreenField As ScreenField
    Dim lobjScreenField1 As ScreenField
    Dim lstrReturnValue As New System.Text.StringBuilder
    Dim lhstScreenFields As New Hashtable
    Dim lstrSelectUserScreenFields As String

    Try
      GetScreenData()
      GetScreenFieldsData()
      If Not IsDataInUserScreenFields() Then
        FillDataInUserScreenFieldsTable()
      End If
      GetUserScreenFieldsData()

      lstrSelectUserScreenFields = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                   " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & Me.mlngUsId & " AND " & _
                                   Constants.UserScreenFieldBean.f_ScrId & " = " & Me.mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

      lobjCommand = Me.mobjUserScreenFieldsConn.CreateCommand
      lobjCommand.CommandText = lstrSelectUserScreenFields
      lobjDataReader = lobjCommand.ExecuteReader()
      If Not lobjDataReader Is Nothing Then
        While lobjDataReader.Read
          ' Layout rows whose SF id has no active definition are skipped and not counted.
          lobjScreenField = CType(mobjScreenFieldsHashColl(lobjDataReader(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
          If lobjScreenField Is Nothing Then Continue While
          lintLoopCount = lobjDataReader.FieldCount
          If lstrReturnValue.Length > 0 Then
            lstrReturnValue.Append(Constants.StockConstants.RECORDSEPARATOR)
          End If
          ' Every column of the layout row is written with a trailing column separator, so the
          ' display name lands right after the last table column.
          For lintCounter = 0 To lintLoopCount - 1
            lstrReturnValue.Append(LocalDbUtility.GetStringValue(lobjDataReader(lintCounter)))

            lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          Next
          lstrReturnValue.Append(lobjScreenField.DisplayName)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          ' whether the column is removable , if n true then Y else N
          If lobjScreenField.IsRemovable Then
            lstrReturnValue.Append("Y")
          Else
            lstrReturnValue.Append("N")
          End If
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          'whether the column is displayable or not
          lstrReturnValue.Append("Y")
          lintFieldCount = lintFieldCount + 1
        End While
      End If
      ' now iterate thru the screen fields hashcoll(User Fields) and data only fields in userfields hash if found then void that
      ' else add at the end of the file only those fields which is not present
      For lintCounter = 0 To mobjUserScreenFieldsColl.Count - 1
        lobjScreenField = CType(mobjUserScreenFieldsColl(lintCounter), ScreenField)
        lhstScreenFields.Add(lobjScreenField.SFId, lobjScreenField)
      Next
      lobjScreenField = Nothing
      ' Definitions outside the layout get records of the same 15-column shape, with only screen
      ' id at 3, SF id at 4, position at 5 and width at 12 filled. These are the indexes
      ' SetPreEditUserScreenFields reads, and the default flag is sent as displayable.
      For lintCounter = 0 To mobjScreenFieldsColl.Count - 1
        lobjScreenField1 = CType(mobjScreenFieldsColl(lintCounter), ScreenField)
        If Not lhstScreenFields.Contains(lobjScreenField1.SFId) Then
          lintFieldCount = lintFieldCount + 1
          lstrReturnValue.Append(Constants.StockConstants.RECORDSEPARATOR)

          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Me.mintScreenId)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(lobjScreenField1.SFId)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(lobjScreenField1.Position)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)

          lstrReturnValue.Append(lobjScreenField1.Width)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)

          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrReturnValue.Append(lobjScreenField1.DisplayName)
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          ' whether the column is removable , if n true then Y else N
          If lobjScreenField1.IsRemovable Then
            lstrReturnValue.Append("Y")
          Else
            lstrReturnValue.Append("N")
          End If
          lstrReturnValue.Append(Constants.StockConstants.COLUMNSEPARATOR)
          'whether the column is displayable or not
          If lobjScreenField1.IsDefault Then
            lstrReturnValue.Append("Y")
          Else
            lstrReturnValue.Append("N")
          End If
        End If
      Next
      ' The count covers both the layout records and the appended definitions.
      Return "0||" & lintFieldCount & Constants.StockConstants.RECORDSEPARATOR & lstrReturnValue.ToString
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in GetPreEditUserScreenFields() : " & ex.Message)
      Return "1|" & ex.Message & "|0"
    Finally
      ' Draining before Close mirrors the other readers in this class; the reader is closed only
      ' if still open.
      If Not lobjDataReader Is Nothing Then
        If Not lobjDataReader.IsClosed Then
          While lobjDataReader.Read
          End While
          lobjDataReader.Close()
        End If
        lobjDataReader = Nothing
      End If
      lobjCommand = Nothing
    End Try


  End Function
  ''' <summary>
  ''' Replaces this screen's layout in the per-user database with the given records inside one
  ''' transaction. On any error it rolls back and rethrows, so the caller sees the failure.
  ''' </summary>
  Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)

    Dim lintLoopCounter As Integer
    Dim lintRecordCount As Integer
    Dim lobjUpdateUserScreenFields As SQLiteCommand
    Dim lobjRecordHelper As RecordHelper
    Dim lstrRecord() As String
    Dim lobjUSFID As Object
    Dim lstrCommand As String
    Try
      Dim lstrSelectUSFId As String
      lobjRecordHelper = New RecordHelper(pstrUSFRecords)
      ' A blank count means zero records, so the call only deletes the existing layout.
      If lobjRecordHelper.getField(0, 2).Trim.Length = 0 Then
        lintRecordCount = 0
      Else
        lintRecordCount = Integer.Parse(lobjRecordHelper.getField(0, 2))
      End If
      lobjUpdateUserScreenFields = mobjUserScreenFieldsConn.CreateCommand
      mobjUserScreenFieldsConn.BeginTransaction()
      ' The delete filters only by screen id; the database file itself is per user.
      lobjUpdateUserScreenFields.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & Me.mintScreenId
      lobjUpdateUserScreenFields.ExecuteNonQuery()
      Try
        ' The maximum id is read after the delete, and DBNull from an empty table becomes 0. A
        ' failure here is swallowed and leaves lobjUSFID as Nothing.
        lstrSelectUSFId = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ")" & " FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
        lobjUpdateUserScreenFields = mobjUserScreenFieldsConn.CreateCommand
        lobjUpdateUserScreenFields.CommandText = lstrSelectUSFId
        lobjUSFID = lobjUpdateUserScreenFields.ExecuteScalar
        If lobjUSFID Is System.DBNull.Value Then
          lobjUSFID = 0
        End If
      Catch ex1 As Exception

      End Try

      ' Records run from 1 to the count, since record 0 carries the count.
      For lintLoopCounter = 1 To lintRecordCount
        lstrRecord = lobjRecordHelper.getRecord(lintLoopCounter)
        ' for new rss
        If lstrRecord(0).Trim.Length = 0 Then
          lobjUSFID += 1
          lstrRecord(0) = lobjUSFID
          lstrRecord(1) = Me.mlngUsId
          lstrRecord(14) = 1
          lstrRecord(7) = LocalDbUtility.GetSQLDateValue(Now).Replace("'", "")
        Else
          lobjUSFID += 1
          lstrRecord(0) = lobjUSFID
        End If
        lobjUpdateUserScreenFields.CommandText = GetUserScreenFieldsQuery(lstrRecord)
        lobjUpdateUserScreenFields.ExecuteNonQuery()
      Next
      ' Commits only when the command carries a transaction.
      If Not lobjUpdateUserScreenFields Is Nothing AndAlso Not lobjUpdateUserScreenFields.Transaction Is Nothing Then
        lobjUpdateUserScreenFields.Transaction.Commit()
      End If
    Catch ex As Exception
      If Not lobjUpdateUserScreenFields Is Nothing AndAlso Not lobjUpdateUserScreenFields.Transaction Is Nothing Then
        lobjUpdateUserScreenFields.Transaction.Rollback()
      End If
      Throw
    End Try
  End Sub

#End Region

#Region " Functions written to support Pre-Edit "
  ''' <summary>
  ''' Builds one INSERT from an edited record: id from index 0, screen id from 3, SF id from 4,
  ''' position from 5, and width into USFFIELD3 from 12. User, mode, creator and creation time come
  ''' from this instance and the clock, and the row state is always 1. CLng throws on a blank or
  ''' non-numeric value, which aborts and rolls back the whole save.
  ''' </summary>
  Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
    Dim lstrQuery As New System.Text.StringBuilder
    lstrQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
    lstrQuery.Append(lstrRecord(0))
    lstrQuery.Append(" , ")
    lstrQuery.Append(Me.mlngUsId)
    lstrQuery.Append(" , ")
    lstrQuery.Append(THICK_CLIENT)
    lstrQuery.Append(" , ")
    lstrQuery.Append(CLng(lstrRecord(3)))
    lstrQuery.Append(" , ")
    lstrQuery.Append(CLng(lstrRecord(4)))
    lstrQuery.Append(" , ")
    lstrQuery.Append(CLng(lstrRecord(5)))
    lstrQuery.Append(" , ")
    lstrQuery.Append(Me.mlngUsId)
    lstrQuery.Append(" , ")
    lstrQuery.Append(LocalDbUtility.GetSQLDateValue(Now))
    lstrQuery.Append(" , ")
    lstrQuery.Append(" Null ")
    lstrQuery.Append(" , ")
    lstrQuery.Append(" Null ")
    lstrQuery.Append(" , ")
    lstrQuery.Append(" Null ")
    lstrQuery.Append(" , ")
    lstrQuery.Append(" Null ")
    lstrQuery.Append(" , ")
    lstrQuery.Append(CLng(lstrRecord(12)))
    lstrQuery.Append(" , ")
    lstrQuery.Append(" Null ")
    lstrQuery.Append(" , ")
    lstrQuery.Append(" 1 ")
    lstrQuery.Append(" ) ")
    Return lstrQuery.ToString
  End Function
#End Region

#Region " Class Private Functions "
  ''' <summary>
  ''' Reads the active Screens row for this screen id into the table expression, fixed filter and
  ''' summary flag. With no matching row the table and filter stay empty and the method still
  ''' returns True; a read error is traced and returns False.
  ''' </summary>
  Private Function GetScreenData() As Boolean

    Dim lobjScreenReader As SQLiteDataReader
    Dim lstrSelectScreenTables As String
    Dim lobjCommand As SQLiteCommand

    Try
      lstrSelectScreenTables = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & Constants.ScreenBean.f_Id & " = " & Me.mintScreenId & " AND " & Constants.ScreenBean.f_RowState & " > 0 "
      lobjCommand = mobjScreensConn.CreateCommand
      lobjCommand.CommandText = lstrSelectScreenTables
      lobjScreenReader = lobjCommand.ExecuteReader()
      mstrSCRTable = ""
      mstrSCRWhereClause = ""
      If Not lobjScreenReader Is Nothing Then
        If lobjScreenReader.Read Then
          mstrSCRTable = CType(lobjScreenReader(Constants.ScreenBean.f_Tables), String)
          mstrSCRWhereClause = CType(lobjScreenReader(Constants.ScreenBean.f_WhereClause), String)
          ' SCRSUMMARYTYPE is an optional column, and a NULL there reads as False.
          mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjScreenReader, "SCRSUMMARYTYPE")
          If mblnSummaryTypeIsPresent Then
            If Not IsDBNull(lobjScreenReader("SCRSUMMARYTYPE")) Then

              mblnsummaryType = Convert.ToBoolean(lobjScreenReader("SCRSUMMARYTYPE"))
            Else
              mblnsummaryType = False
            End If
          End If
        End If
      End If
      Return True
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in GetScreenData() : " & ex.Message)
      Return False
    Finally
      ' The reader is drained and closed only if still open, on both the success and the error
      ' path.
      If Not lobjScreenReader Is Nothing Then
        If Not lobjScreenReader.IsClosed Then
          While lobjScreenReader.Read
          End While
          lobjScreenReader.Close()
        End If
        lobjScreenReader = Nothing
      End If
    End Try
  End Function
  ''' <summary>
  ''' The column count used by SetHeader is the size of the user layout.
  ''' </summary>
  Private Function GetScreenFieldsCount() As Integer
    Try
      Return mobjUserScreenFieldsColl.Count
    Catch ex As Exception
      Return 0
    End Try
  End Function
  ''' <summary>
  ''' Compares the reader's column names with the given name, ignoring case. With no match the loop
  ''' falls through and the function returns its default, False.
  ''' </summary>
  Private Shared Function IsColumnPresentInTable(ByVal pobjDataReader As SQLiteDataReader, ByVal pstrColumnName As String) As Boolean
    For lintLoopCounter As Integer = 0 To pobjDataReader.FieldCount - 1
      If pobjDataReader.GetName(lintLoopCounter).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
        Return True
      End If
    Next
  End Function

  ' this function gets the screen fields data by executing a select query on that table 
  Private Function GetScreenFieldsData() As Boolean

    Dim lobjScreenFieldReader As SQLiteDataReader
    Dim lstrSelectScreenFields As String
    Dim lobjCommand As SQLiteCommand
    Dim lobjScreenField As ScreenField
    Dim lstrfunctiontype As String
    Try
      lstrSelectScreenFields = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & _
                                  " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & Me.mintScreenId & " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

      lobjCommand = mobjScreensConn.CreateCommand
      lobjCommand.CommandText = lstrSelectScreenFields
      lobjScreenFieldReader = lobjCommand.ExecuteReader()

      If Not lobjScreenFieldReader Is Nothing Then
        ' Fresh collections keep a reload from duplicating fields.
        Me.mobjScreenFieldsColl = New ScreenFieldsArraylist
        mobjScreenFieldsHashColl = New Hashtable
        mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjScreenFieldReader, "SFAggregateFunction")
        While lobjScreenFieldReader.Read
          Try
            If mblnsummaryType Then

              If mblnAggregateFunctionIsPresent Then
                If Not IsDBNull(lobjScreenFieldReader("SFAggregateFunction")) Then
                  lstrfunctiontype = lobjScreenFieldReader("SFAggregateFunction")
                Else
                  lstrfunctiontype = ""
                End If
              Else
                lstrfunctiontype = ""
              End If
            Else
              lstrfunctiontype = ""
            End If

            lobjScreenField = New ScreenField(CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_ScrId), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Id), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Name), String), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_DisplayName), String), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_DataType), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Type), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Width), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Precision), Integer), CType(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Position), Integer), LocalDbUtility.GetStringValue(lobjScreenFieldReader("SFFIELD3")), LocalDbUtility.GetStringValue(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Field4)), LocalDbUtility.GetStringValue(lstrfunctiontype))
            ' Field1 feeds MarketWatchType, where a blank value becomes "0".
            lobjScreenField.MarketWatchType = LocalDbUtility.GetStringValue(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Field1))
            mobjScreenFieldsColl.Add(lobjScreenField)
            mobjScreenFieldsHashColl.Add(lobjScreenFieldReader(Constants.ScreenFieldBean.f_Id), lobjScreenField)
          Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message)
          End Try

        End While
      End If
      Return True
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in GetScreenFieldsData() : " & ex.Message)
      Return False
    Finally
      If Not lobjScreenFieldReader Is Nothing Then
        If Not lobjScreenFieldReader.IsClosed Then
          While lobjScreenFieldReader.Read
          End While
          lobjScreenFieldReader.Close()
        End If
        lobjScreenFieldReader = Nothing
      End If
      lobjCommand = Nothing
    End Try
  End Function

  ' screen fields data based on the user id and the screenid is retrieved and stored in the ArrayList
  Private Function GetUserScreenFieldsData() As Boolean

    Dim lobjScreenFieldReader As SQLiteDataReader
    Dim lstrSelectScreenFields As String
    Dim lobjCommand As SQLiteCommand
    Dim lobjScreenField As ScreenField
    Dim lobjUserScreenField As ScreenField
    Try
      lstrSelectScreenFields = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                 " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & Me.mlngUsId & " AND " & _
                                 Constants.UserScreenFieldBean.f_ScrId & " = " & Me.mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

      lobjCommand = Me.mobjUserScreenFieldsConn.CreateCommand
      lobjCommand.CommandText = lstrSelectScreenFields
      lobjScreenFieldReader = lobjCommand.ExecuteReader()

      If Not lobjScreenFieldReader Is Nothing Then
        Me.mobjUserScreenFieldsColl = New ArrayList
        While lobjScreenFieldReader.Read
          lobjScreenField = CType(Me.mobjScreenFieldsHashColl(lobjScreenFieldReader(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
          Try
            If Not lobjScreenField Is Nothing Then
              lobjUserScreenField = New ScreenField(CType(lobjScreenFieldReader(Constants.UserScreenFieldBean.f_ScrId), Integer), lobjScreenField.SFId, lobjScreenField.Name, lobjScreenField.DisplayName, lobjScreenField.DataType, lobjScreenField.SFType, CType(LocalDbUtility.GetStringValue(lobjScreenFieldReader(Constants.UserScreenFieldBean.f_Field3)), Integer), lobjScreenField.Precision, CType(lobjScreenFieldReader(Constants.UserScreenFieldBean.f_Position), Integer), lobjScreenField.Field3, lobjScreenField.Field4, LocalDbUtility.GetStringValue(lobjScreenField.FunctionType))
              Me.mobjUserScreenFieldsColl.Add(lobjUserScreenField)
            End If
          Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
          End Try
        End While
      End If
      Return True
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in GetUserScreenFieldsData() : " & ex.Message)
      Return False
    Finally
      If Not lobjScreenFieldReader Is Nothing Then
        If Not lobjScreenFieldReader.IsClosed Then
          While lobjScreenFieldReader.Read
          End While
          lobjScreenFieldReader.Close()
        End If
        lobjScreenFieldReader = Nothing
      End If
      lobjCommand = Nothing
    End Try

  End Function
  ''' <summary>
  ''' Seeds the user's layout with every default definition inside one transaction. Failed inserts
  ''' are traced and skipped, and the commit still happens. Returns False when the screen has no
  ''' definitions.
  ''' </summary>
  Private Function FillDataInUserScreenFieldsTable() As Boolean
    Dim lintScreenFieldsCount As Integer
    Dim lobjScreenField As ScreenField
    Dim lobjCommand As SQLiteCommand
    Dim lstrInsertUserScreenFields As String

    Try
      lintScreenFieldsCount = Me.mobjScreenFieldsColl.Count
      If lintScreenFieldsCount > 0 Then
        lobjCommand = Me.mobjUserScreenFieldsConn.CreateCommand
        mobjUserScreenFieldsConn.BeginTransaction()
        For lintLoopCounter As Integer = 0 To lintScreenFieldsCount - 1
          lobjScreenField = CType(Me.mobjScreenFieldsColl(lintLoopCounter), ScreenField)
          If lobjScreenField.IsDefault Then
            ' Each command reads the maximum id inside the same transaction, so it sees the rows
            ' just inserted and the ids keep increasing.
            lstrInsertUserScreenFields = GetUserScreenFieldsInsertCommand(lobjScreenField)
            Try
              lobjCommand.CommandText = lstrInsertUserScreenFields
              lobjCommand.ExecuteNonQuery()
            Catch ex As Exception
              System.Diagnostics.Trace.WriteLine("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrInsertUserScreenFields)
            End Try
          End If
        Next
        lobjCommand.Transaction.Commit()
        lobjCommand = Nothing
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)
      If Not lobjCommand Is Nothing AndAlso Not lobjCommand.Transaction Is Nothing Then
        lobjCommand.Transaction.Rollback()
      End If
      Return False
    Finally
      lobjCommand = Nothing
    End Try
  End Function
  ''' <summary>
  ''' Builds the INSERT for one definition: next id after the current maximum, user, mode, screen,
  ''' SF id, position, creator, timestamp, the width in USFFIELD3, and row state 1. Any error
  ''' returns an empty string.
  ''' </summary>
  Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String
    Dim lobjCommand As SQLiteCommand
    Try
      Dim lstrUserScreenFieldsInsertCommand As New StringBuilder
      Dim lstrSelectUSFId As String
      Dim lobjUSFID As Object

      lstrSelectUSFId = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ")" & " FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
      lobjCommand = Me.mobjUserScreenFieldsConn.CreateCommand
      lobjCommand.CommandText = lstrSelectUSFId
      lobjUSFID = lobjCommand.ExecuteScalar
      If lobjUSFID Is System.DBNull.Value Then
        lobjUSFID = 0
      End If
      lobjUSFID = lobjUSFID + 1

      lstrUserScreenFieldsInsertCommand.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
      lstrUserScreenFieldsInsertCommand.Append(lobjUSFID)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(Me.mlngUsId)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(THICK_CLIENT)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(Me.mintScreenId)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(pobjScreenField.SFId)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(pobjScreenField.Position)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(Me.mlngUsId)
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(LocalDbUtility.GetSQLDateValue(Now))
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" Null ")
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" Null ")
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" Null ")
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" Null ")
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(LocalDbUtility.GetSQLStringValue(pobjScreenField.Width))
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" Null ")
      lstrUserScreenFieldsInsertCommand.Append(" , ")
      lstrUserScreenFieldsInsertCommand.Append(" 1 ")
      lstrUserScreenFieldsInsertCommand.Append(" ) ")

      Return lstrUserScreenFieldsInsertCommand.ToString

    Catch ex As Exception
      Return ""
    Finally
      If Not lobjCommand Is Nothing Then
        lobjCommand.Dispose()
      End If
      lobjCommand = Nothing
    End Try
  End Function
  ''' <summary>
  ''' Emits one select item per layout field, in layout order, so reader ordinals match the layout.
  ''' Plain names are used as column names. Names wrapped in $ are mapped by kind: the identifier
  ''' drops its $ signs, user name and back-office id use a rewritten Field3, $Price$ uses its
  ''' definition's Field4, and the rest use Field3 or else the literal ''. Any error returns an
  ''' empty string.
  ''' </summary>
  Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String


    Dim lobjScreenField As ScreenField
    Dim lstrQuery As New System.Text.StringBuilder
    Dim lintFieldCount As Integer
    Dim lintLoopCounter As Integer
    Try
      lintFieldCount = Me.mobjUserScreenFieldsColl.Count
      lstrQuery.Append(" SELECT ")
      For lintLoopCounter = 0 To lintFieldCount - 1
        lobjScreenField = CType(mobjUserScreenFieldsColl(lintLoopCounter), ScreenField)
        If lobjScreenField.Name.StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
          If lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
            lstrQuery.Append(lobjScreenField.Name.Replace("$", ""))
          ElseIf lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper Or lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
            Dim lstrField3 As String = lobjScreenField.Field3.Trim.ToUpper
            ' Field3 is uppercased before the suffix is changed, so TraderId becomes
            ' TRADERBackOfficeId and PlacedBy becomes PLACEDBYLoginId. Any other value is used as
            ' originally written, without the uppercasing.
            If lstrField3.EndsWith("ID") Then
              lstrField3 = lstrField3.Substring(0, lstrField3.Length - 2) & "BackOfficeId"
              lstrQuery.Append(lstrField3)
            ElseIf lstrField3.EndsWith("BY") Then
              lstrField3 = lstrField3 & "LoginId"
              lstrQuery.Append(lstrField3)
            Else
              lstrQuery.Append(lobjScreenField.Field3)
            End If
          ElseIf lobjScreenField.Name.ToUpper = "$Price$".ToUpper Then
            ' The lookup uses a Long key; if the hash holds the id boxed as another type it finds
            ' nothing and the literal '' is used.
            Dim lobjsecondarySF As ScreenField = DirectCast(Me.mobjScreenFieldsHashColl(Long.Parse(lobjScreenField.SFId)), ScreenField)
            If Not lobjsecondarySF Is Nothing Then
              lstrQuery.Append(lobjsecondarySF.Field4)
            Else
              lstrQuery.Append("''")
            End If
          ElseIf lobjScreenField.Field3 <> Nothing And lobjScreenField.Field3.Trim <> "" Then
            lstrQuery.Append(lobjScreenField.Field3)
          Else
            lstrQuery.Append("''")
          End If
        Else

          lstrQuery.Append(lobjScreenField.Name)
        End If
        If (lintFieldCount - 1 <> lintLoopCounter) Then
          lstrQuery.Append(" , ")
        End If

      Next
      lstrQuery.Append(" FROM ")
      lstrQuery.Append(Me.mstrSCRTable & "  ")
      ' The caller's clause comes first and the screen's filter is joined with AND, or with WHERE
      ' when the caller gave none. For example, Qty > 0 from the caller and Status = 1 from the
      ' screen give WHERE Qty > 0 AND Status = 1.
      If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
        lstrQuery.Append(" WHERE ")
        lstrQuery.Append(pstrWhereClause)
      End If
      If Not Me.mstrSCRWhereClause Is Nothing Then
        If mstrSCRWhereClause <> "" Then
          If pstrWhereClause.Trim = "" Then
            lstrQuery.Append(" WHERE ")
          Else
            lstrQuery.Append(" AND ")
          End If
          lstrQuery.Append(mstrSCRWhereClause)
        End If
      End If
      Return lstrQuery.ToString
    Catch ex As Exception
      System.Diagnostics.Trace.WriteLine("Error in GetScreenQuery() : " & ex.Message)
      Return ""
    End Try


  End Function
#Region " Check Resure "
  ''' <summary>
  ''' Counts the active layout rows for this user and screen. Any failure returns False, which makes
  ''' ProcessHeaderData and GetPreEditUserScreenFields seed the default fields.
  ''' </summary>
  Private Function IsDataInUserScreenFields() As Boolean
    Dim lstrSelectUserScreenFields As String
    Dim lobjCommand As SQLiteCommand
    Dim lintCount As Integer
    Try
      lstrSelectUserScreenFields = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                   " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & Me.mlngUsId & " AND " & _
                                   Constants.UserScreenFieldBean.f_ScrId & " = " & Me.mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

      lobjCommand = Me.mobjUserScreenFieldsConn.CreateCommand
      lobjCommand.CommandText = lstrSelectUserScreenFields
      lintCount = CType(lobjCommand.ExecuteScalar, Integer)
      If lintCount > 0 Then
        Return True
      Else
        Return False
      End If

    Catch ex As Exception
      Return False
    Finally
      If Not lobjCommand Is Nothing Then
        lobjCommand.Dispose()
      End If
      lobjCommand = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Adds a text file listener in the application folder and turns on AutoFlush; any error is
  ''' ignored.
  ''' </summary>
  Private Sub StartTracing()
    Try
      'by default trace listener is set
      Dim llbTraceListener As New System.Diagnostics.TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
      llbTraceListener.Name = TRACE_FILE_NAME

      System.Diagnostics.Trace.Listeners.Add(llbTraceListener)
      System.Diagnostics.Trace.AutoFlush = True
    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Flushes all trace listeners and ignores errors; the listeners stay attached.
  ''' </summary>
  Private Sub StopTracing()
    Try
      System.Diagnostics.Trace.Flush()
    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Used by StartTracing both as the log file name and as the listener name.
  ''' </summary>
  Private TRACE_FILE_NAME As String = "ScreensLog.txt"

#End Region

#End Region
#End Region
End Class
#End Region
End Namespace
