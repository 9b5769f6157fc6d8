' Holds one color rule (back and fore colors, font, compare value and condition, target control
' name and priority) and saves or loads such rules in a ColorInfo table through either a SQLite or
' a SQL Server connection. Every database method has a twin overload for each provider with the
' same column mapping. ColorInfoStructure values index both the shared column-name table and the
' local value arrays, so names and values line up by position. Saving turns colors into ARGB
' integers and the font into a comma-separated string, and loading reverses both; only rows whose
' ShowInfo reads as true are loaded. Each public method catches its errors and reports them as a
' False result or a shorter collection.
Imports System.Text
Public Class ColorInfo
  Private mintId As Integer
  Private mintFormId As Integer
  Private mstrDescription As String
  Private mstrColumnidentifier As String
  Private mstrCompareValue As String
  Private mstrComparisonCondition As String
  Private mobjBackColor As System.Drawing.Color
  Private mobjForeColor As System.Drawing.Color
  ''' <summary>
  ''' Must be set before saving: FontToString reads its family, so a Nothing font makes the
  ''' single-row EditInfo throw inside its Try and return False.
  ''' </summary>
  Private mobjFont As System.Drawing.Font
  Private mstrControlName As String
  Private mintPriority As Integer
  Private mblnColumnId As Boolean
  Private mblnShowInfo As Boolean
  Private mblnIsListView As Boolean

  ''' <summary>
  ''' Positions of the three parts in the string FontToString writes and StringToFont splits apart.
  ''' </summary>
  Public Enum FontParameters
    'Family.Name,Size,Style
    FontFamilyName = 0
    FontSize = 1
    FontStyle = 2
  End Enum

  ''' <summary>
  ''' Column names indexed by ColorInfoStructure. Slot 0 is a blank placeholder so that Id = 1 reads
  ''' entry 1. The ComparisonCondition property is stored under the column name CompareCondition.
  ''' </summary>
  Private Shared mobjTable() As String = {"", "Id", "FormId", "Description", "ColumnIdentifier", "CompareValue", "CompareCondition", "BackColor", "ForeColor", "Font", _
      "ControlName", "Priority", "ColumnId", "ShowInfo", "IsListView"}

  ''' <summary>
  ''' SIZE shares the value 14 with IsListView, the last column, so arrays declared with SIZE as
  ''' upper bound have slots 0 to 14 and every column index fits. A new column must be appended
  ''' here, in mobjTable and in every EditInfo and SetColorInfoData overload, with SIZE raised to
  ''' match.
  ''' </summary>
  Public Enum ColorInfoStructure
    [Id] = 1
    FormId = 2
    Description = 3
    ColumnIdentifier = 4
    CompareValue = 5
    CompareCondition = 6
    BackColor = 7
    ForeColor = 8
    [Font] = 9
    ControlName = 10
    Priority = 11
    ColumnId = 12
    ShowInfo = 13
    IsListView = 14
    [SIZE] = 14
  End Enum


  Public Property ID() As Integer
    Get
      Return mintId
    End Get
    Set(ByVal Value As Integer)
      mintId = Value
    End Set
  End Property

  Public Property FormId() As Integer
    Get
      Return mintFormId
    End Get
    Set(ByVal Value As Integer)
      mintFormId = Value
    End Set
  End Property

  Public Property Description() As String
    Get
      Return mstrDescription
    End Get
    Set(ByVal Value As String)
      mstrDescription = Value
    End Set
  End Property

  Public Property ColumnIdentifier() As String
    Get
      Return mstrColumnidentifier
    End Get
    Set(ByVal Value As String)
      mstrColumnidentifier = Value
    End Set
  End Property

  Public Property CompareValue() As String
    Get
      Return mstrCompareValue
    End Get
    Set(ByVal Value As String)
      mstrCompareValue = Value
    End Set
  End Property

  Public Property ComparisonCondition() As String
    Get
      Return mstrComparisonCondition
    End Get
    Set(ByVal Value As String)
      ' Nothing or an empty string is ignored and the previous value is kept. A new object
      ' therefore keeps Nothing here, and a blank value loaded by SetColorInfoData overwrites
      ' nothing.
      If Not Value Is Nothing Then
        If Not Value = "" Then
          mstrComparisonCondition = Value
        End If
      End If
    End Set
  End Property

  Public Property BackColor() As System.Drawing.Color
    Get
      Return mobjBackColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      mobjBackColor = Value
    End Set
  End Property

  Public Property ForeColor() As System.Drawing.Color
    Get
      Return mobjForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      mobjForeColor = Value
    End Set
  End Property

  Public Property Font() As System.Drawing.Font
    Get
      Return mobjFont
    End Get
    Set(ByVal Value As System.Drawing.Font)
      mobjFont = Value
    End Set
  End Property

  Public Property ControlName() As String
    Get
      Return mstrControlName
    End Get
    Set(ByVal Value As String)
      mstrControlName = Value
    End Set
  End Property

  Public Property Priority() As Integer
    Get
      Return mintPriority
    End Get
    Set(ByVal Value As Integer)
      mintPriority = Value
    End Set
  End Property

  Public Property ColumnId() As Boolean
    Get
      Return mblnColumnId
    End Get
    Set(ByVal Value As Boolean)
      mblnColumnId = Value
    End Set
  End Property

  Public Property ShowInfo() As Boolean
    Get
      Return mblnShowInfo
    End Get
    Set(ByVal Value As Boolean)
      mblnShowInfo = Value
    End Set
  End Property

  Public Property IsListView() As Boolean
    Get
      Return mblnIsListView
    End Get
    Set(ByVal Value As Boolean)
      mblnIsListView = Value
    End Set
  End Property

#Region "Functions"
  ''' <summary>
  ''' Returns the description, or Nothing if it was never set, so wherever the object is shown as
  ''' text its description appears.
  ''' </summary>
  Overrides Function ToString() As String
    ToString = mstrDescription
  End Function
#End Region

#Region "SQLITE"
  ''' <summary>
  ''' Per-item results are checked, because the single-row overload returns False instead of
  ''' throwing. True means every row was saved. A Nothing connection or collection returns the
  ''' default False.
  ''' </summary>
  Public Shared Function EditInfo(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
    ' Each row is tried even after an earlier one fails, because the single-row overload catches
    ' its own errors. The Catch here covers failures of the loop itself, such as an element that
    ' cannot be cast to ColorInfo.
    If Not pobjConnection Is Nothing Then
      If Not pobjCollection Is Nothing Then
        Try
          Dim lblnAllSaved As Boolean = True
          For Each lobjColorInfo As ColorInfo In pobjCollection
            If Not EditInfo(pobjConnection, lobjColorInfo) Then lblnAllSaved = False
          Next

          ' Example: with three rows where only the second fails, the result is False, yet rows
          ' one and three have still been written.
          EditInfo = lblnAllSaved
        Catch pobjException As Exception
          EditInfo = False

        End Try
      Else

      End If
    End If
  End Function
  ''' <summary>
  ''' Same logic as the SQLite collection overload, except that each row goes to the SQL Server
  ''' single-row overload.
  ''' </summary>
  Public Shared Function EditInfo(ByVal pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
    If Not pobjConnection Is Nothing Then
      If Not pobjCollection Is Nothing Then
        Try
          Dim lblnAllSaved As Boolean = True
          For Each lobjColorInfo As ColorInfo In pobjCollection
            If Not EditInfo(pobjConnection, lobjColorInfo) Then lblnAllSaved = False
          Next

          EditInfo = lblnAllSaved
        Catch pobjException As Exception
          EditInfo = False

        End Try
      Else

      End If
    End If
  End Function
  ''' <summary>
  ''' Builds one update statement for a single row. Column names and formatted values are placed in
  ''' parallel arrays at the same ColorInfoStructure index, and LocalDbUtility.GetUpdateQuery
  ''' receives both arrays together with the Id index and SIZE. The method returns True only after
  ''' ExecuteNonQuery completes. Any exception, including one from a Nothing font, is written to the
  ''' debug output and gives False.
  ''' </summary>
  Public Shared Function EditInfo(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
    Dim lobjCommand As Finisar.SQLite.SQLiteCommand

    ' Upper bound SIZE gives 15 slots. Slot 0 is never filled in either array, which matches the
    ' blank entry in mobjTable.
    Dim lstrColumns(ColorInfoStructure.SIZE) As String
    Dim lstrValues(ColorInfoStructure.SIZE) As String
    Dim lstrInsertQuery As String


    EditInfo = False
    If Not pobjConnection Is Nothing Then
      If Not pobjColorInfo Is Nothing Then
        Try
          lobjCommand = pobjConnection.CreateCommand()

          lstrColumns(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
          lstrColumns(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
          lstrColumns(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
          lstrColumns(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
          lstrColumns(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
          lstrColumns(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
          lstrColumns(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
          lstrColumns(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
          lstrColumns(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
          lstrColumns(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
          lstrColumns(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
          lstrColumns(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
          lstrColumns(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
          lstrColumns(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

          ' Only ID and Priority use the numeric formatter. FormId, both colors and the three
          ' flags go through the string formatter, and SetColorInfoData converts them back with
          ' CInt, FromArgb and Boolean.Parse.
          lstrValues(ColorInfoStructure.Id) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID)
          lstrValues(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
          lstrValues(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
          lstrValues(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
          lstrValues(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
          lstrValues(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
          ' Colors are stored as signed 32-bit ARGB values. Opaque red, for example, is FF FF 00
          ' 00 and becomes -65536, which Color.FromArgb turns back into the same color on load,
          ' though without its known-color name.
          lstrValues(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
          lstrValues(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
          ' FontToString writes family, size and style. Arial at 8.25 bold, for example, becomes
          ' Arial,8.25,1.
          lstrValues(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
          lstrValues(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
          lstrValues(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
          lstrValues(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
          lstrValues(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
          lstrValues(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)

          lstrInsertQuery = LocalDbUtility.GetUpdateQuery("ColorInfo", lstrColumns, lstrValues, ColorInfoStructure.Id, ColorInfoStructure.SIZE)
          lobjCommand.CommandText = lstrInsertQuery
          lobjCommand.ExecuteNonQuery()

          EditInfo = True

        Catch pobjException As Exception
          Debug.WriteLine("Error in Editinfo " & pobjException.Message)
          EditInfo = False
        Finally
          If Not lobjCommand Is Nothing Then lobjCommand = Nothing
        End Try
      End If
    End If
  End Function
  ''' <summary>
  ''' Same mapping as the SQLite overload. Only the command type and the query builder differ:
  ''' Utilities.LocalDbUtilitySQL.GetUpdateQuery takes an extra True argument, while the values are
  ''' still formatted by LocalDbUtility.
  ''' </summary>
  Public Shared Function EditInfo(ByVal pobjConnection As System.Data.SqlClient.SqlConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
    Dim lobjCommand As System.Data.SqlClient.SqlCommand

    Dim lstrColumns(ColorInfoStructure.SIZE) As String
    Dim lstrValues(ColorInfoStructure.SIZE) As String
    Dim lstrInsertQuery As String



    EditInfo = False
    If Not pobjConnection Is Nothing Then
      If Not pobjColorInfo Is Nothing Then
        Try
          lobjCommand = pobjConnection.CreateCommand()

          lstrColumns(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
          lstrColumns(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
          lstrColumns(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
          lstrColumns(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
          lstrColumns(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
          lstrColumns(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
          lstrColumns(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
          lstrColumns(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
          lstrColumns(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
          lstrColumns(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
          lstrColumns(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
          lstrColumns(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
          lstrColumns(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
          lstrColumns(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

          lstrValues(ColorInfoStructure.Id) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID)
          lstrValues(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
          lstrValues(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
          lstrValues(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
          lstrValues(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
          lstrValues(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
          lstrValues(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
          lstrValues(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
          lstrValues(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
          lstrValues(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
          lstrValues(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
          lstrValues(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
          lstrValues(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
          lstrValues(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)

          lstrInsertQuery = Utilities.LocalDbUtilitySQL.GetUpdateQuery("ColorInfo", lstrColumns, lstrValues, ColorInfoStructure.Id, ColorInfoStructure.SIZE, True)
          lobjCommand.CommandText = lstrInsertQuery
          lobjCommand.ExecuteNonQuery()

          EditInfo = True

        Catch pobjException As Exception
          Debug.WriteLine("Error in SQL Editinfo " & pobjException.Message)
          EditInfo = False
        Finally
          If Not lobjCommand Is Nothing Then lobjCommand = Nothing
        End Try
      End If
    End If
  End Function

  ''' <summary>
  ''' Returns a collection that is never Nothing. It is empty when the connection is Nothing. If
  ''' reading or converting a row throws, it holds only the rows read before the error, because the
  ''' exception ends the loop and is only written to the debug output. The filter keeps rows whose
  ''' ShowInfo text equals true in any letter case, so rows stored as False, blank or null are
  ''' skipped.
  ''' </summary>
  Public Shared Function GetColorInfo(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection) As ColorInfoCollection
    Dim lobjCommand As Finisar.SQLite.SQLiteCommand
    Dim lobjReader As Finisar.SQLite.SQLiteDataReader
    Dim lstrSQL As String
    Dim lobjColorInfoStructure As ColorInfo
    Dim lobjColorInfoStructureCollection As ColorInfoCollection

    lobjColorInfoStructureCollection = New ColorInfoCollection()
    If Not pobjConnection Is Nothing Then
      lstrSQL = ""
      Try
        lobjCommand = pobjConnection.CreateCommand()
        lstrSQL = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"
        lobjCommand.CommandText = lstrSQL
        lobjReader = lobjCommand.ExecuteReader()
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
            lobjColorInfoStructure = New ColorInfo()

            ' A row that fails to convert throws before Add. That row is not added, and no later
            ' rows are read.
            SetColorInfoData(lobjReader, lobjColorInfoStructure)
            lobjColorInfoStructureCollection.Add(lobjColorInfoStructure)
            lobjColorInfoStructure = Nothing
          Loop
        End If
      Catch pobjException As Exception
        Debug.WriteLine("Error in GetcolorInfo " & pobjException.Message)
      Finally
        If Not lobjCommand Is Nothing Then
          lobjCommand = Nothing
        End If
        ' Any rows still unread are read through before the reader is closed.
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
          Loop
          lobjReader.Close()
          lobjReader = Nothing
        End If
      End Try
    End If
    GetColorInfo = lobjColorInfoStructureCollection

  End Function
  ''' <summary>
  ''' SQL Server twin of the method above, with the same query, filter and error handling. It fills
  ''' each row with the SqlDataReader overload of SetColorInfoData.
  ''' </summary>
  Public Shared Function GetColorInfo(ByVal pobjConnection As System.Data.SqlClient.SqlConnection) As ColorInfoCollection
    Dim lobjCommand As System.Data.SqlClient.SqlCommand
    Dim lobjReader As System.Data.SqlClient.SqlDataReader
    Dim lstrSQL As String
    Dim lobjColorInfoStructure As ColorInfo
    Dim lobjColorInfoStructureCollection As ColorInfoCollection

    lobjColorInfoStructureCollection = New ColorInfoCollection()
    If Not pobjConnection Is Nothing Then
      lstrSQL = ""
      Try
        lobjCommand = pobjConnection.CreateCommand()
        lstrSQL = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"
        lobjCommand.CommandText = lstrSQL
        lobjReader = lobjCommand.ExecuteReader()
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
            lobjColorInfoStructure = New ColorInfo()

            SetColorInfoData(lobjReader, lobjColorInfoStructure)
            lobjColorInfoStructureCollection.Add(lobjColorInfoStructure)
            lobjColorInfoStructure = Nothing
          Loop
        End If
      Catch pobjException As Exception
        Debug.WriteLine("Error in SQLGetcolorInfo " & pobjException.Message)
      Finally
        If Not lobjCommand Is Nothing Then
          lobjCommand = Nothing
        End If
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
          Loop
          lobjReader.Close()
          lobjReader = Nothing
        End If
      End Try
    End If
    GetColorInfo = lobjColorInfoStructureCollection

  End Function


  ''' <summary>
  ''' Copies one reader row into the object by column name, looking the names up through mobjTable.
  ''' ByRef lets a Nothing argument be replaced by a new object that the caller then sees. ID,
  ''' FormId, both colors, Font and Priority must convert, or the exception goes to the caller. Each
  ''' of the three flags is parsed in its own Try, so a blank or unparsable value leaves that flag
  ''' at its current value, which is False for a new object.
  ''' </summary>
  Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As Finisar.SQLite.SQLiteDataReader, ByRef pobjColorInfo As ColorInfo)
    If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo

    pobjColorInfo.ID = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ID))))
    pobjColorInfo.FormId = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId))))
    pobjColorInfo.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
    pobjColorInfo.ColumnIdentifier = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
    pobjColorInfo.CompareValue = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
    pobjColorInfo.ComparisonCondition = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
    ' The stored ARGB value is converted with CInt, so a text value such as -65536 restores opaque
    ' red.
    pobjColorInfo.BackColor = System.Drawing.Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor))))
    pobjColorInfo.ForeColor = System.Drawing.Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor))))
    ' A null Font column makes CStr throw. An empty or malformed string gives a Nothing font
    ' instead of an error.
    pobjColorInfo.Font = StringToFont(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font))))
    pobjColorInfo.ControlName = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
    ' Integer.Parse uses the current culture and rejects an empty value, which aborts the whole
    ' row.
    pobjColorInfo.Priority = Integer.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority))))
    Try
      ' Boolean.Parse accepts True or False in any letter case with surrounding spaces. Anything
      ' else, including a null column, lands in the empty Catch.
      pobjColorInfo.ColumnId = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
    Try
      pobjColorInfo.ShowInfo = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
    Try
      pobjColorInfo.IsListView = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
  End Sub
  ''' <summary>
  ''' SQL Server twin of the reader above, with the same column order and the same failure rules. It
  ''' reads strings through Utilities.LocalDbUtilitySQL.
  ''' </summary>
  Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As System.Data.SqlClient.SqlDataReader, ByRef pobjColorInfo As ColorInfo)
    If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo

    pobjColorInfo.ID = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ID))))
    pobjColorInfo.FormId = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId))))
    pobjColorInfo.Description = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
    pobjColorInfo.ColumnIdentifier = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
    pobjColorInfo.CompareValue = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
    pobjColorInfo.ComparisonCondition = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
    pobjColorInfo.BackColor = System.Drawing.Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor))))
    pobjColorInfo.ForeColor = System.Drawing.Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor))))
    pobjColorInfo.Font = StringToFont(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font))))
    pobjColorInfo.ControlName = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
    pobjColorInfo.Priority = Integer.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority))))
    Try
      pobjColorInfo.ColumnId = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
    Try
      pobjColorInfo.ShowInfo = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
    Try
      pobjColorInfo.IsListView = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView))))
    Catch pobjException As Exception
      'nothing here we just do not get a empty bit field
    End Try
  End Sub

#End Region
#Region "FontTypes"
  ''' <summary>
  ''' Joins family name, size and numeric style with commas. The size uses the invariant culture, so
  ''' 8.25 is never written as 8,25; that form would add a fourth comma-separated part and
  ''' StringToFont would reject the string. Style is the integer flag sum, for example 3 for bold
  ''' italic. A Nothing font throws.
  ''' </summary>
  Private Shared Function FontToString(ByVal pobjFont As System.Drawing.Font) As String
    Dim lstrTypeString As System.Text.StringBuilder

    lstrTypeString = New System.Text.StringBuilder()
    lstrTypeString.Append(pobjFont.FontFamily.Name)
    lstrTypeString.Append(",")
    lstrTypeString.Append(pobjFont.Size.ToString(System.Globalization.CultureInfo.InvariantCulture))
    lstrTypeString.Append(",")
    lstrTypeString.Append(CInt(pobjFont.Style))
    FontToString = lstrTypeString.ToString

  End Function
  ''' <summary>
  ''' Parses the three-part string written by FontToString. It returns Nothing when the input is
  ''' Nothing, empty or does not split into exactly three parts, for example when the family name
  ''' contains a comma. The size is parsed with the invariant culture and applied in pixels,
  ''' whatever unit the saved font had.
  ''' </summary>
  Private Shared Function StringToFont(ByVal pstrStringFont As String) As System.Drawing.Font
    ' layout Familty.Name,Family.Size,Style
    Dim lobjFont As System.Drawing.Font
    Dim lstrSplit As String()

    If Not pstrStringFont Is Nothing Then
      If Not pstrStringFont = "" Then
        lstrSplit = pstrStringFont.Split(",")
        If lstrSplit.Length = 3 Then
          Dim lnewStyle As System.Drawing.FontStyle = 0
          ' Single style flags 1, 2, 4 or 8 are matched directly. Any other value, such as 3 for
          ' Bold plus Italic, is restored as its flag sum.
          If CDbl(lstrSplit(FontParameters.FontStyle)) = 1 Then
            lnewStyle = lnewStyle + 1
          ElseIf CDbl(lstrSplit(FontParameters.FontStyle)) = 2 Then
            lnewStyle = lnewStyle + 2
          ElseIf CDbl(lstrSplit(FontParameters.FontStyle)) = 4 Then
            lnewStyle = lnewStyle + 4
          ElseIf CDbl(lstrSplit(FontParameters.FontStyle)) = 8 Then
            lnewStyle = lnewStyle + 8
          Else
            ' Example: a stored 5 is not a single flag, so CInt(5) is cast to the FontStyle value
            ' Bold Or Underline.
            lnewStyle = CType(CInt(CDbl(lstrSplit(FontParameters.FontStyle))), System.Drawing.FontStyle)
          End If
          ' The last argument sets the GDI character set to 0.
          lobjFont = New System.Drawing.Font(lstrSplit(FontParameters.FontFamilyName), Single.Parse(lstrSplit(FontParameters.FontSize), System.Globalization.CultureInfo.InvariantCulture), lnewStyle, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
          StringToFont = lobjFont

        Else
          'error
        End If
      Else
        'error
      End If
    End If

  End Function
#End Region


End Class
