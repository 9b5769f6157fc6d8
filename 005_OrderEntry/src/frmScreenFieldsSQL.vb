' A Windows Form that lets the user choose which fields of a screen are shown, by ticking rows in
' a list view, and saves that choice with each field's position and width. The screen list comes
' from ScreenId.txt. The field records come either from the server through GetDataForStocks or
' from a local store through LocalDb.ScreenSQL, depending on FetchNSaveToLDB. RecordHelper parses
' both, and its row 0 carries status, message and record count. Before loading, callers set
' DataForStocks or UserId, optionally ScreenId, and for local mode SetLocalDatabaseConnections.
' PersistInformation runs the same load, then saves using another ListView's column headers to
' capture display order and widths.
Imports System.Runtime.InteropServices
Imports Constants

Public Class frmScreenFieldsSQL

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()

    End Sub

#Region "PRIVATECONSTANT/ENUM DECLARATIONS"
    ''' <summary>
    ''' Lists the columns of one user-screen-field record in the same order as
    ''' mstrSaveParameterNames indices 0 to 14, so SIZE evaluates to 15, the per-record stride also
    ''' used when the local save string is built.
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
    'THESEPARAMETERNAMEAREATRANSFERREDTOSERVER

    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' Message ids passed to SendMessage are offsets from LVM_FIRST; only LVM_GETCOLUMN is sent, in
    ''' SaveData, to read a column's display order.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

#End Region

#Region "PRIVATEVARIABLES"
    ''' <summary>
    ''' Holds the screen whose fields are edited; -1 means no preset screen, and both
    ''' LoadScreenFields and LoadFields do nothing for that value.
    ''' </summary>
    Dim mlngScreenId As Long
    ''' <summary>
    ''' Filled in slots 0 to 2 with the user, mode and screen parameter names, paired by index with
    ''' mstrFetchParameterValues for the server fetch.
    ''' </summary>
    Dim mstrFetchParameterNames(4) As String
    Dim mstrFetchParameterValues(4) As String
    ''' <summary>
    ''' Sized and filled in LoadScreenFields; SaveData appends the row number to each name, so row
    ''' 2's screen id goes out as the screen-id name followed by 2.
    ''' </summary>
    Dim mstrSaveParameterNames() As String
    ''' <summary>
    ''' Holds the last parsed fetch result; SaveData, IsRemovable and GetWidth read records 1 to
    ''' mintNumberOfRecords from it by position, so it must come from LoadFields before a save.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Number of rows ticked when the fields were loaded; a save sends at least this many rows, so
    ''' rows that have since been unticked are still sent.
    ''' </summary>
    Dim mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Record count reported in row 0, field 2 of the fetch result; it bounds every record lookup.
    ''' </summary>
    Dim mintNumberOfRecords As Integer
    Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Created lazily in LoadFields and reset when another screen is picked, because it is built
    ''' for a single user and screen.
    ''' </summary>
    Dim mobjScreens As LocalDb.ScreenSQL
    Dim mlngUserId As Long
    ''' <summary>
    ''' True routes both loading and saving through the local store; False routes them through the
    ''' server calls of mobjGetDataForStocks.
    ''' </summary>
    Dim mblnFetchNSaveToLDB As Boolean
    ''' <summary>
    ''' Only references are kept; LoadFields hands them to LocalDb.ScreenSQL when it creates that
    ''' object.
    ''' </summary>
    Dim mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Dim mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection
#End Region

#Region "DATAMEMBERS"

    ''' <summary>
    ''' Sequential layout makes the fields marshal in declared order as the native list-view column
    ''' structure, so their order must not change; SaveData reads only iOrder back.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure

#End Region

    ''' <summary>
    ''' Auto lets the platform choose the ANSI or Unicode entry point and string marshaling; the
    ''' structure is passed ByRef so the native side can fill it.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    'FORPUBLISHER
    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            ' The user id is copied from the data object when one is given, and a later set of
            ' UserId overrides it.
            mobjGetDataForStocks = Value
            If Not mobjGetDataForStocks Is Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be called before LoadFields in local mode, because the store object captures these
    ''' connections when it is created.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub

    ''' <summary>
    ''' Fills the screen combo from lines of the form "id,name". Any exception, such as a missing
    ''' file or a non-numeric id, silently stops reading, and items added so far stay. The reader is
    ''' closed in Finally.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim strLine As String
        Dim strDelimit As String = ","
        Dim objReader As IO.StreamReader

        Try
            objReader = New IO.StreamReader(Application.StartupPath & "\ScreenId.txt")
            Dim strId() As String
            ' The loop only ends through Exit While, when ReadLine returns Nothing at end of file.
            While Not IsDBNull(strLine)
                strLine = objReader.ReadLine()
                If strLine Is Nothing Then Exit While
                strId = strLine.Split(strDelimit)
                ' Text after the first comma is the name; extra commas split the name and only its
                ' first part is kept.
                cboScreenName.Items.Add(New ScreenIdsSQL(CLng(strId(0)), strId(1)))
            End While

        Catch ex As Exception

        Finally
            If Not objReader Is Nothing Then
                objReader.Close()
                objReader = Nothing
            End If
        End Try

    End Sub

    Private Sub InitializeComponentCustom()
        cboScreenName.DisplayMember = "Text"
    End Sub

    Private Sub frmScreenFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadScreenFields()
    End Sub

    ''' <summary>
    ''' Runs on form load and from PersistInformation: it reads the screen list, builds the fetch
    ''' and save parameter names, and loads fields at once when a preset screen id is found in the
    ''' combo.
    ''' </summary>
    Private Sub LoadScreenFields()
        Dim objScreenId As ScreenIdsSQL

        ' The upper bound is the constant, so the array has one slot more than it; SaveData's
        ' column loops run 0 to that constant inclusive.
        ReDim mstrSaveParameterNames(UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ReadScreenNames()
        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId

        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId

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

        ' A preset screen is shown and locked so the user cannot switch screens; if the id is not
        ' in the file, nothing is loaded and both controls stay enabled.
        If mlngScreenId <> -1 Then
            For Each objScreenId In cboScreenName.Items
                If objScreenId.ScreenId = mlngScreenId Then
                    cboScreenName.Text = objScreenId.ScreenName
                    cboScreenName.Enabled = False
                    btnGetScreenFields.Enabled = False
                    LoadFields()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps the combo text back to a screen id and reloads the fields for it.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        Dim objScreenId As ScreenIdsSQL

        ' The loop does not stop at the first match, so the last item with that name wins; with no
        ' match the previous screen id stays.
        For Each objScreenId In cboScreenName.Items
            If objScreenId.ScreenName = cboScreenName.Text Then
                mlngScreenId = objScreenId.ScreenId
            End If
        Next

        ' Dropping the store object makes LoadFields build a new one for the newly chosen screen.
        mobjScreens = Nothing
        LoadFields()
    End Sub

    ''' <summary>
    ''' Set before the form loads to preselect and lock a screen; -1 leaves the choice to the user.
    ''' </summary>
    Public Property ScreenId() As Long
        Get
            ScreenId = mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            UserId = mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before loading, since LoadFields and SaveData both branch on it.
    ''' </summary>
    Public Property FetchNSaveToLDB() As Boolean
        Get
            FetchNSaveToLDB = mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Fetches the field records for mlngScreenId and rebuilds the list view. Row 0 holds status,
    ''' message and count. Records 1 to count supply field 15 as the shown name, 4 as id, 12 as
    ''' width, and 16 and 17 as flags.
    ''' </summary>
    Private Sub LoadFields()
        Dim strData As String
        Dim intCounter As Integer

        If mlngScreenId <> -1 Then
            ' Values match mstrFetchParameterNames by index: user, client mode, screen.
            mstrFetchParameterValues(0) = CStr(mlngUserId)

            mstrFetchParameterValues(1) = CStr(ScreenConstants.MODE_THICK_CLIENT)
            mstrFetchParameterValues(2) = CStr(mlngScreenId)

            If FetchNSaveToLDB Then
                ' The local store object is created once per screen with the user, the screen and the
                ' connections as they are at that moment, so SetLocalDatabaseConnections must be
                ' called first.
                If mobjScreens Is Nothing Then
                    mobjScreens = New LocalDb.ScreenSQL(mlngUserId, CInt(mlngScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                strData = mobjScreens.GetPreEditUserScreenFields
            Else
                strData = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If

            ' The same parsed result is kept for SaveData, which copies record values from it by
            ' row position.
            mobjRecordHelper = New RecordSplitter.RecordHelper(strData)

            ' A status above zero shows the message from field 1 and leaves the list as it was; a
            ' non-numeric status throws from Convert.ToInt16.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                lvwScreenFields.Items.Clear()
                ' Clear removes the columns as well as the items, so the four columns are rebuilt
                ' on every load.
                lvwScreenFields.Clear()
                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                ' Id and Width are zero-width hidden columns; SaveData, ItemCheck and GetWidth
                ' read them back as SubItems(2) and SubItems(3).
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)

                lvwScreenFields.CheckBoxes = True
                mintNumberOfShowRecords = 0
                For intCounter = 1 To Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 15))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 4))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCounter, 12))
                    ' A field starts ticked when field 17 is "Y" or field 16 is "N"; field 16 is
                    ' the flag IsRemovable tests, so fields that cannot be removed always start
                    ' ticked.
                    If mobjRecordHelper.getField(intCounter, 17) = "Y" Or mobjRecordHelper.getField(intCounter, 16) = "N" Then
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                    End If
                Next
                mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays, one block per ticked row followed by a row count, and
    ''' saves them locally or to the server. It returns the success text or the error message. Block
    ''' values start as copies of stored records and are then overwritten with the current user,
    ''' mode, screen, position, field id and width.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim blnResult As Boolean
        Dim intRowCounter As Integer
        Dim intNumberOfShowRecords As Integer
        Dim intColumnCounter As Integer
        Dim intRecordCounter As Integer
        Dim strParameterNames() As String
        Dim strParameterValues() As String
        Dim strData As String
        Dim lvcLVCOLUMN As LV_COLUMN
        Dim strFieldName As String
        Dim colFldHeader As ColumnHeader

        lvcLVCOLUMN = New LV_COLUMN
        lvcLVCOLUMN.mask = &H20

        intColumnCounter = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        ' The arrays are sized for whichever is larger, the rows ticked now or the rows ticked at
        ' load, so unticked rows still get a block.
        intNumberOfShowRecords = lvwScreenFields.CheckedItems.Count
        If intNumberOfShowRecords > mintNumberOfShowRecords Then
            ' With k rows and N the constant, the upper bound N*k+2 gives N*k+3 slots; rows use
            ' slots from 0, and slot N*k (Length-3) gets the row count.
            ReDim strParameterNames(((intColumnCounter * intNumberOfShowRecords) + 2))
            ReDim strParameterValues(((intColumnCounter * intNumberOfShowRecords) + 2))
        Else
            ReDim strParameterNames(((intColumnCounter * mintNumberOfShowRecords) + 2))
            ReDim strParameterValues(((intColumnCounter * mintNumberOfShowRecords) + 2))
        End If

        'STORING PARAMETER NAMES AND VALUES TO BE SENT TO SERVER
        For intRowCounter = 0 To lvwScreenFields.CheckedIndices.Count - 1
            ' Each row's block starts at row*N, and names get the row number appended so the
            ' receiver can tell rows apart.
            For intColumnCounter = 0 To UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
                strParameterNames(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intColumnCounter) = mstrSaveParameterNames(intColumnCounter) & intRowCounter
                If mintNumberOfRecords > intRowCounter Then
                    ' Values are copied from record row+1 by position, not from the record of the
                    ' ticked item; the field id in slot 4 is replaced below with the ticked item's
                    ' own id.
                    strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intColumnCounter) = mobjRecordHelper.getField(intRowCounter + 1, intColumnCounter)
                End If
            Next 'COLUMNS

            ' Slots 1, 2, 3 and 5 become user, mode, screen and the row's index among ticked
            ' items, and slot 12 becomes the stored width of the ticked field.
            If intRowCounter <= mintNumberOfRecords Then
                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 1) = CStr(mlngUserId)

                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 2) = CStr(ScreenConstants.MODE_THICK_CLIENT)
                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 3) = CStr(mlngScreenId)
                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 5) = intRowCounter
                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 12) = GetWidth(lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRowCounter)).SubItems(2).Text)
                ' A blank record id in slot 0 means the copied record gave no id, so the width
                ' falls back to the hidden Width column of the list item.
                If strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 0).Trim.Length = 0 Then
                    strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 12) = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRowCounter)).SubItems(3).Text
                End If
            End If
            ' Slot 4 always carries the id of the ticked item, taken from the hidden Id column.
            strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 4) = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRowCounter)).SubItems(2).Text

            strFieldName = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRowCounter)).SubItems(1).Text
            ' Only PersistInformation passes headers; for a plain save the position stays the
            ' ticked order and the width stays the stored one.
            If Not pobjColumnHeader Is Nothing Then
                For Each colFldHeader In pobjColumnHeader
                    If colFldHeader.Text = strFieldName Then

                        Try
                            ' The header is matched by text to the field's shown name; the native
                            ' column gives its display order after any drag, and the header gives
                            ' its width. Failures are swallowed, keeping the earlier values.
                            blnResult = SendMessage(colFldHeader.ListView.Handle, LVM_GETCOLUMN, colFldHeader.Index, lvcLVCOLUMN) <> 0
                            strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 5) = lvcLVCOLUMN.iOrder
                            strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + 12) = colFldHeader.Width
                        Catch ex As Exception
                        End Try

                        Exit For
                    End If
                Next
            End If


        Next

        ' Runs only when fewer rows are ticked than at load: each extra row is blank except slot
        ' 0, holding the id of record row+1, and the block's last slot, holding that record's
        ' field N-1.
        For intRowCounter = lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            For intColumnCounter = 0 To UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS

                strParameterNames(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intColumnCounter) = mstrSaveParameterNames(intColumnCounter) & intRowCounter
                strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intColumnCounter) = ""
            Next
            strParameterValues(intRowCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) = mobjRecordHelper.getField(intRowCounter + 1, 0)
            strParameterValues((intRowCounter + 1) * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS - 1) = mobjRecordHelper.getField(intRowCounter + 1, UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS - 1)
        Next

        ' The two slots after the row count get no name or value.
        strParameterNames(strParameterNames.Length - 3) = ScreenConstants.PARAMROWCOUNT
        If intNumberOfShowRecords > mintNumberOfShowRecords Then
            strParameterValues(strParameterNames.Length - 3) = intNumberOfShowRecords
        Else
            strParameterValues(strParameterNames.Length - 3) = mintNumberOfShowRecords
        End If

        If FetchNSaveToLDB Then
            Try
                Dim strBuilder As New Text.StringBuilder

                ' The local string mirrors the fetched layout: "0||count" as row 0 with status,
                ' empty message and count, then records separated by "~" and fields by "|". The
                ' count written is the rows ticked now.
                strBuilder.Append("0||")
                strBuilder.Append(intNumberOfShowRecords)
                strBuilder.Append("~")

                For intRecordCounter = 0 To strParameterValues.Length - 1
                    ' Every 15th value starts a new record with "~" instead of "|", so value 15
                    ' begins the second record.
                    If intRecordCounter > 0 AndAlso intRecordCounter Mod 15 = 0 Then
                        strBuilder.Append("~")
                    Else
                        If intRecordCounter > 0 Then
                            strBuilder.Append("|")
                        End If
                    End If
                    strBuilder.Append(strParameterValues(intRecordCounter))
                Next

                mobjScreens.SetPreEditUserScreenFields(strBuilder.ToString)
                strData = "0|Column Settings Successfully Saved"
            Catch ex As Exception
                strData = "1|Error while Saving to Local Database : " + ex.Message
            End Try
        Else
            ' Here the server interprets the paired names and values.
            strData = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, strParameterNames, strParameterValues, False, Nothing)
        End If

        Try
            'UPDATING DATA AFTER SAVING USERSCREEN DATA
            mobjRecordHelper = New RecordSplitter.RecordHelper(strData)
            ' On status above zero the message field is returned alone; otherwise the whole status
            ' string is returned, so a local save shows "0|Column Settings Successfully Saved".
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                strData = mobjRecordHelper.getField(0, 1)
            End If
        Catch ex As Exception
            strData = "Error while Saving to Local Database : " + ex.Message
        End Try

        Return strData
    End Function

    ''' <summary>
    ''' Saves without header data, shows the result and closes the form whether or not the save
    ''' succeeded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strData As String

        strData = SaveData(Nothing)
        MessageBox.Show(strData, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()
    End Sub
    ''' <summary>
    ''' Vetoes unticking: on most screens a field can be unticked only when IsRemovable allows it,
    ''' and on the three listed screen ids every change is forced back to ticked.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim strFieldId As String

        strFieldId = lvwScreenFields.Items(e.Index).SubItems(2).Text

        If mlngScreenId <> 5 AndAlso mlngScreenId <> 11 AndAlso mlngScreenId <> 86 Then
            If Not IsRemovable(strFieldId) And e.NewValue = CheckState.Unchecked Then
                lvwScreenFields.Items(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Looks up the record whose field 4 matches the id; only field 16 being "Y" allows removal.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim intRecordCounter As Integer

        ' Returns False when the id is not found among records 1 to count, and that blocks
        ' unchecking.
        For intRecordCounter = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intRecordCounter, 4) = pstrFieldId Then
                If mobjRecordHelper.getField(intRecordCounter, 16) = "Y" Then
                    IsRemovable = True
                    Exit For
                Else
                    IsRemovable = False
                    Exit For
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Width is record field 12 of the first record with the id; CInt throws when that field is not
    ''' numeric.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim intRecordCounter As Integer

        ' Returns 0 when no record from 1 to count has this id.
        For intRecordCounter = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intRecordCounter, 4) = pstrFieldId Then
                GetWidth = CInt(mobjRecordHelper.getField(intRecordCounter, 12))
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Reloads the records so the positional data SaveData reads is current, then saves with the
    ''' given headers so order and widths come from that ListView. A load failure returns a fixed
    ''' message and skips the save.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        'FUNCTION FORPUBLISHER
        Try
            LoadScreenFields()
        Catch ex As Exception
            Return "Some Error Occured while Loading ScreenFields"
        End Try

        Return SaveData(pobjColumnHeader)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the text between index 2 and the next "|", so "0|abc|x" gives "abc". "NULL" in any
    ''' case becomes " NO RECORDS CHANGED", and a string without a second "|" makes the length
    ''' negative, throws, and gives "".
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Try
            Dim strMessage As String = pstrMsg.Substring(2, _
                                                    pstrMsg.IndexOf("|", 2) - 2)
            If strMessage.ToUpper = "NULL" Then
                strMessage = " NO RECORDS CHANGED"
            End If
            Return strMessage
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Makes sure the screens connection is open. With no connection it opens the screens database
    ''' through LocalDbUtilitySQL, and otherwise it reopens a closed connection.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean

        Try
            If mobjSQLLiteScreensCon Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenDatabase(mobjSQLLiteScreensCon, Constants.General.DATABASE_SCREENS, False)
            Else
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                ' If it still is not open, the field is cleared and
                ' modMDI.ConnectToSQLExpressScreens is called.
                If mobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    mobjSQLLiteScreensCon = Nothing
                    modMDI.ConnectToSQLExpressScreens()
                End If
            End If
            ' True is returned even when the connection was dropped above; only an exception
            ' clears the field and returns False.
            Return True
        Catch ex As Exception
            mobjSQLLiteScreensCon = Nothing
            Return False
        End Try

    End Function

End Class
