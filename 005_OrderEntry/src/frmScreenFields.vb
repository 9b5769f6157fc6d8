' Lets a user pick which fields of a chosen screen are shown, and saves that choice per user. The
' settings are read and written either through a local SQLite-backed Screen object or through
' GetDataFromServer, depending on FetchNSaveToLDB. On load, LoadScreenFields fills the screen
' combo box and parameter-name arrays, then LoadFields parses the reply into mobjRecordHelper and
' builds a checkbox list. IsRemovable, GetWidth and SaveData all read that same mobjRecordHelper,
' so LoadFields must run before any of them. SaveData flattens the checked rows into parallel
' name/value arrays and then replaces mobjRecordHelper with the parsed save reply.
Imports RecordSplitter, System.Windows.Forms, System.IO, System.Text, Constants
Public Class frmScreenFields

    ''' <summary>
    ''' Only -1 means "no screen". The default of 0 is still looked up in LoadScreenFields.
    ''' </summary>
    Dim mlngScreenId As Long
    ''' <summary>
    ''' Five slots, of which LoadFields and LoadScreenFields use indexes 0 to 2 (user, mode,
    ''' screen).
    ''' </summary>
    Dim mstrFetchParameterNames(4) As String
    Dim mstrFetchParameterValues(4) As String
    Dim mstrSaveParameterNames() As String
    ''' <summary>
    ''' Holds the last parsed reply. Row 0 carries the status code (col 0), the message (col 1) and
    ''' the record count (col 2). Rows 1 and up are field records, read by column position.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Number of fetched records that started out checked. SaveData uses it to size its arrays and
    ''' to find rows that were unchecked.
    ''' </summary>
    Dim mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Total records in the last fetch. It bounds the lookups in IsRemovable and GetWidth.
    ''' </summary>
    Dim mintNumberOfRecords As Integer
    Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Built lazily in LoadFields and reset to Nothing when a different screen is fetched, so each
    ''' instance is tied to one user and screen id.
    ''' </summary>
    Dim mobjScreens As InheritedList.LocalDb.Screen
    Dim mlngUserId As Long
    ''' <summary>
    ''' When True, both fetch and save go through mobjScreens and the SQLite connections instead of
    ''' the server.
    ''' </summary>
    Dim mblnFetchNSaveToLDB As Boolean
    Dim mobjSQLLiteScreensCon As Finisar.SQLite.SQLiteConnection
    Dim mobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
    Private Const LVM_FIRST As Int32 = &H1000
    ''' <summary>
    ''' Offset from LVM_FIRST for the list-view column query used in SaveData.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96
    ''' <summary>
    ''' Laid out to match the native list-view column structure that SendMessage fills by reference,
    ''' so the member order and types must stay as they are.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Int32
        Public fmt As Int32
        Public cx As Int32
        Public pszText As String
        Public cchTextMax As Int32
        Public iSubItem As Int32
        Public iImage As Int32
        Public iOrder As Int32
    End Structure
    ''' <summary>
    ''' Auto lets the runtime choose the ANSI or Unicode entry point, which matters because pszText
    ''' is a string.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" ( _
ByVal hWnd As IntPtr, _
ByVal Message As Int32, _
ByVal wParam As Int32, _
ByRef objLVCOLUMN As LV_COLUMN) As Int32
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.

        InitializeComponent()
        InitializeComponentCustom()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Also copies the user id from the supplied object. Setting UserId after this overrides it,
    ''' while setting it before is overwritten.
    ''' </summary>
    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
            If Not mobjGetDataForStocks Is Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property
    ''' <summary>
    ''' Must be called before a local fetch, because LoadFields passes these connections into the
    ''' Screen object when it first builds it.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjUserScreenFieldsConnections As Finisar.SQLite.SQLiteConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub
    ''' <summary>
    ''' Reads ScreenId.txt from the startup folder, one "id,name" pair per line, and appends a
    ''' ScreenIds entry for each line to the combo box.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim mobjSReader As StreamReader
        Dim mstrText As String
        Dim mstrScreenIds() As String
        Dim mstrSeperator As String = ","

        Try
            mobjSReader = New StreamReader(Application.StartupPath & "\ScreenId.txt")
            'Loop until the whole file is read
            While Not IsDBNull(mstrText)
                ' The While test never stops the loop for a string, so it ends only when ReadLine
                ' returns Nothing at end of file.
                mstrText = mobjSReader.ReadLine() 'Read line of the file
                If mstrText Is Nothing Then
                    Exit While 'Exit the while at the end of the file
                End If
                ' Only the first two comma-separated parts are used. A missing comma or a
                ' non-numeric id throws, and the outer Catch swallows it, keeping the entries
                ' already added.
                mstrScreenIds = mstrText.Split(CType(mstrSeperator, Char))
                Me.cboScreenName.Items.Add(New InheritedList.ScreenIds(CLng(mstrScreenIds(0)), mstrScreenIds(1)))
            End While
        Catch objException As Exception
        Finally
            ' Runs whether reading succeeded or failed, so the file handle is always released.
            If Not mobjSReader Is Nothing Then
                mobjSReader.Close()
                mobjSReader = Nothing
            End If
        End Try

    End Sub

    Private Sub InitializeComponentCustom()
        Me.cboScreenName.DisplayMember = "Text"
    End Sub

    Private Sub frmScreenFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadScreenFields()
    End Sub


    ''' <summary>
    ''' Called from Load and again from PersistInformation. It prepares both parameter-name lists
    ''' before any fetch or save uses them.
    ''' </summary>
    Private Sub LoadScreenFields()
        Dim objScreenIds As InheritedList.ScreenIds

        'Screen Names
        ReDim mstrSaveParameterNames(UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ' Items are appended without clearing the combo box first.
        ReadScreenNames()

        ' These names pair by index with mstrFetchParameterValues, filled in LoadFields.
        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId

        ' The order here defines each record's slot layout in SaveData: id 0, user 1, mode 2,
        ' screen 3, field id 4, position 5, and so on. The UserScreenFields enum follows the same
        ' order.
        mstrSaveParameterNames(0) = UserScreenFieldBean.f_Id
        mstrSaveParameterNames(1) = UserScreenFieldBean.f_UsId
        mstrSaveParameterNames(2) = UserScreenFieldBean.f_ModeId
        mstrSaveParameterNames(3) = UserScreenFieldBean.f_ScrId
        mstrSaveParameterNames(4) = UserScreenFieldBean.f_SfId
        mstrSaveParameterNames(5) = UserScreenFieldBean.f_Position
        mstrSaveParameterNames(6) = UserScreenFieldBean.f_CreatedBy
        mstrSaveParameterNames(7) = UserScreenFieldBean.f_CreatedAt
        mstrSaveParameterNames(8) = UserScreenFieldBean.f_LastUpdatedBy
        mstrSaveParameterNames(9) = UserScreenFieldBean.f_LastUpdatedAt
        mstrSaveParameterNames(10) = UserScreenFieldBean.f_Field1
        mstrSaveParameterNames(11) = UserScreenFieldBean.f_Field2
        mstrSaveParameterNames(12) = UserScreenFieldBean.f_Field3
        mstrSaveParameterNames(13) = UserScreenFieldBean.f_Field4
        mstrSaveParameterNames(14) = UserScreenFieldBean.f_RowState

        ' If a screen id was preset, that screen is selected and locked so the user cannot switch
        ' screens, and its fields are loaded immediately. If no combo entry matches, the controls
        ' stay enabled.
        If mlngScreenId <> -1 Then
            For Each objScreenIds In Me.cboScreenName.Items
                If objScreenIds.ScreenId = mlngScreenId Then
                    Me.cboScreenName.Text = objScreenIds.ScreenName
                    Me.cboScreenName.Enabled = False
                    Me.btnGetScreenFields.Enabled = False
                    LoadFields()
                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Maps the typed or selected name back to its id. The last matching entry wins, and with no
    ''' match the previous id is kept.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        Dim objScreenIds As InheritedList.ScreenIds
        For Each objScreenIds In Me.cboScreenName.Items
            If objScreenIds.ScreenName = Me.cboScreenName.Text Then
                mlngScreenId = objScreenIds.ScreenId
            End If
        Next
        ' Discarding the cached Screen object forces LoadFields to build one for the newly chosen
        ' id.
        mobjScreens = Nothing
        LoadFields()
    End Sub

    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets when data is to be retrieved from local db.
    ''' </summary>
    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Fetches the user's field settings for mlngScreenId and rebuilds the checkbox list. A
    ''' positive status in row 0 shows the error message instead and leaves the list unchanged.
    ''' </summary>
    Private Sub LoadFields()
        Dim intCounter As Integer
        Dim strResult As String

        If mlngScreenId <> -1 Then
            mstrFetchParameterValues(0) = mlngUserId
            mstrFetchParameterValues(1) = ScreenConstants.MODE_THICK_CLIENT
            mstrFetchParameterValues(2) = mlngScreenId

            If FetchNSaveToLDB Then
                If mobjScreens Is Nothing Then
                    ' This is created once per screen; picking another screen clears it.
                    mobjScreens = New InheritedList.LocalDb.Screen(mlngUserId, CInt(mlngScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                ' Both branches must return the same delimited text, because RecordHelper parses
                ' either one.
                strResult = mobjScreens.GetPreEditUserScreenFields()
            Else
                strResult = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If
            mobjRecordHelper = New RecordHelper(strResult)
            ' A status code greater than 0 marks an error; 0 or below means success.
            If System.Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Me.lvwScreenFields.Items.Clear()
                Me.lvwScreenFields.Clear()
                ' Column 0 carries only the checkbox. Id and Width are added with width 0, so
                ' their sub-items hold data without being visible.
                Me.lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                Me.lvwScreenFields.Columns.Add("Columns", Me.lvwScreenFields.Width, HorizontalAlignment.Left)
                Me.lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                Me.lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
                Me.lvwScreenFields.CheckBoxes = True
                mintNumberOfShowRecords = 0
                ' Each record yields a row. SubItems(1) is the name from col 15, SubItems(2) the
                ' field id from col 4, and SubItems(3) the width from col 12.
                For intCounter = 1 To System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                    Me.lvwScreenFields.Items.Add("")
                    Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 15)) 'Field Name
                    Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 4)) 'Field ID
                    Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 12))
                    ' A row is checked if col 17 is "Y" or if col 16 is "N" (the value IsRemovable
                    ' treats as not removable), so fields that cannot be removed always start
                    ' checked.
                    If mobjRecordHelper.getField(intCounter, 17) = "Y" Or mobjRecordHelper.getField(intCounter, 16) = "N" Then
                        Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).Checked = True
                        mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                    Else
                        Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).Checked = False
                    End If
                Next
                mintNumberOfRecords = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one block of parameters per record, with names suffixed by the record index (for
    ''' example the id name followed by "0"). When pobjColumnHeader is given, it also reads each
    ''' matching column's display order and width from that header collection.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As System.Windows.Forms.ListView.ColumnHeaderCollection) As String
        Dim intCounter As Integer
        Dim intStructCounter As Integer
        Dim intNumOfUsScFields As Integer
        Dim intNumChecked As Integer
        Dim strSaveParameterNames() As String
        Dim strSaveParameterValues() As String
        Dim mstrScreenColName As String
        Dim mobjColhead As System.Windows.Forms.ColumnHeader
        Dim mobjLVColStruct As LV_COLUMN
        Dim mblnSuccess As Boolean
        Dim strSaveData As String

        Dim mobjNewString As StringBuilder
        Dim lintArrayCount As Integer
        Dim mobjException As Exception, mobjException1 As Exception
        mobjLVColStruct = New LV_COLUMN
        ' Set once and reused for every column query below.
        mobjLVColStruct.mask = 32

        intNumOfUsScFields = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        intNumChecked = Me.lvwScreenFields.CheckedItems.Count
        'add room for the Row Count entry
        If intNumChecked > mintNumberOfShowRecords Then '..more checked than number retrieved
            ' Sized for the larger of checked and originally shown rows, plus room for the row
            ' count entry. For example, with 15 parameters, 3 checked and 2 shown, the upper bound
            ' is 47 and the row count sits at 45.
            ReDim strSaveParameterNames((intNumOfUsScFields * intNumChecked) + 2)
            ReDim strSaveParameterValues((intNumOfUsScFields * intNumChecked) + 2)
        Else
            ReDim strSaveParameterNames((intNumOfUsScFields * mintNumberOfShowRecords) + 2)
            ReDim strSaveParameterValues((intNumOfUsScFields * mintNumberOfShowRecords) + 2)
        End If
        'loop though checked items
        For intCounter = 0 To Me.lvwScreenFields.CheckedIndices.Count - 1 '
            'set up the data
            For intStructCounter = 0 To intNumOfUsScFields Step 1
                strSaveParameterNames((intCounter * intNumOfUsScFields) + intStructCounter) = mstrSaveParameterNames(intStructCounter) & CStr(intCounter)
                ' Rows within the fetched count start from the stored record (row intCounter + 1),
                ' so columns not overwritten below keep their fetched values.
                If mintNumberOfRecords > intCounter Then 'Existing Record
                    'get from record helper
                    strSaveParameterValues((intCounter * intNumOfUsScFields) + intStructCounter) = mobjRecordHelper.getField(intCounter + 1, intStructCounter)
                End If
            Next intStructCounter
            ' Fills in the user, mode and screen. The position is set to the row's index among the
            ' checked items, and the width is looked up by field id in the fetched data.
            If intCounter <= mintNumberOfRecords Then
                strSaveParameterValues((intCounter * intNumOfUsScFields) + 1) = mlngUserId
                strSaveParameterValues((intCounter * intNumOfUsScFields) + 2) = ScreenConstants.MODE_THICK_CLIENT
                strSaveParameterValues((intCounter * intNumOfUsScFields) + 3) = mlngScreenId
                strSaveParameterValues((intCounter * intNumOfUsScFields) + 5) = intCounter
                strSaveParameterValues((intCounter * intNumOfUsScFields) + 12) = GetWidth(Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(intCounter)).SubItems(2).Text)
                ' An empty id slot marks a row with no stored record, so the width comes from the
                ' list's hidden Width sub-item instead.
                If strSaveParameterValues((intCounter * intNumOfUsScFields) + 0).Trim.Length = 0 Then
                    strSaveParameterValues((intCounter * intNumOfUsScFields) + 12) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(intCounter)).SubItems(3).Text
                End If
            End If
            ' The field id always comes from the list row, whether or not a stored record exists.
            strSaveParameterValues((intCounter * intNumOfUsScFields) + 4) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(intCounter)).SubItems(2).Text
            mstrScreenColName = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(intCounter)).SubItems(1).Text
            'find Order
            If Not pobjColumnHeader Is Nothing Then 'Do not do this if pobjColumnHeader Is nothing, is that is the case just save what user has done on screen
                For Each mobjColhead In pobjColumnHeader
                    'match text
                    If mobjColhead.Text = mstrScreenColName Then
                        Try
                            ' Matches by header text equal to the field name. If the native call
                            ' or the conversion throws, the position and width set above stay.
                            mblnSuccess = CBool(SendMessage(mobjColhead.ListView.Handle, LVM_GETCOLUMN, mobjColhead.Index, mobjLVColStruct))
                            ' The display order replaces the checked-index position, so a column
                            ' the user dragged is saved where it appears.
                            strSaveParameterValues((intCounter * intNumOfUsScFields) + 5) = mobjLVColStruct.iOrder
                            strSaveParameterValues((intCounter * intNumOfUsScFields) + 12) = mobjColhead.Width
                        Catch mobjException
                        End Try
                        Exit For
                    End If
                Next

            End If

        Next intCounter
        ' Covers rows between the current checked count and the originally shown count. For
        ' example, with 5 shown and 3 now checked, indexes 3 and 4 run. Each is blanked except its
        ' id and its last slot, both copied from the stored record.
        For intCounter = Me.lvwScreenFields.CheckedItems.Count To Me.mintNumberOfShowRecords - 1
            'loop thru the rest
            'set names
            For intStructCounter = 0 To intNumOfUsScFields Step 1
                strSaveParameterNames((intCounter * intNumOfUsScFields) + intStructCounter) = mstrSaveParameterNames(intStructCounter) & CStr(intCounter)
                strSaveParameterValues((intCounter * intNumOfUsScFields) + intStructCounter) = ""
            Next intStructCounter
            strSaveParameterValues(intCounter * intNumOfUsScFields) = mobjRecordHelper.getField(intCounter + 1, 0)
            strSaveParameterValues((intCounter * intNumOfUsScFields) + intNumOfUsScFields - 1) = mobjRecordHelper.getField(intCounter + 1, intNumOfUsScFields - 1)
        Next intCounter
        ' The row count is written at UBound - 2 of the names array, and the same index is used
        ' for the values. Its value is the larger of checked and shown, matching the array sizing.
        strSaveParameterNames(UBound(strSaveParameterNames) - 2) = ScreenConstants.PARAMROWCOUNT
        If intNumChecked > mintNumberOfShowRecords Then
            strSaveParameterValues(UBound(strSaveParameterNames) - 2) = intNumChecked
        Else
            strSaveParameterValues(UBound(strSaveParameterNames) - 2) = mintNumberOfShowRecords
        End If

        ' The local path rebuilds a reply-style string: a header "0||count~", then values joined
        ' by "|", with "~" before every 15th value to start a new record.
        If FetchNSaveToLDB Then
            Try
                mobjNewString = New StringBuilder
                mobjNewString.Append("0||")
                ' The header uses the checked count, not the row count stored in the arrays.
                mobjNewString.Append(intNumChecked)
                mobjNewString.Append("~")

                For lintArrayCount = 0 To strSaveParameterValues.Length - 1
                    If lintArrayCount > 0 Then
                        If (lintArrayCount Mod 15) = 0 Then
                            mobjNewString.Append("~")
                        Else
                            mobjNewString.Append("|")
                        End If
                    End If
                    mobjNewString.Append(strSaveParameterValues(lintArrayCount))
                Next

                ' A success string is made up locally. Any exception here becomes a "1|..."
                ' message, so the parse below treats it as an error.
                mobjScreens.SetPreEditUserScreenFields(mobjNewString.ToString)
                strSaveData = "0|Column Settings Successfully Saved"
            Catch mobjException
                strSaveData = "1|Error while Saving to Local Database : " & mobjException.Message
            End Try
        Else
            strSaveData = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, strSaveParameterNames, strSaveParameterValues, False, Nothing)
        End If
        ' Parses either reply. On error status only the message part is returned; otherwise the
        ' whole reply string is returned unchanged.
        Try
            mobjRecordHelper = New RecordHelper(strSaveData)
            If System.Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                strSaveData = mobjRecordHelper.getField(0, 1)
            End If
        Catch mobjException1
            strSaveData = "Error while Saving to Local Database : " & mobjException1.Message
        End Try
        Return strSaveData
    End Function

    ''' <summary>
    ''' Passes Nothing, so no column order or width is read from a header collection; only the
    ''' checkbox state and stored data are saved. The form then closes whatever the result.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mstrResult As String
        mstrResult = SaveData(Nothing)
        MessageBox.Show(mstrResult, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Vetoes unchecking through e.NewValue. For screens 5, 11 and 86, every change is forced back
    ''' to checked. For other screens, a field may be unchecked only if IsRemovable allows it.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim lstrFieldId As String

        lstrFieldId = Me.lvwScreenFields.Items(e.Index).SubItems(2).Text
        'special case is screen 5, 11 and 86
        If mlngScreenId <> 5 AndAlso mlngScreenId <> 11 AndAlso mlngScreenId <> 86 Then
            If Not IsRemovable(lstrFieldId) And e.NewValue = CheckState.Unchecked Then
                Me.lvwScreenFields.Items(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the first record with this field id has "Y" in col 16. An id with no
    ''' record falls out of the loop and returns the default False.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim intCounter As Integer

        For intCounter = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intCounter, 4) = pstrFieldId Then
                If mobjRecordHelper.getField(intCounter, 16) = "Y" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the stored width (col 12) of the first record with this field id. With no match the
    ''' default 0 is returned, and a non-numeric width makes CInt throw.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim intCounter As Integer
        For intCounter = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intCounter, 4) = pstrFieldId Then
                Return CInt(mobjRecordHelper.getField(intCounter, 12))
            End If
        Next

    End Function
    ''' <summary>
    ''' Lets a caller save settings without showing the form. ScreenId (and the data source) must be
    ''' set first, because LoadScreenFields is run again to fetch before saving. The caller's header
    ''' collection supplies live column order and widths.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As System.Windows.Forms.ListView.ColumnHeaderCollection) As String
        Try
            LoadScreenFields()
        Catch mobjException As Exception
            PersistInformation = "Some Error Occured while Loading ScreenFields"
            Exit Function
        End Try
        'This Function should get called if Form is not ShowDialoged, else btnSave will do the trick
        PersistInformation = SaveData(pobjColumnHeader)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the text from index 2 up to the next "|" at or after index 2. For "0|1|Record
    ''' Updated|78786", that "|" is at index 3, so "1" is returned.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        'pstrMsg is of form 0|1|Record Updated|78786.
        'we have to return only Record Updated part
        'if there is no message so the result will be 0|1||78676, and for this we
        'will return the message "NO RECORD CHANGED"
        Try
            Dim lstrMsg As String
            lstrMsg = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            ' A "NULL" segment, in any letter case, is replaced by a fixed message with a leading
            ' space.
            If lstrMsg.ToUpper = "NULL" Then
                lstrMsg = " NO RECORDS CHANGED"
            End If
            GetMessage = lstrMsg
        Catch exp As Exception
            GetMessage = ""
        End Try

    End Function
    ''' <summary>
    ''' Ordinal values 0 to 14 follow the same slot order as mstrSaveParameterNames, and SIZE
    ''' evaluates to 15.
    ''' </summary>
    Private Enum UserScreenFields
        USFID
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
        SIZE
    End Enum
    ''' <summary>
    ''' Ensures mobjSQLLiteScreensCon is open. It creates the connection on first use and reopens it
    ''' if closed. Any exception clears the field and returns False.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean
        Try
            'If Screen object is not nothing then that means connection to database Screens is already there.
            'Needs to create a connection only when it is nothing.
            If mobjSQLLiteScreensCon Is Nothing Then
                mobjSQLLiteScreensCon = New Finisar.SQLite.SQLiteConnection
                ' New=False opens an existing file in the startup folder rather than creating one.
                mobjSQLLiteScreensCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_SCREENS & ".db;New=False" & ";Synchronous=False"
                mobjSQLLiteScreensCon.Open()
            Else 'If the screens connection to Screens database is nt nothing then there may a possibility that the connection
                ' is closed.
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                'If the connection object is there and the connection is already open, then testing whether the right connection
                'is provided to Screens Object or not.
                If mobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    ' If the connection is still not open after the reopen attempt, it is dropped
                    ' and the method calls itself. That call takes the create branch and returns
                    ' its result.
                    mobjSQLLiteScreensCon = Nothing
                    ConnectToSQLLiteScreens = ConnectToSQLLiteScreens() 'If the connection is not opended due to connection lost then need to
                    ' reconnect so that to have correct connection object.
                    Exit Function
                End If
            End If
            ConnectToSQLLiteScreens = True
        Catch mobjException As Exception
            mobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function
End Class
