' Lets the user pick which columns a list screen shows, in what order and at what width, and then
' stores that choice. For the net-position screen, the rows come from the caller's live column
' headers, whose display order is read with the Win32 LVM_GETCOLUMN message, and they are written
' as one line to a per-user text file. For any other screen, the rows come from user-screen-field
' records fetched from the local database through LocalDb.ScreenSQL or from the server, and
' SaveData sends them back by the same route, as FetchNSaveToLDB selects. The caller must set
' ScreenId, the user, FetchNSaveToLDB, the connections and the header collection before Load or
' PersistInformation runs, because those read the fields directly. mobjRecordHelper holds the
' fetched records that the check rules, the width lookup and the save all read.
Imports RecordSplitter
Imports GUI.Constants
Imports MyColorConfiguration
Imports System.Reflection
Imports System.IO
Imports DataForStocks
Imports Utilities
Imports InheritedList.LocalDb
Imports SQLite.NET
Imports System.Data.SqlClient
Imports Constants
Public Class frmScreenFields

    ''' <summary>
    ''' InitializeComponentCustom runs after the designer call because it configures cboScreenName,
    ''' which exists only once InitializeComponent has built it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponentCustom()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Variables"
    ''' <summary>
    ''' A value of -1 means no screen, and LoadScreenFields and LoadFields then do nothing.
    ''' SCREEN_LIST_NETPOSITION switches the whole form to the column-header and text-file path.
    ''' </summary>
    Private mlngScreenId As Long
    ''' <summary>
    ''' Parallel to mstrFetchParameterValues and passed together with it to the fetch. Only slots 0
    ''' to 3 (user, mode, screen, default flag) are filled.
    ''' </summary>
    Private mstrFetchParameterNames(5) As String
    Private mstrFetchParameterValues(5) As String
    ''' <summary>
    ''' One name per stored record column. SaveData appends the row number to each name, so every
    ''' record in the request gets its own set of names.
    ''' </summary>
    Private mstrSaveParameterNames() As String
    ''' <summary>
    ''' Holds the records from the last fetch. Record 0 is a header, and records 1 to the count are
    ''' user screen fields. SaveData replaces it with the save reply at the end, so IsRemovable and
    ''' GetWidth see fetched data only before a save.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Incremented in LoadFields for each row checked on a normal, non-default load. SaveData sizes
    ''' its arrays by the larger of this and the current checked count, and sends emptied records
    ''' for the slots beyond the checked count.
    ''' </summary>
    Private mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Number of rows loaded into the list. It bounds the record scans in IsRemovable and GetWidth
    ''' and the copying of fetched values in SaveData.
    ''' </summary>
    Private mintNumberOfRecords As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Created on the first LoadFields with FetchNSaveToLDB set and reused afterwards, so
    ''' connections set later never reach it. The local save in SaveData relies on it having been
    ''' created.
    ''' </summary>
    Private mobjScreens As LocalDb.ScreenSQL
    Private mlngUserId As Long
    ''' <summary>
    ''' True reads and writes through the local database. False goes through GetDataFromServer.
    ''' </summary>
    Private mblnFetchNSaveToLDB As Boolean

    ''' <summary>
    ''' Set only while GetColumnListFrmFile fills the list. This lets mandatory net-position columns
    ''' start unchecked when their width is zero.
    ''' </summary>
    Private mblnIsLoading As Boolean = False
    ''' <summary>
    ''' Columns of another ListView whose layout is being edited. GetColumnListFrmFile and SaveData
    ''' query that view's handle for each column's display order.
    ''' </summary>
    Private mobjColunmHeaderColl As ListView.ColumnHeaderCollection

    'Below to be declared at Parent Level
    Private mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection

    ''' <summary>
    ''' Header texts of the net-position columns that the ItemCheck handler keeps checked. ItemCheck
    ''' compares them against the row text, so they must match the caller's column text exactly.
    ''' </summary>
    Private mobjMandatoryCols4NetPos As ArrayList

#End Region

#Region "Declarations For Setting List Column Order"
    ''' <summary>
    ''' LVM_GETCOLUMN fills an LV_COLUMN for one column index. With mask &amp;H20 (LVCF_ORDER), only
    ''' iOrder, the column's current left-to-right display position, is requested.
    ''' </summary>
    Private Const LVM_FIRST As Int32 = &H1000
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96

    ''' <summary>
    ''' The field order must match the Win32 LVCOLUMN layout, because SendMessage writes into this
    ''' structure by reference. Only mask and iOrder are read here.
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
    ''' Declared Auto so the Unicode or ANSI user32 entry and string marshalling follow the
    ''' platform. The structure passes ByRef so that iOrder comes back filled.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" ( _
        ByVal hWnd As IntPtr, _
        ByVal Message As Int32, _
        ByVal wParam As Int32, _
        ByRef objLVCOLUMN As LV_COLUMN) As Int32
#End Region

    ''' <summary>
    ''' Offsets of the stored columns within one record's block of the save arrays. A value's index
    ''' is row × NUMBER_OF_USERSCREENFIELD_PARAMETERS + offset.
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
    ''' Field indexes within each fetched record. SFId (4) and Width (12) equal USFSFID and
    ''' USFFIELD3, so a fetched record starts with the same columns that SaveData writes back,
    ''' followed by the display-only fields.
    ''' </summary>
    Private Enum UserScreenFieldsPosition
        SFId = 4
        Width = 12
        DisplayName = 15
        IsRemovable = 16
        IsDefault = 17
    End Enum

#Region "Public Properties"

    ''' <summary>
    ''' Also copies the provider's UserId, so setting UserId after this property overrides that
    ''' value.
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
    ''' Needed before Load for the net-position screen. Without it, GetColumnListFrmFile falls back
    ''' to the database or server load.
    ''' </summary>
    Public WriteOnly Property ColumnsForNetPosition() As ListView.ColumnHeaderCollection
        Set(ByVal Value As ListView.ColumnHeaderCollection)
            mobjColunmHeaderColl = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here. They are handed to LocalDb.ScreenSQL when LoadFields first creates it.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub

    ''' <summary>
    ''' Fills cboScreenName from ScreenId.txt in the startup folder. Each line has the form id,name.
    ''' Any read or parse error ends the load silently and keeps the entries already added. Entries
    ''' are appended without clearing, so every call adds the lines again.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim mstrOneRecord As String
        Dim mchrDelimiter As String = ","

        Dim fileReader As System.IO.StreamReader
        Dim mstrScreenIdScreenName() As String

        Try
            fileReader = New System.IO.StreamReader(Application.StartupPath + "\ScreenId.txt")
            ' A String is never DBNull, so the loop ends only when ReadLine returns Nothing at the
            ' end of the file, or when an exception occurs.
            Do While Not IsDBNull(mstrOneRecord)
                mstrOneRecord = fileReader.ReadLine()
                If mstrOneRecord Is Nothing Then
                    Exit Do
                End If
                ' Field 0 must parse as a Long, and field 1 is the display name. A line without a
                ' comma makes the (1) index throw, which stops the read at that line.
                mstrScreenIdScreenName = mstrOneRecord.Split(CType(mchrDelimiter, Char))
                cboScreenName.Items.Add(New ScreenIds(CLng(mstrScreenIdScreenName(0)), mstrScreenIdScreenName(1)))
            Loop
        Catch objException As Exception

        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Sub

    Private Sub InitializeComponentCustom()
        Me.cboScreenName.DisplayMember = "Text"
    End Sub

    ''' <summary>
    ''' The net-position screen is built from the caller's headers with its mandatory list ready.
    ''' Other screens load their records.
    ''' </summary>
    Private Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.mlngScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION Then
            mobjMandatoryCols4NetPos = New ArrayList()
            mobjMandatoryCols4NetPos.Add("Select")
            mobjMandatoryCols4NetPos.Add("Symbol")
            mobjMandatoryCols4NetPos.Add("CMP")
            mobjMandatoryCols4NetPos.Add("M2M+PL")
            mobjMandatoryCols4NetPos.Add("Del/Intra Day")
            mobjMandatoryCols4NetPos.Add("UserId")
            mobjMandatoryCols4NetPos.Add("Exch")
            mobjMandatoryCols4NetPos.Add("B. Qty")
            mobjMandatoryCols4NetPos.Add("S. Qty")
            mobjMandatoryCols4NetPos.Add("C/F Qty")
            mobjMandatoryCols4NetPos.Add("C/F Av Pr")
            mobjMandatoryCols4NetPos.Add("B. Val")
            mobjMandatoryCols4NetPos.Add("S. Val")

            ' IsLoading is used to avoid the mobjMandatoryCols4NetPos check in ItemCheck Event
            mblnIsLoading = True
            GetColumnListFrmFile()
            mblnIsLoading = False
        Else
            LoadScreenFields()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the save names and the screen combo, selects and locks the combo entry whose id
    ''' equals mlngScreenId, and loads that screen's rows. pblnSetToDefault asks the source for the
    ''' default layout instead of the user's saved one.
    ''' </summary>
    Private Sub LoadScreenFields(Optional ByVal pblnSetToDefault As Boolean = False)
        ' ReDim takes an upper bound, so the array holds NUMBER_OF_USERSCREENFIELD_PARAMETERS + 1
        ' slots. Slots 0 to 14 are named below.
        ReDim mstrSaveParameterNames(UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ReadScreenNames()

        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId
        mstrFetchParameterNames(3) = "SETDEFAULT"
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

        ' LoadFields runs only if ScreenId.txt lists this id. Otherwise the list stays empty and
        ' mobjRecordHelper keeps its earlier value.
        If mlngScreenId <> -1 Then
            Dim mobjScreenId As ScreenIds
            For Each mobjScreenId In cboScreenName.Items
                If mobjScreenId.ScreenId = mlngScreenId Then
                    cboScreenName.Text = mobjScreenId.ScreenName
                    cboScreenName.Enabled = False
                    LoadFields(pblnSetToDefault)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Takes the id of the combo entry whose name matches the typed text. The loop does not stop at
    ''' the first hit, so the last match wins. With no match, the previous mlngScreenId is kept.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mobjScreenId As ScreenIds
        For Each mobjScreenId In cboScreenName.Items
            If mobjScreenId.ScreenName = cboScreenName.Text Then
                mlngScreenId = mobjScreenId.ScreenId
            End If
        Next mobjScreenId

        LoadFields()
    End Sub


    ''' <summary>
    ''' Builds the net-position rows from mobjColunmHeaderColl rather than from a file. Row layout:
    ''' subitem 1 is the header text, 2 is its current display order and 3 is its width. Errors are
    ''' swallowed and leave a partial list.
    ''' </summary>
    Private Sub GetColumnListFrmFile()
        Dim blnSuccess As Boolean
        Dim objLvcol As frmScreenFields.LV_COLUMN
        Try
            If Not mobjColunmHeaderColl Is Nothing Then
                ReadScreenNames()
                Dim lobjScreen As ScreenIds
                For Each lobjScreen In Me.cboScreenName.Items
                    If lobjScreen.ScreenId = mlngScreenId Then
                        Me.cboScreenName.Text = lobjScreen.ScreenName
                        Me.cboScreenName.Enabled = False
                        Exit For
                    End If
                Next
                ' Optional CODE For Setting the Correct Column DisplayOrder
                objLvcol = New frmScreenFields.LV_COLUMN
                objLvcol.mask = &H20  'Position in column struct

                ' ListView.Clear also removes the columns, so the four columns are rebuilt. The Id
                ' and Width columns have zero width and only carry values for the save.
                lvwScreenFields.Items.Clear()
                lvwScreenFields.Clear()
                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
                lvwScreenFields.CheckBoxes = True
                lvwScreenFields.FullRowSelect = True

                Dim lobjLVItem As ColumnHeader
                For Each lobjLVItem In mobjColunmHeaderColl
                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(lobjLVItem.Text)
                    'Now Set the Order in the Column Structure
                    blnSuccess = frmScreenFields.SendMessage(lobjLVItem.ListView.Handle, LVM_GETCOLUMN, lobjLVItem.Index, objLvcol)
                    'And Use it value to set the display order in Listview
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(CStr(objLvcol.iOrder))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(CStr(lobjLVItem.Width))
                    ' A zero-width column is hidden in the source list, so it starts unchecked.
                    ' Any visible width starts checked.
                    If lobjLVItem.Width > 0 Then
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                    End If
                Next
                'Number of list items, used when saving them
                mintNumberOfRecords = mobjColunmHeaderColl.Count
            Else
                ' Without a header collection, this falls back to the record-based load.
                LoadScreenFields()
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line of name,order,width,flag| groups to &lt;startup&gt;\&lt;user
    ''' id&gt;\netpositioncollist.txt and returns a status text. Given Nothing, it reads the rows of
    ''' this form. Given headers, it reads their live order and width. A missing user folder makes
    ''' the FileStream throw, and the error text is returned.
    ''' </summary>
    Private Function SaveNetColumnListToFile(Optional ByRef pobjColumnHeader As ListView.ColumnHeaderCollection = Nothing) As String
        Dim strRetVal As String
        Dim mStrBuilder As System.Text.StringBuilder
        Dim lintCnt As Int32
        Dim strAppendStr As String
        Dim strFullPath As String
        Dim fsFile As FileStream
        Dim strWriter As StreamWriter
        Dim lblnSuccess As Boolean
        Dim lobjLvcol As frmScreenFields.LV_COLUMN
        Try
            strFullPath = Application.StartupPath & "\" & mlngUserId & "\netpositioncollist.txt"

            ' Deleting first means the Append-mode stream starts an empty file, so only the new
            ' line is kept.
            If System.IO.File.Exists(strFullPath) Then
                System.IO.File.Delete(strFullPath)
            End If
            fsFile = New FileStream(strFullPath, FileMode.Append, FileAccess.Write)
            strWriter = New StreamWriter(fsFile)
            mStrBuilder = New System.Text.StringBuilder
            'Save the list of columns shown in this form.
            If pobjColumnHeader Is Nothing Then
                ' btnSave has already replaced subitem 2 with the row index, so the order written
                ' is the row order set with Up and Down.
                For lintCnt = 0 To Me.lvwScreenFields.Items.Count - 1
                    mStrBuilder.Append(Me.lvwScreenFields.Items(lintCnt).SubItems(1).Text & ",")
                    mStrBuilder.Append(Me.lvwScreenFields.Items(lintCnt).SubItems(2).Text & ",")
                    If Me.lvwScreenFields.Items(lintCnt).Checked Then
                        'Use a default width when none is known
                        If Me.lvwScreenFields.Items(lintCnt).SubItems(3).Text = "0" Then
                            ' A checked column whose known width is 0 is shown again at 75. For
                            ' example, a checked "CMP" row with width 0 and order 3 writes
                            ' "CMP,3,75,1|".
                            mStrBuilder.Append("75" & ",")
                        Else
                            mStrBuilder.Append(Me.lvwScreenFields.Items(lintCnt).SubItems(3).Text & ",")
                        End If
                        strAppendStr = "1" & "|"

                    Else
                        mStrBuilder.Append("0" & ",")
                        strAppendStr = "0" & "|"
                    End If
                    mStrBuilder.Append(strAppendStr)

                Next
            Else
                'Save the column list of the given column headers
                lobjLvcol = New frmScreenFields.LV_COLUMN
                lobjLvcol.mask = &H20  'Position in column struct

                Dim objLVItem As ColumnHeader
                For Each objLVItem In pobjColumnHeader
                    mStrBuilder.Append(objLVItem.Text & ",")
                    'Now Set the Order in the Column Structure
                    lblnSuccess = frmScreenFields.SendMessage(objLVItem.ListView.Handle, LVM_GETCOLUMN, objLVItem.Index, lobjLvcol)
                    'And Use it value to set the display order in Listview
                    If objLVItem.Text.Trim().ToUpper().Equals("SELECT") = False Then
                        ' A column reporting display position 0 that is not Select is pushed to
                        ' the end. With 13 headers it is written with order 13, which leaves
                        ' position 0 to Select.
                        If lobjLvcol.iOrder <> 0 Then
                            mStrBuilder.Append(CStr(lobjLvcol.iOrder) & ",")
                        Else
                            mStrBuilder.Append(CStr(pobjColumnHeader.Count) & ",")
                        End If
                    Else
                        mStrBuilder.Append("0" + ",")
                    End If
                    mStrBuilder.Append(CStr(objLVItem.Width) & ",")
                    If objLVItem.Width > 0 Then
                        mStrBuilder.Append("1" & "|")
                    Else
                        mStrBuilder.Append("0" & "|")
                    End If
                Next
            End If

            strWriter.WriteLine(mStrBuilder.ToString())
            strWriter.Close()
            fsFile.Close()

            mStrBuilder.Length = 0

            strRetVal = "Successfully Saved"
        Catch objException As Exception
            strRetVal = "Unable to save column details"
        End Try

        Return strRetVal
    End Function

    ''' <summary>
    ''' Must be set before the form loads or PersistInformation runs, because both branch on it.
    ''' </summary>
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
    ''' Selects the local database (True) or the server (False) for both the fetch and the save.
    ''' </summary>
    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Fetches the screen's field records and fills the list, one row per record. Subitem 1 is the
    ''' display name, 2 the field id and 3 the stored width. The check state comes from the record
    ''' flags.
    ''' </summary>
    Private Sub LoadFields(Optional ByVal pblnSetToDefault As Boolean = False)
        Dim intLcount As Integer
        Dim mstrResponse As String

        If mlngScreenId = -1 Then
            Exit Sub
        End If
        ' The values line up with mstrFetchParameterNames by index. Slot 3 sends SETDEFAULT as Y
        ' or N.
        mstrFetchParameterValues(0) = CStr(mlngUserId)
        mstrFetchParameterValues(1) = CStr(ScreenConstants.MODE_THICK_CLIENT)
        mstrFetchParameterValues(2) = CStr(mlngScreenId)
        If (pblnSetToDefault) Then
            mstrFetchParameterValues(3) = "Y"
        Else
            mstrFetchParameterValues(3) = "N"
        End If
        If FetchNSaveToLDB Then
            If mobjScreens Is Nothing Then
                mobjScreens = New LocalDb.ScreenSQL(mlngUserId, CType(mlngScreenId, Int32), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
            End If
            mstrResponse = mobjScreens.GetPreEditUserScreenFields(pblnSetToDefault)
        Else
            mstrResponse = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
        End If
        ' RecordHelper splits the reply into records. Header record 0 carries an error code in
        ' field 0, a message in field 1 and the row count in field 2.
        mobjRecordHelper = New RecordHelper(mstrResponse)

        ' A positive code shows the source's message and leaves the current list untouched.
        If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
            System.Windows.Forms.MessageBox.Show(mobjRecordHelper.getField(0, 1), MY_TITLE, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Else
            lvwScreenFields.Items.Clear()
            lvwScreenFields.Clear()

            lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
            lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
            lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
            lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
            lvwScreenFields.CheckBoxes = True
            lvwScreenFields.FullRowSelect = True
            ' Records 1 to the count from header field 2 are the fields. A count of 0 leaves only
            ' the rebuilt empty columns.
            For intLcount = 1 To Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                lvwScreenFields.Items.Add("")
                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intLcount, UserScreenFieldsPosition.DisplayName))
                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intLcount, UserScreenFieldsPosition.SFId))
                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intLcount, UserScreenFieldsPosition.Width))
                ' A field is shown when it is a default field or cannot be removed. For example,
                ' IsDefault "N" with IsRemovable "N" is still checked.
                If (mobjRecordHelper.getField(intLcount, UserScreenFieldsPosition.IsDefault) = "Y" Or mobjRecordHelper.getField(intLcount, UserScreenFieldsPosition.IsRemovable) = "N") Then
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                    'Count the records that are shown
                    If pblnSetToDefault = False Then
                        mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                    End If
                Else
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                End If

            Next
            'Number of list items, used when saving them
            mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
        End If
    End Sub

    ''' <summary>
    ''' Builds one 15-column record per checked row, ordered as the checked rows appear, then saves
    ''' them to the local database or the server and returns the reply's message text. With
    ''' pobjColumnHeader, the position and width come from that live header instead of from the row
    ''' order and the stored width.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim lblnSuccess As Boolean
        Dim lintColCol As Integer
        Dim lintLCount As Integer
        Dim lintTotalItemsSelected As Integer
        Dim lintTotalFields As Integer

        Dim strParameterNames() As String
        Dim strParameterValues() As String
        Dim mstrResponse As String
        Dim objLVCOLUMN As frmScreenFields.LV_COLUMN
        'below is the code to set the order of the columns
        objLVCOLUMN = New frmScreenFields.LV_COLUMN
        objLVCOLUMN.mask = &H20  'Position in column struct
        ' Example with 15 parameters, 4 checked rows and 3 shown at load: ReDim(15 × 4 + 2) gives
        ' 63 slots, and the row count goes in slot 60.
        lintTotalFields = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        lintTotalItemsSelected = lvwScreenFields.CheckedItems.Count
        If lintTotalItemsSelected > mintNumberOfShowRecords Then
            ReDim strParameterNames(lintTotalFields * lintTotalItemsSelected + 2)
            ReDim strParameterValues(lintTotalFields * lintTotalItemsSelected + 2)
        Else
            ReDim strParameterNames(lintTotalFields * mintNumberOfShowRecords + 2)
            ReDim strParameterValues(lintTotalFields * mintNumberOfShowRecords + 2)
        End If

        For lintLCount = 0 To lvwScreenFields.CheckedIndices.Count - 1
            For lintColCol = 0 To lintTotalFields
                ' The name index follows the value index, and the row number is appended. For
                ' example, the position name for row 2 gets "2" added.
                strParameterNames(lintLCount * lintTotalFields + lintColCol) = mstrSaveParameterNames(lintColCol) & lintLCount
                If mintNumberOfRecords > lintLCount Then
                    ' Checked row k starts from the stored values of fetched record k + 1,
                    ' whatever field that record held. Existing record ids are therefore reused
                    ' slot by slot, and the fields below are overwritten to describe the checked
                    ' row.
                    strParameterValues(lintLCount * lintTotalFields + lintColCol) = mobjRecordHelper.getField(lintLCount + 1, lintColCol)
                End If
            Next lintColCol
            If lintLCount <= mintNumberOfRecords Then
                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFUSID) = mlngUserId
                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFModeId) = CStr(ScreenConstants.MODE_THICK_CLIENT)
                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFSCRID) = CStr(mlngScreenId)
                ' The position is the row's rank among the checked rows. Rows checked at list
                ' indexes 0, 2 and 5 are saved at positions 0, 1 and 2.
                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFPosition) = lintLCount
                ' Subitem 2 is the field id, so this looks up that field's stored width. It gives
                ' 0 when the id is not among the fetched records.
                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFFIELD3) = Me.GetWidth(Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintLCount)).SubItems(2).Text)
                ' An empty id marks a slot with no stored record. Its width is taken from the
                ' row's own Width subitem instead.
                If strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFID).Trim().Length = 0 Then
                    'To save the Width for the New Columns to be inserted to the UserScreenFields Table.
                    strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFFIELD3) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintLCount)).SubItems(3).Text
                End If
            End If
            ' Sets which field this slot now describes. Combined with slot reuse, this is how
            ' moving or checking rows changes the saved layout.
            strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFSFID) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintLCount)).SubItems(2).Text
            'below code is the code to set the order of the columns
            Dim strListViewItem As String
            strListViewItem = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintLCount)).SubItems(1).Text
            ' When headers are given, the matching column's display order and width replace the
            ' values above. A row with no name gets position 0 and width 10.
            If pobjColumnHeader Is Nothing = False Then
                If strListViewItem.Trim().Length <> 0 Then
                    Dim objLVItem As ColumnHeader
                    For Each objLVItem In pobjColumnHeader
                        If objLVItem.Text = strListViewItem Then
                            Try
                                lblnSuccess = frmScreenFields.SendMessage(objLVItem.ListView.Handle, LVM_GETCOLUMN, objLVItem.Index, objLVCOLUMN)
                                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFPosition) = objLVCOLUMN.iOrder
                                strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFFIELD3) = objLVItem.Width
                            Catch ex As Exception
                            End Try
                            Exit For
                        End If
                    Next
                Else
                    strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFPosition) = 0
                    strParameterValues(lintLCount * lintTotalFields + UserScreenFields.USFFIELD3) = 10
                End If
                ''Ended the code to set the order of the columns
            End If


        Next lintLCount
        ' Slots that were shown at load but are beyond the current checked count are sent empty
        ' except for the record id (column 0) and the column at lintTotalFields - 1. Example: 5
        ' shown and 3 checked sends slots 3 and 4, with those values from fetched records 4 and 5.
        For lintLCount = lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            For lintColCol = 0 To lintTotalFields
                strParameterNames(lintLCount * lintTotalFields + lintColCol) = mstrSaveParameterNames(lintColCol) & lintLCount
                strParameterValues(lintLCount * lintTotalFields + lintColCol) = ""
            Next lintColCol
            strParameterValues(lintLCount * lintTotalFields) = mobjRecordHelper.getField(lintLCount + 1, 0)
            strParameterValues(lintLCount * lintTotalFields + (lintTotalFields - 1)) = mobjRecordHelper.getField(lintLCount + 1, (lintTotalFields - 1))
        Next lintLCount

        ' The third-from-last slot carries the row count. It is the larger of the checked count
        ' and the count shown at load, matching the array size chosen above.
        strParameterNames(strParameterNames.Length - 3) = ScreenConstants.PARAMROWCOUNT
        If lintTotalItemsSelected > mintNumberOfShowRecords Then
            strParameterValues(strParameterNames.Length - 3) = lintTotalItemsSelected
        Else
            strParameterValues(strParameterNames.Length - 3) = mintNumberOfShowRecords
        End If

        If mblnFetchNSaveToLDB Then
            Try
                Dim mobjBuilder As System.Text.StringBuilder
                Dim mintIndex As Integer

                mobjBuilder = New System.Text.StringBuilder()
                ' Mirrors the reply header that LoadFields reads: field 0 code 0, field 1 empty,
                ' field 2 the checked count. The values follow as records.
                mobjBuilder.Append("0||")
                mobjBuilder.Append(lintTotalItemsSelected)
                mobjBuilder.Append("~")
                For mintIndex = 0 To strParameterValues.Length - 1
                    ' Every 15th value starts a new record with "~". Other values are separated by
                    ' "|". Values 0 to 14 form record 1 and value 15 opens record 2. This includes
                    ' the trailing row-count slot and the empty slots.
                    If mintIndex > 0 AndAlso mintIndex Mod 15 = 0 Then
                        mobjBuilder.Append("~")
                    Else
                        If mintIndex > 0 Then
                            mobjBuilder.Append("|")
                        End If
                    End If
                    mobjBuilder.Append(strParameterValues(mintIndex))
                Next
                Dim mobjRecBeanArry As ArrayList
                mobjRecBeanArry = New ArrayList()

                mobjScreens.SetPreEditUserScreenFields(mobjBuilder.ToString())
                mstrResponse = "0|Column Settings Successfully Saved"
            Catch objException As Exception
                mstrResponse = "1|Error while Saving to Local Database : " & objException.Message
            End Try
        Else
            ' The server receives the flat name and value arrays built above.
            mstrResponse = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, strParameterNames, strParameterValues, False, Nothing)
        End If

        ' Field (0, 1) of the reply is the message text. A parse failure returns the exception
        ' text instead.
        Try
            mobjRecordHelper = New RecordHelper(mstrResponse)
            mstrResponse = mobjRecordHelper.getField(0, 1)
        Catch objException As Exception
            mstrResponse = "Error while Saving to Local Database : " & objException.Message
        End Try
        Return mstrResponse
    End Function

    ''' <summary>
    ''' For net position, the row order is first written into subitem 2 and the file is saved. Other
    ''' screens save records. In both cases the form shows the result and closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mstrResponse As String
        Dim lintCnt As Integer
        If mlngScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION Then
            For lintCnt = 0 To Me.lvwScreenFields.Items.Count - 1
                Me.lvwScreenFields.Items(lintCnt).SubItems(2).Text = CStr(lintCnt)
            Next
            mstrResponse = SaveNetColumnListToFile(Nothing)
        Else
            mstrResponse = SaveData(Nothing)
            Dim mobjRecHelper As RecordHelper
            mobjRecHelper = New RecordHelper(mstrResponse)
            ' SaveData gives the reply's message text, which holds no "|", so it is field 0 whole.
            mstrResponse = mobjRecHelper.getField(0, 0)
        End If
        ' An empty result still reports success to the user.
        If mstrResponse Is Nothing OrElse mstrResponse.Trim().Length = 0 Then
            mstrResponse = " Saved Successfully"
        End If
        MessageBox.Show(mstrResponse, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enforces the check rules. For ordinary screens, non-removable fields cannot be unchecked. On
    ''' the net-position screen, mandatory columns cannot be unchecked except while the list is
    ''' being filled.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim mstrSFId As String

        If mlngScreenId <> ScreenConstants.SCREEN_LIST_NETPOSITION Then
            mstrSFId = lvwScreenFields.Items(e.Index).SubItems(2).Text
            ' IsRemovable gives False for an id it cannot find, so such rows are also kept
            ' checked.
            If IsRemovable(mstrSFId) = False Then
                If e.NewValue = CheckState.Unchecked Then
                    lvwScreenFields.Items(e.Index).Checked = True
                    e.NewValue = CheckState.Checked
                End If
            End If
        ElseIf mlngScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION Then
            ' Following IF condition checks if the FieldsPresent in MandatoyFieldArray should be made uncheck or not.
            mstrSFId = Me.lvwScreenFields.Items(e.Index).SubItems(1).Text
            ' Matches on the row's display text (subitem 1), the same text that the mandatory list
            ' holds.
            If mobjMandatoryCols4NetPos.Contains(mstrSFId) AndAlso mblnIsLoading = False Then
                e.NewValue = CheckState.Checked
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up the fetched record with this field id and returns True only when its IsRemovable
    ''' flag is "Y". The first match decides, and no match gives False.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim lintCnt As Integer
        Dim blnIsRemovable As Boolean
        For lintCnt = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(lintCnt, UserScreenFieldsPosition.SFId) = pstrFieldId Then
                If mobjRecordHelper.getField(lintCnt, UserScreenFieldsPosition.IsRemovable) = "Y" Then
                    blnIsRemovable = True
                    Exit For
                Else
                    blnIsRemovable = False
                    Exit For
                End If
            End If
        Next
        Return blnIsRemovable
    End Function

    ''' <summary>
    ''' Returns the stored width of the first fetched record with this field id, or 0 when none
    ''' matches. A non-numeric width makes CInt throw.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim lintCnt As Integer
        Dim lintWidth As Integer
        For lintCnt = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(lintCnt, UserScreenFieldsPosition.SFId) = pstrFieldId Then
                lintWidth = CInt(mobjRecordHelper.getField(lintCnt, UserScreenFieldsPosition.Width))
                Exit For
            End If
        Next
        Return lintWidth
    End Function

    ''' <summary>
    ''' Saves the layout of the caller's live columns without showing the form. Other screens reload
    ''' their records first, because SaveData needs mobjRecordHelper and the save names. Net
    ''' position writes the file straight from the headers.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim mstrMsg As String
        If Me.mlngScreenId <> ScreenConstants.SCREEN_LIST_NETPOSITION Then
            Try
                LoadScreenFields()
            Catch objExc As Exception
                Return "Some Error Occured while Loading ScreenFields"
            End Try
            mstrMsg = SaveData(pobjColumnHeader)
        Else
            mstrMsg = SaveNetColumnListToFile(pobjColumnHeader)
        End If

        Return mstrMsg
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the text between index 2 and the next "|". For "0|Saved|x" this is "Saved". "NULL"
    ''' becomes " NO RECORDS CHANGED". A reply without a second "|" gives a negative length, which
    ''' throws, and "" is returned.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Try
            Dim lstrMsg As String
            lstrMsg = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If (lstrMsg.ToUpper = "NULL") Then
                lstrMsg = " NO RECORDS CHANGED"
            End If
            Return lstrMsg
        Catch objException As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected row one place up by removing it and inserting it at index - 1, then
    ''' reselects it so repeated clicks keep moving the same row.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If lvwScreenFields.SelectedItems.Count > 0 Then
                ' Only rows at index 2 or later move, so this button never moves a row into
                ' position 0.
                If lvwScreenFields.SelectedItems(0).Index > 1 Then
                    Dim lvwItem As ListViewItem = lvwScreenFields.SelectedItems(0)
                    Dim intIndex As Integer
                    intIndex = lvwItem.Index
                    Me.lvwScreenFields.Items.Remove(lvwItem)
                    Me.lvwScreenFields.Items.Insert(intIndex - 1, lvwItem)
                    Me.lvwScreenFields.Items(intIndex - 1).Focused = True
                    Me.lvwScreenFields.Items(intIndex - 1).Selected = True
                End If
            End If
        Catch objEx As Exception
            MessageBox.Show("Exception while switching position." & objEx.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected row one place down and keeps it selected. The last row stays where it is.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If lvwScreenFields.SelectedItems.Count > 0 Then
                If lvwScreenFields.SelectedItems(0).Index <> Me.lvwScreenFields.Items.Count - 1 Then
                    Dim lvwItem As ListViewItem = lvwScreenFields.SelectedItems(0)
                    Dim intIndex As Integer
                    intIndex = lvwItem.Index
                    Me.lvwScreenFields.Items.Remove(lvwItem)
                    Me.lvwScreenFields.Items.Insert(intIndex + 1, lvwItem)
                    Me.lvwScreenFields.Items(intIndex + 1).Focused = True
                    Me.lvwScreenFields.Items(intIndex + 1).Selected = True
                End If
            End If
        Catch objEx As Exception
            MessageBox.Show("Exception while switching position." & objEx.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads with the default layout. For server data, the checked rows are then placed above the
    ''' unchecked ones.
    ''' </summary>
    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        lvwScreenFields.Clear()
        LoadScreenFields(True)
        If Not Me.mblnFetchNSaveToLDB Then
            RearrangeListViewColumnsBasedOnSelection()
        End If
    End Sub

    ''' <summary>
    ''' Stable partition of the rows: checked rows first, then unchecked ones, each keeping its
    ''' order. For example, A (checked), B, C (checked) becomes A, C, B.
    ''' </summary>
    Private Sub RearrangeListViewColumnsBasedOnSelection()
        Dim UpperList As ArrayList = New ArrayList, LowerList As ArrayList = New ArrayList
        Dim i As Integer, j As Integer
        For i = 0 To lvwScreenFields.Items.Count - 1
            If (lvwScreenFields.Items(i).Checked = True) Then
                UpperList.Add(lvwScreenFields.Items(i))
            Else
                LowerList.Add(lvwScreenFields.Items(i))
            End If
        Next
        lvwScreenFields.Items.Clear()
        For i = 0 To UpperList.Count - 1
            lvwScreenFields.Items.Add(CType(UpperList(i), ListViewItem))
        Next
        For j = 0 To LowerList.Count - 1
            lvwScreenFields.Items.Add(CType(LowerList(j), ListViewItem))
        Next
        UpperList = Nothing
        LowerList = Nothing
    End Sub
End Class
