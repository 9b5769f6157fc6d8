' Lets a user create or edit a multi-leg market watch: how many legs it has, which fields each leg
' shows, each leg's name, exchange and market, and which formula columns are added. Two paths
' share the form. When gblnMarketWatchLocal or mblnIsTemporaryMarketWatch is set, a
' MarketWatchController and MarketWatchLegInfo controls do the work. Otherwise server responses
' are walked record by record with a RecordHelper pointer, and the save is posted back as paired
' name and value arrays. Load picks the path and, in add mode, runs the leg-count handler so the
' per-leg groups exist before saving. A successful save raises MarketWatchUpdated, refreshes
' market watch combos on other open forms and closes the form.
Imports System.Windows.Forms
Imports LDB
Imports LDB.LocalMarketWatch
Imports RecordSplitter.RecordHelper
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports GUI
Imports GUI.FOCode
Imports MultiLegMW
Imports Finisar.SQLite
Imports Constants.MarketwatchConstants

Public Class frmMaintainArbritrageMarketWatch

#Region "Variable Declaration"
    ''' <summary>
    ''' Server-path per-leg controls, kept as parallel lists: entry n of this list and of the
    ''' exchange, market and name lists below all belong to leg n, because CreateListViews appends
    ''' to all four in the same step and getLegInfo reads them by the same index.
    ''' </summary>
    Private mListviewList As New ArrayList
    Private mCboExchangeList As New ArrayList
    Private mCboMarketList As New ArrayList
    Private mUpDownButtons As New ArrayList
    Private mTxtNameList As New ArrayList
    ''' <summary>
    ''' Header of the market watch being saved: filled from the pre-edit response, or created in
    ''' cmdSave_Click for a new watch; its lstrMWFIELD4 carries the per-leg "name^exchange^market"
    ''' entries joined by commas.
    ''' </summary>
    Private mobjMarketWatchParameter As MarketWatchParameter
    ''' <summary>
    ''' Leg fields already stored for the watch being edited, keyed "legIndex|fieldId" (for example
    ''' "1|25"); FillColumns checks the items found here and setMarketWatchField reuses their stored
    ''' id and position.
    ''' </summary>
    Private mHTobjMWFParam As New Hashtable
    ''' <summary>
    ''' Formula columns already chosen, keyed by formula id: the server path stores
    ''' MarketWatchFieldParameter values keyed by the FMId string, and the local path stores
    ''' MarketWatchField values keyed by FormulaID.
    ''' </summary>
    Private mHTobjMWFFormulaParam As New Hashtable
    ''' <summary>
    ''' Pre-add or pre-edit URL chosen by LoadMarketWatch and read by PRE_ADD_EDIT.
    ''' </summary>
    Private mURL As String = ""
    ''' <summary>
    ''' Parsed server response; the Fill and Save_PreEdit methods read it through a record pointer
    ''' that each caller passes along and advances; SaveData replaces it with the save response.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Zero means a new market watch and any positive value means editing that id; most branches in
    ''' the form test this. SaveData sets it from the server reply after a successful add.
    ''' </summary>
    Private mlngMarketWatchId As Long
    ''' <summary>
    ''' True only when Load finished without an exception.
    ''' </summary>
    Public mLoaded As Boolean

    ''' <summary>
    ''' Formula selections and deselections gathered by FormulaItemChecked and handed to the
    ''' controller by SaveDataLocal.
    ''' </summary>
    Private mobjFormulaCollection As MarketWatchFieldsCollection
    ''' <summary>
    ''' While zero, the next FormulaItemChecked call starts a new formula collection and raises this
    ''' to 1; SaveDataLocal resets it to zero. Its value also becomes the Position of each formula
    ''' field built there.
    ''' </summary>
    Private mintNoOfTimesMWCreated As Integer = 0

    ''' <summary>
    ''' Set by SaveData and SaveDataLocal; when true, cmdSave_Click offers to open the newly created
    ''' watch.
    ''' </summary>
    Private mblnAddMode As Boolean
    ''' <summary>
    ''' Forces the local path even when gblnMarketWatchLocal is off.
    ''' </summary>
    Private mblnIsTemporaryMarketWatch As Boolean
    ''' <summary>
    ''' Created only by LoadMarketWatchLocal, so it stays Nothing on the server path.
    ''' </summary>
    Private mobjMarketWatchController As MarketWatchController

    ''' <summary>
    ''' Raised with the market watch id after a save succeeds.
    ''' </summary>
    Public Event MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Private Class"

    ''' <summary>
    ''' String-only copy of a market watch header record, either read from a server record or built
    ''' for a new watch; the defaults below are what a new watch sends for segment, format, type and
    ''' admin.
    ''' </summary>
    Private Class MarketWatchParameter

        ''' <summary>
        ''' Column positions inside a header record. Reading SortFrequency at position 18 means the
        ''' record must have at least 19 fields. CreatedBy, CreatedAt, LastUpdatedBy and
        ''' LastUpdatedAt take up positions but are never read.
        ''' </summary>
        Enum FIELDS
            ID
            USID
            Name
            SegmentId
            Format
            CreatedBy
            CreatedAt
            LastUpdatedBy
            LastUpdatedAt
            FIELD1
            FIELD2
            FIELD3
            FIELD4
            ROWSTATE
            Type
            Admin
            NoOfLegs
            SortType
            SortFrequency
        End Enum

        Public lstrMWID As String = ""
        Public lstrMWUSID As String = ""
        Public lstrMWName As String = ""
        Public lstrMWSegmentId As String = "1"
        Public lstrMWFormat As String = "3"
        Public lstrMWFIELD1 As String = ""
        Public lstrMWFIELD2 As String = ""
        Public lstrMWFIELD3 As String = ""
        Public lstrMWFIELD4 As String = ""
        Public lstrMWROWSTATE As String = ""
        Public lstrMWType As String = "1"
        Public lstrMWAdmin As String = "N"
        Public lstrMWNoOfLegs As String = ""
        Public lstrMWSortType As String = ""
        Public lstrMWSortOrder As String = ""
        Public lstrMWSortFrequency As String = ""

        ''' <summary>
        ''' Copies the header columns by their FIELDS position; lstrMWSortOrder has no column here
        ''' and keeps its empty default.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)

            lstrMWID = pstrFields(FIELDS.ID)
            lstrMWUSID = pstrFields(FIELDS.USID)
            lstrMWName = pstrFields(FIELDS.Name)
            lstrMWSegmentId = pstrFields(FIELDS.SegmentId)
            lstrMWFormat = pstrFields(FIELDS.Format)

            lstrMWFIELD1 = pstrFields(FIELDS.FIELD1)
            lstrMWFIELD2 = pstrFields(FIELDS.FIELD2)
            lstrMWFIELD3 = pstrFields(FIELDS.FIELD3)
            lstrMWFIELD4 = pstrFields(FIELDS.FIELD4)
            lstrMWROWSTATE = pstrFields(FIELDS.ROWSTATE)

            lstrMWType = pstrFields(FIELDS.Type)
            lstrMWAdmin = pstrFields(FIELDS.Admin)
            lstrMWNoOfLegs = pstrFields(FIELDS.NoOfLegs)
            lstrMWSortType = pstrFields(FIELDS.SortType)
            lstrMWSortFrequency = pstrFields(FIELDS.SortFrequency)

        End Sub

        ''' <summary>
        ''' Header for a watch not yet saved: only name, leg count and user id are set, and every
        ''' other field keeps its initial value.
        ''' </summary>
        Public Sub New(ByVal pstrMWName As String, ByVal pstrMWNoOfLegs As String, Optional ByVal pstrMWUSID As String = "")

            lstrMWName = pstrMWName
            lstrMWUSID = pstrMWUSID
            lstrMWNoOfLegs = pstrMWNoOfLegs

        End Sub

    End Class

    ''' <summary>
    ''' One column of a market watch, either a leg field or a formula, held as strings ready to be
    ''' posted as parameters; the "0" defaults are what an unset field, leg, formula id or position
    ''' sends.
    ''' </summary>
    Private Class MarketWatchFieldParameter

        Public lstrMWFID As String = ""
        Public lstrMWFFieldId As String = "0"
        Public lstrMWFLegId As String = "0"
        Public lstrMWFFMId As String = "0"
        Public lstrMWFSortSequence As String = ""
        Public lstrMWFSortOrder As String = ""
        Public lstrMWFPosition As String = "0"
        Public lstrMWFFIELD1 As String = ""
        Public lstrMWFFIELD2 As String = ""
        Public lstrMWFFIELD3 As String = ""
        Public lstrMWFFIELD4 As String = ""
        Public lstrMWFROWSTATE As String = ""
        Public lstrDisplayName As String = ""
        Public lstrIsRemovable As String = ""
        Public lstrName As String = ""
        Public lstrForumlaText As String = ""
        Public lstrNoOfLegsInFormula As String = ""

        ''' <summary>
        ''' Column positions inside a field record; the record constructor reads up to
        ''' MaxVariableToSet (position 10), so it needs at least 11 fields.
        ''' </summary>
        Enum FIELDS
            ID
            ROWSTATE
            LegId
            Position
            FieldId
            DisplayName
            IsRemovable
            FMId
            Name
            ForumlaText
            MaxVariableToSet
            size
        End Enum

        ''' <summary>
        ''' Builds the parameter from a pre-edit field record; an empty lstrForumlaText is what
        ''' Save_PreEdit_AMWF_Parms uses to tell a leg field from a formula column.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)
            lstrMWFID = pstrFields(FIELDS.ID)
            lstrMWFROWSTATE = pstrFields(FIELDS.ROWSTATE)
            lstrMWFLegId = pstrFields(FIELDS.LegId)
            lstrMWFPosition = pstrFields(FIELDS.Position)
            lstrMWFFieldId = pstrFields(FIELDS.FieldId)
            lstrDisplayName = pstrFields(FIELDS.DisplayName)
            lstrIsRemovable = pstrFields(FIELDS.IsRemovable)
            lstrMWFFMId = pstrFields(FIELDS.FMId)
            lstrName = pstrFields(FIELDS.Name)
            lstrForumlaText = pstrFields(FIELDS.ForumlaText)
            lstrNoOfLegsInFormula = pstrFields(FIELDS.MaxVariableToSet)
        End Sub

        ''' <summary>
        ''' A Nothing leg id marks a formula column: the id goes into lstrMWFFMId and the leg
        ''' becomes "0". Any other leg id marks a leg field, so the id goes into lstrMWFFieldId.
        ''' setMarketWatchField passes Nothing for formula list items and the leg index for leg list
        ''' items.
        ''' </summary>
        Public Sub New(ByVal pstrMWFFieldId As String, ByVal pstrMWFLegId As String, ByVal pstrDisplayName As String)
            If pstrMWFLegId Is Nothing Then
                lstrMWFFMId = pstrMWFFieldId
                lstrMWFLegId = 0
            Else
                lstrMWFFieldId = pstrMWFFieldId
                lstrMWFLegId = pstrMWFLegId
            End If
            lstrDisplayName = pstrDisplayName
        End Sub

    End Class

    ''' <summary>
    ''' One leg parsed from a Field4 string such as "Near^1^2". Field4Details gives the piece
    ''' positions: name 0, exchange id 1, market id 2.
    ''' </summary>
    Public Class Field4
        Public Name As String = ""
        Public MarketId, ExchangeId As Integer

        Enum Field4Details
            Name = 0
            MarketId = 2
            ExchangeId = 1
        End Enum
    End Class

#End Region

    ''' <summary>
    ''' Set before the form loads; zero opens the form in add mode.
    ''' </summary>
    Public Property MarketWatchId() As Long
        Get
            Return mlngMarketWatchId
        End Get
        Set(ByVal Value As Long)
            mlngMarketWatchId = Value
        End Set
    End Property

    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnIsTemporaryMarketWatch
        End Get
        Set(ByVal Value As Boolean)
            mblnIsTemporaryMarketWatch = Value
        End Set
    End Property


    ''' <summary>
    ''' Leg count changed: rejects non-numeric or negative text and treats 0 as one leg. The local
    ''' path updates the controller's leg count before asking it to regenerate its field list, then
    ''' drops formula selections collected so far and rebuilds the leg controls and a fresh formula
    ''' collection. Load also calls this with Nothing arguments to build the first layout of a new
    ''' watch.
    ''' </summary>
    Private Sub txtNoOfLegs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOfLegs.LostFocus
        If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
            If (Not IsNumeric(txtNoOfLegs.Text)) OrElse CInt(txtNoOfLegs.Text) < 0 Then
                MessageBox.Show("Please Insert Numric Value")
                Return
            End If
            If CDbl(txtNoOfLegs.Text) = 0 Then txtNoOfLegs.Text = "1"
            cmdSave.Enabled = True

            ' The controller must hold the new leg count before GenerateMWFieldList runs, and the
            ' formula table is cleared before CreateListViewsLocal refills the formula list from
            ' it.
            mobjMarketWatchController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
            mobjMarketWatchController.GenerateMWFieldList()
            mHTobjMWFFormulaParam.Clear()
            CreateListViewsLocal(Integer.Parse(txtNoOfLegs.Text))
            mobjFormulaCollection = New MarketWatchFieldsCollection
            cmdSave.Enabled = True
        Else

            If (Not IsNumeric(txtNoOfLegs.Text)) OrElse CInt(txtNoOfLegs.Text) < 0 Then
                MessageBox.Show("Please Insert Numeric Value")
                Return
            End If
            If CDbl(txtNoOfLegs.Text) = 0 Then txtNoOfLegs.Text = "1"
            cmdSave.Enabled = True
            ' Record pointer 0 means each leg list is filled from the field block at the start of
            ' the pre-add response, whose first record carries the field count.
            CreateListViews(0)
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds the target list from the last character of the sender's name: a generated checkbox
    ''' named chkMarkUnmarkAll plus "1" selects mListviewList(1), while the designer checkbox, whose
    ''' name ends in a letter, selects the formula list. Only that one final character is read.
    ''' </summary>
    Private Sub chkMarkUnmarkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarkUnmarkAll.CheckedChanged
        Dim mlstrI As Short
        Dim mchkState As CheckState

        Dim mlstrIndex As String = CStr(sender.Name)
        mlstrIndex = mlstrIndex.Substring(mlstrIndex.Length - 1)
        Dim mlstrvwColumns As ListView

        If IsNumeric(mlstrIndex) Then
            mlstrvwColumns = CType(mListviewList.Item(CInt(mlstrIndex)), ListView)
        Else
            mlstrvwColumns = lvwFormulaColumns
        End If

        ' Indeterminate is folded into Unchecked so every item gets a definite state. Each item
        ' change below still passes through that list's ItemCheck handler, which can force an item
        ' back on or record a formula change.
        If sender.CheckState = CheckState.Checked Then
            mchkState = CheckState.Checked
        Else
            mchkState = CheckState.Unchecked
        End If
        sender.CheckState = mchkState
        For mlstrI = 0 To CShort(mlstrvwColumns.Items.Count - 1)
            ' CheckState converts to Boolean here: Checked (1) gives True and Unchecked (0) gives
            ' False.
            mlstrvwColumns.Items.Item(mlstrI).Checked = mchkState
        Next
    End Sub

    'Displays a message if the selected formula is
    'not applicable to the current market watch number of legs
    Private Sub lvwFormulaColumns_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim mobjItem As ListViewItem = sender.Items(e.Index)

        If CInt(mobjItem.Text) > CInt(txtNoOfLegs.Text) Then
            MessageBox.Show("This Formula Supports Minimum " & mobjItem.Text & " Legs.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.NewValue = False
        End If
    End Sub

    ''' <summary>
    ''' Leg list items are forced to stay checked unless their first column, the leg id text,
    ''' compares numerically equal to 1; only those items can be cleared.
    ''' </summary>
    Private Sub lvwColumns_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim mobjItem As ListViewItem = sender.Items(e.Index)
        If mobjItem.Text <> 1 Then e.NewValue = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The numeric key filter is attached before loading so the leg count box only takes digits on
    ''' both paths. Any load failure disables Save, makes Cancel the Enter-key button and reports
    ''' the message, leaving mLoaded false.
    ''' </summary>
    Private Sub frmMaintainArbritrageMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            AddHandler txtNoOfLegs.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                LoadMarketWatchLocal()
            ElseIf Not gblnMarketWatchLocal Then
                LoadMarketWatch()
            End If
            mLoaded = True
        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = Me.cmdCancel
            mLoaded = False
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' A new watch has no leg groups yet, so the leg-count handler runs once here to build them
        ' from the current leg count text; it is skipped when loading failed.
        If mlngMarketWatchId = 0 AndAlso mLoaded Then
            txtNoOfLegs_LostFocus(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Walks the pre-add or pre-edit response with one record pointer. Every reader gets the
    ''' pointer and returns it moved past the block it consumed. In edit mode the order is status,
    ''' header, field status, stored field records, the per-leg field block and then the formula
    ''' block.
    ''' </summary>
    Private Function LoadMarketWatch()
        Try
            If mlngMarketWatchId > 0 Then
                mURL = URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH
            Else
                mURL = URL_PRE_ADD_ARBITRAGE_MARKET_WATCH
            End If

            ' PRE_ADD_EDIT throws unless record 0 reports status 0, so the status test that
            ' follows is true whenever it is reached.
            PRE_ADD_EDIT()
            Dim minti As Short
            minti = 0
            If mlngMarketWatchId > 0 Then
                Dim mintNoOfFieldsInMarketWatch As Short

                If CDbl(mobjRecordHelper.getField(minti, 0)) = 0 Then
                    minti = minti + 1
                    ' Record 1 is the header. For example, the pointer goes 0 to 1 for the header,
                    ' then 2 for the field status record.
                    Save_PreEdit_AMW_Parms(minti)
                End If
                minti = minti + 1

                ' The field status record's third column is the count of stored field records that
                ' follow. With a count of 5 at record 2, records 3 to 7 are loaded and the pointer
                ' ends at 8, where the per-leg field block starts.
                If CDbl(mobjRecordHelper.getField(minti, 0)) = 0 Then
                    mintNoOfFieldsInMarketWatch = CShort(mobjRecordHelper.getField(minti, 2))
                    minti = minti + 1

                    ' Both tables are emptied before the stored fields are sorted into them, so a
                    ' reload never mixes in the previous watch.
                    mHTobjMWFParam.Clear()
                    mHTobjMWFFormulaParam.Clear()
                    Dim mintTemp As Short
                    For mintTemp = 0 To mintNoOfFieldsInMarketWatch - 1
                        Save_PreEdit_AMWF_Parms(minti)
                        minti += 1
                    Next
                End If

                txtMWName.Text = mobjMarketWatchParameter.lstrMWName
                txtNoOfLegs.Text = mobjMarketWatchParameter.lstrMWNoOfLegs
                ' The leg count of a saved watch is fixed; the per-leg lists are built now from
                ' the header's NoOfLegs.
                txtNoOfLegs.Enabled = False
                minti = CreateListViews(minti)

                '-- look for formula data if any

                minti = FillFormulaColumns(minti)

            Else
                ' Add mode: record 0's third column counts the field records that follow it, so
                ' the formula block starts one past that count. For example, a count of 12 sends
                ' the formula reader to record 13. The leg lists are built later from record 0 by
                ' the leg-count handler.
                Dim mintTemp As Object
                mintTemp = CDbl(mobjRecordHelper.getField(minti, 2)) + 1
                minti = FillFormulaColumns(mintTemp)
            End If

            ' The special-character filter on the name box is attached only on the server path.
            AddHandler txtMWName.KeyPress, AddressOf UtilityKeyEvents.TextBox_SpecialCustom_KeyPress

        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = Me.cmdCancel
            ' The message is prefixed with the method name and rethrown for the Load handler to
            ' report.
            Throw New Exception("LoadMarketWatch : " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Asks the server for the pre-add or pre-edit data of the current id and user and keeps the
    ''' parsed reply in mobjRecordHelper. Only the ID and USID slots of the five-slot arrays are
    ''' filled; the other three stay Nothing.
    ''' </summary>
    Public Sub PRE_ADD_EDIT()

        Dim mstrParameterNames(4), mstrParameterValues(4) As String

        mstrParameterNames(MarketWatchParameter.FIELDS.ID) = Constants.MarketWatchBean.f_Id
        mstrParameterNames(MarketWatchParameter.FIELDS.USID) = Constants.MarketWatchBean.f_UsId

        mstrParameterValues(MarketWatchParameter.FIELDS.ID) = mlngMarketWatchId
        mstrParameterValues(MarketWatchParameter.FIELDS.USID) = modMDI.gobjUtilityLoginDetails.UserLoginId

        Dim mstrResponseString As String
        mstrResponseString = GetDataFromServer(mURL, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(mstrResponseString)
        ' A non-zero first column of record 0 means failure, and its second column is the server's
        ' message.
        If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
            Throw New Exception("PRE_ADD_EDIT : " & mobjRecordHelper.getField(0, 1))
        End If

    End Sub

    ''' <summary>
    ''' Reads the header from the given record; the pointer is not advanced here, so the caller
    ''' moves it on.
    ''' </summary>
    Public Function Save_PreEdit_AMW_Parms(ByRef pintRecordPointer As Short)
        mobjMarketWatchParameter = New MarketWatchParameter(mobjRecordHelper.getRecord(pintRecordPointer))
    End Function

    ''' <summary>
    ''' Sorts one stored field record: an empty formula text makes it a leg field keyed
    ''' "legId|fieldId" (for example "0|25"), otherwise it is a formula keyed by its FMId.
    ''' Hashtable.Add throws on a repeated key, so the response must not repeat a leg and field pair
    ''' or a formula id.
    ''' </summary>
    Public Function Save_PreEdit_AMWF_Parms(ByRef pintRecordPointer As Short)

        Dim lMarketWatchFieldParameter As New MarketWatchFieldParameter(mobjRecordHelper.getRecord(pintRecordPointer))
        If lMarketWatchFieldParameter.lstrForumlaText = "" Then
            mHTobjMWFParam.Add(lMarketWatchFieldParameter.lstrMWFLegId & "|" & lMarketWatchFieldParameter.lstrMWFFieldId, lMarketWatchFieldParameter)
        Else
            mHTobjMWFFormulaParam.Add(lMarketWatchFieldParameter.lstrMWFFMId, lMarketWatchFieldParameter)
        End If
    End Function


    ''' <summary>
    ''' Rebuilds the formula list from the formula block at the given pointer and returns the
    ''' pointer just past that block. Removing the handler before adding it keeps exactly one
    ''' FormulaItemChecked attached however many times this runs.
    ''' </summary>
    Public Function FillFormulaColumns(ByVal pintRecordPointer As Short) As Short
        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        lvwFormulaColumns.Clear()
        ' Three columns: the item text, then the field id at SubItems(1) and the FMId at
        ' SubItems(2); the handlers and setMarketWatchField read the sub-items by these positions.
        lvwFormulaColumns.Columns.Add("", 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True

        ' The block's first record gives the count, and the loop reads the records that follow it.
        ' For example, a pointer of 13 with a count of 4 reads records 14 to 17 and returns 18.
        Dim mintNoOfFieldsInMarketWatch As Short = CShort(mobjRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer = pintRecordPointer + 1

        ' The count is turned into the end index so the loop can compare against the moving
        ' pointer.
        mintNoOfFieldsInMarketWatch = mintNoOfFieldsInMarketWatch + pintRecordPointer
        Dim mstrDisplayName, mstrFieldId, mstrFMId As String
        Do While pintRecordPointer < mintNoOfFieldsInMarketWatch

            lvwFormulaColumns.Items.Add("")

            mstrFMId = mobjRecordHelper.getField(pintRecordPointer, 0)
            mstrFieldId = mobjRecordHelper.getField(pintRecordPointer, 1)
            mstrDisplayName = mobjRecordHelper.getField(pintRecordPointer, 3)

            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).Text = mstrDisplayName
            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).SubItems.Add(mstrFieldId)
            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).SubItems.Add(mstrFMId)

            ' In edit mode a formula is shown checked when its FMId was among the stored formulas;
            ' setting Checked here raises ItemCheck, so FormulaItemChecked already runs during
            ' loading.
            If mlngMarketWatchId > 0 Then

                Dim objMarketWatchFieldParameter As MarketWatchFieldParameter = CType(mHTobjMWFFormulaParam.Item(mstrFMId), MarketWatchFieldParameter)
                If Not IsNothing(objMarketWatchFieldParameter) Then
                    lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If
            pintRecordPointer = pintRecordPointer + 1
        Loop
        ' Setting chkShowFormulas also runs its CheckedChanged handler, which resizes the leg
        ' panel. With no formulas both the panel and its checkbox are hidden.
        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True
        Else
            pnlFormula.Visible = False
            chkShowFormulas.Visible = False
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If

        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Local counterpart of FillFormulaColumns: lists the formulas returned by
    ''' FormulaLocal.GetFormulas for the user's back-office id. The item text is the formula's leg
    ''' count, SubItems(1) its name and SubItems(2) its id, which are the positions
    ''' FormulaItemChecked reads.
    ''' </summary>
    Public Function FillFormulaColumnsLocal()
        Dim mintTemp As Integer
        Dim mobjFormulas As ArrayList
        Dim mFormulaData As FormulaData
        Dim mobjLocalFormula As New FormulaLocal(, modMDI.gobjUtilityLoginDetails.UserId)
        mobjFormulas = FormulaLocal.GetFormulas(, modMDI.gobjUtilityLoginDetails.UserBackOfficeId)

        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Enabled = True
        lvwFormulaColumns.Columns.Add("", 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True
        For mintTemp = 0 To mobjFormulas.Count - 1
            lvwFormulaColumns.Items.Add("")
            mFormulaData = CType(mobjFormulas.Item(mintTemp), FormulaData)
            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).Text = mFormulaData.NoOfLegs
            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).SubItems.Add(mFormulaData.FormulaName)
            lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).SubItems.Add(mFormulaData.Id)
            ' In edit mode a formula is checked when CreateListViewsLocal put its id into the
            ' formula table from the controller's selected fields.
            If mlngMarketWatchId > 0 Then
                Dim objMarketWatchField As MarketWatchField = CType(mHTobjMWFFormulaParam.Item(mFormulaData.Id), MarketWatchField)
                If Not objMarketWatchField Is Nothing Then
                    lvwFormulaColumns.Items.Item(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If
        Next
        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True
        Else
            pnlFormula.Visible = False
            chkShowFormulas.Visible = False
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If
    End Function

    ''' <summary>
    ''' Records one formula check change on the local path. A formula needing more legs than the
    ''' watch has is refused and stays unchecked; for example a 3-leg formula on a 2-leg watch is
    ''' rejected. Otherwise a MarketWatchField with leg 0 is built for the formula and queued in
    ''' mobjFormulaCollection.
    ''' </summary>
    Private Sub FormulaItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' The collection is created lazily on the first change after a load or a local save, when
        ' the counter is zero.
        If mintNoOfTimesMWCreated = 0 Then
            mobjFormulaCollection = New MarketWatchFieldsCollection
            mintNoOfTimesMWCreated = mintNoOfTimesMWCreated + 1
        End If
        Dim mintNoOfLegs As Integer
        Dim mstrDisplayName As String
        Dim mintFormulaID As Integer

        mintNoOfLegs = CInt(lvwFormulaColumns.Items.Item(e.Index).SubItems(0).Text)
        mstrDisplayName = lvwFormulaColumns.Items.Item(e.Index).SubItems(1).Text
        mintFormulaID = CInt(lvwFormulaColumns.Items.Item(e.Index).SubItems(2).Text)

        ' The leg count text is compared numerically with the formula's leg count.
        If (mintNoOfLegs > txtNoOfLegs.Text) Then
            MessageBox.Show("Formula " & mstrDisplayName & " can only be applied to  " & mintNoOfLegs & " Legged MarketWatch", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.NewValue = False
        Else
            Dim mobjMarketWatchField As New MarketWatchField
            mobjMarketWatchField.LegId = 0
            mobjMarketWatchField.MarketWatchType = 0
            mobjMarketWatchField.Field3 = 80
            mobjMarketWatchField.MarketWatchId = mlngMarketWatchId
            mobjMarketWatchField.Position = mintNoOfTimesMWCreated
            mobjMarketWatchField.Removeable = False
            mobjMarketWatchField.DefaultField = True
            mobjMarketWatchField.DisplayName = mstrDisplayName

            mobjMarketWatchField.Name = mstrDisplayName
            mobjMarketWatchField.FormulaID = mintFormulaID

            ' A newly checked formula is queued once; the table lookup stops a second check of the
            ' same formula from adding a duplicate.
            If e.NewValue = CheckState.Checked Then
                mobjMarketWatchField.Selected = True
                If Not mHTobjMWFFormulaParam.Contains(mobjMarketWatchField.FormulaID) Then
                    mHTobjMWFFormulaParam.Add(mobjMarketWatchField.FormulaID, mobjMarketWatchField)
                    mobjFormulaCollection.Add(mobjMarketWatchField)
                End If
            Else
                ' Unchecking a formula that is in the table marks the stored entry unselected and
                ' queues an unselected copy that carries the stored Id, so the save can tell which
                ' saved formula to drop.
                If mHTobjMWFFormulaParam.Contains(mobjMarketWatchField.FormulaID) Then
                    CType(mHTobjMWFFormulaParam(mobjMarketWatchField.FormulaID), MarketWatchField).Selected = False
                    mobjMarketWatchField.Selected = False
                    mobjMarketWatchField.Id = CType(mHTobjMWFFormulaParam(mobjMarketWatchField.FormulaID), MarketWatchField).Id
                    mobjFormulaCollection.Add(mobjMarketWatchField)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills one leg list from the field block at the pointer and returns the pointer past it. Each
    ''' record gives the field id in column 0, leg id in column 2 and display name in column 3, and
    ''' the leg id becomes the item text. Selected fields are inserted at the top in their block
    ''' order and the rest are appended, so fields A unselected, B and C selected end up ordered B,
    ''' C, A. The list's ItemCheck handler is attached only after this runs, so these initial checks
    ''' are not intercepted.
    ''' </summary>
    Private Function FillColumns(ByRef pobjListView As ListView, ByVal pintRecordPointer As Short) As Short

        pobjListView.Clear()
        pobjListView.Columns.Add("HH", 20, HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, HorizontalAlignment.Left)
        pobjListView.CheckBoxes = True

        Dim mintNoOfFieldsInMarketWatch As Short = CShort(mobjRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer = pintRecordPointer + 1

        Dim lintCheckedItemsIndex As Integer = 0
        Dim mintTemp As Integer
        Dim mstrDisplayName, mstrFieldId, mstrLegId, mstrName As String
        For mintTemp = 0 To mintNoOfFieldsInMarketWatch - 1
            mstrFieldId = mobjRecordHelper.getField(pintRecordPointer, 0)
            mstrLegId = mobjRecordHelper.getField(pintRecordPointer, 2)
            mstrDisplayName = mobjRecordHelper.getField(pintRecordPointer, 3)

            ' Edit mode: a field counts as selected when "legIndex|fieldId" is in the stored-field
            ' table, with the leg index taken from the last character of the list name
            ' (lvwColumns1 gives "1"). Lists whose name does not end in a digit get no items in
            ' edit mode.
            If mlngMarketWatchId > 0 Then
                mstrName = pobjListView.Name
                mstrName = mstrName.Substring(mstrName.Length - 1)
                If IsNumeric(mstrName) Then
                    Dim lMarketWatchFieldParameter As MarketWatchFieldParameter = CType(mHTobjMWFParam.Item(mstrName & "|" & mstrFieldId), MarketWatchFieldParameter)
                    If Not IsNothing(lMarketWatchFieldParameter) Then
                        Dim lListViewItem As New ListViewItem
                        lListViewItem.Text = mstrLegId
                        lListViewItem.SubItems.Add(mstrDisplayName)
                        lListViewItem.SubItems.Add(mstrFieldId)
                        pobjListView.Items.Insert(lintCheckedItemsIndex, lListViewItem)
                        pobjListView.Items.Item(lintCheckedItemsIndex).Checked = True
                        lintCheckedItemsIndex = lintCheckedItemsIndex + 1
                    Else
                        pobjListView.Items.Add("")
                        pobjListView.Items.Item(pobjListView.Items.Count - 1).Text = mstrLegId
                        pobjListView.Items.Item(pobjListView.Items.Count - 1).SubItems.Add(mstrDisplayName)
                        pobjListView.Items.Item(pobjListView.Items.Count - 1).SubItems.Add(mstrFieldId)
                    End If
                End If
            Else
                ' Add mode: column 4 equal to "1" marks a field the server wants selected by
                ' default.
                If mobjRecordHelper.getField(pintRecordPointer, 4) = "1" Then
                    Dim lListViewItem As New ListViewItem
                    lListViewItem.Text = mstrLegId
                    lListViewItem.SubItems.Add(mstrDisplayName)
                    lListViewItem.SubItems.Add(mstrFieldId)
                    pobjListView.Items.Insert(lintCheckedItemsIndex, lListViewItem)
                    pobjListView.Items.Item(lintCheckedItemsIndex).Checked = True
                    lintCheckedItemsIndex = lintCheckedItemsIndex + 1
                Else
                    pobjListView.Items.Add("")
                    pobjListView.Items.Item(pobjListView.Items.Count - 1).Text = mstrLegId
                    pobjListView.Items.Item(pobjListView.Items.Count - 1).SubItems.Add(mstrDisplayName)
                    pobjListView.Items.Item(pobjListView.Items.Count - 1).SubItems.Add(mstrFieldId)
                End If
            End If
            pintRecordPointer = pintRecordPointer + 1
        Next
        lintCheckedItemsIndex = 0

        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Saves through whichever path Load chose. The local branch always leaves after its own
    ''' handling. The server branch first checks the name, the leg count (a non-numeric count throws
    ''' and is reported by the outer catch) and each leg's name through getLegInfo's sentinel
    ''' strings. It then fills the header, calls SaveData and, on success, refreshes other forms,
    ''' raises the event and closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim mblnCreate As Boolean
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mblnCreate = SaveDataLocal()
                If mblnCreate Then
                    RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                    MessageBox.Show("Market Watch Successfully saved.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If mblnAddMode Then
                        If MessageBox.Show("Do you want to open this Market Watch", gstrMyTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            Dim objfrmListMW As New frmListMarketWatch
                            ' Opens the new watch with the controller's market watch id and name.
                            objfrmListMW.OpenMarketWatch(mobjMarketWatchController.MarketWatch.Id, mobjMarketWatchController.MarketWatch.Name.Trim)
                            objfrmListMW = Nothing
                        End If

                        ' Updates Combos in Masterpage & MultipleMW
                        Try

                            ' Each form's combo is refreshed only when the lookup returns an
                            ' instance; any error here is swallowed so that the save already done
                            ' is still reported and the form still closes.
                            Dim lo_frmMasters As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                            Dim lo_frmMultipleMW As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))

                            If Not lo_frmMasters Is Nothing Then
                                lo_frmMasters.FillMarketWatchCombo()
                            End If

                            If Not lo_frmMultipleMW Is Nothing Then
                                lo_frmMultipleMW.FillMarketWatchCombo()
                            End If

                            lo_frmMultipleMW = Nothing
                            lo_frmMasters = Nothing

                        Catch ex As Exception
                        End Try

                    End If
                    Me.Close()
                End If
                Exit Sub
            End If

            If txtMWName.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter a valid Marketwatch Name", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If CInt(txtNoOfLegs.Text.Trim) < 1 Then
                MessageBox.Show("Please enter a valid Leg, It should be more then 0", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim mstrField4 As String
            mstrField4 = getLegInfo()
            If mstrField4.Trim.ToUpper = "ERROR".Trim Then
                MessageBox.Show("Please Specify the Name Of Each Leg.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf mstrField4.Trim.ToUpper = "CONSTRAINT".Trim Then
                MessageBox.Show("Please Select A Exchange.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A new watch gets a fresh header carrying the user id; an edited watch keeps its
            ' loaded header, so id, sort settings and other columns are sent back unchanged.
            If mobjMarketWatchParameter Is Nothing Then
                mobjMarketWatchParameter = New MarketWatchParameter(txtMWName.Text.Trim, txtNoOfLegs.Text.Trim, gobjUtilityLoginDetails.UserId)
            Else
                mobjMarketWatchParameter.lstrMWName = txtMWName.Text.Trim
                mobjMarketWatchParameter.lstrMWNoOfLegs = txtNoOfLegs.Text.Trim
            End If

            mobjMarketWatchParameter.lstrMWFIELD4 = mstrField4

            mblnCreate = SaveData()

            If mblnCreate Then

                Try
                    Dim lo_frmMasters As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    Dim lo_frmMultipleMW As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))

                    If Not lo_frmMasters Is Nothing Then
                        lo_frmMasters.FillMarketWatchCombo()
                    End If

                    If Not lo_frmMultipleMW Is Nothing Then
                        lo_frmMultipleMW.FillMarketWatchCombo()
                    End If

                    lo_frmMultipleMW = Nothing
                    lo_frmMasters = Nothing

                Catch ex As Exception
                    ' Supress Error.
                End Try

                ' SaveData has already stored the new id in mlngMarketWatchId for an add, so the
                ' event and the open prompt use the saved id.
                RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                If mblnAddMode Then
                    If MessageBox.Show("Do you want to open this Market Watch", gstrMyTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        Dim objfrmListMW As New frmListMarketWatch
                        objfrmListMW.OpenMarketWatch(mlngMarketWatchId, mobjMarketWatchParameter.lstrMWName)
                        objfrmListMW = Nothing
                    End If
                End If

                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the header parameter names; SetMW_ParameterValues must append values in exactly this
    ''' order, because names and values are later paired by index. Twelve names always, plus Id and
    ''' the three sort names when editing.
    ''' </summary>
    Private Function SetMW_ParameterName(ByRef pstrArrMWParameterNames As ArrayList)

        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_UsId)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Name)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SegmentId)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Format)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_NoOfLegs)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Type)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Admin)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field1)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field2)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field3)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field4)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_RowState)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Id)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortType)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortOrder)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortFrequency)
        End If
    End Function

    ''' <summary>
    ''' Values in the same order as SetMW_ParameterName, including the same four edit-only extras.
    ''' </summary>
    Private Function SetMW_ParameterValues(ByRef pstrArrMWParameterValues As ArrayList)

        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWUSID)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWName)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSegmentId)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFormat)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWNoOfLegs)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWType)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWAdmin)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD1)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD2)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD3)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD4)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWROWSTATE)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWID)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortType)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortOrder)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortFrequency)
        End If
    End Function

    ''' <summary>
    ''' Appends nine names per field, plus three more when editing, each suffixed with the field
    ''' index; for index 2 the first name is f_FieldId followed by "2".
    ''' </summary>
    Private Function SetMWField_ParameterNames(ByRef pstrArrMWFieldParameterNames As ArrayList, ByVal pintNoOfTimes As Short)

        Dim mintcntr As Short
        For mintcntr = 0 To pintNoOfTimes - 1

            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_FieldId & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_LegId & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_FMId & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Position & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field1 & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field2 & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field3 & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field4 & mintcntr.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_RowState & mintcntr.ToString)
            If mlngMarketWatchId > 0 Then
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_SortOrder & mintcntr.ToString)
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_SortSequence & mintcntr.ToString)
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Id & mintcntr.ToString)
            End If
        Next

    End Function

    ''' <summary>
    ''' Values for the names above, in the same per-field order. Nothing entries are skipped, and
    ''' setMarketWatchField drops every Nothing before returning, so each index yields values and
    ''' the lists stay aligned with the names.
    ''' </summary>
    Private Function SetMWField_ParameterValues(ByRef pstrArrMWFieldParameterValues As ArrayList, ByRef pobjMarketWatchFieldParameter() As MarketWatchFieldParameter)

        Dim mintcntr As Short
        For mintcntr = 0 To pobjMarketWatchFieldParameter.Length - 1
            If Not pobjMarketWatchFieldParameter(mintcntr) Is Nothing Then
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFieldId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFLegId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFMId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFPosition)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFIELD1)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFIELD2)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFIELD3)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFFIELD4)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFROWSTATE)
                If mlngMarketWatchId > 0 Then
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFSortOrder)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFSortSequence)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(mintcntr).lstrMWFID)
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Builds the ordered list of columns to send, from checked formula items first and then
    ''' checked leg items in list order. Columns already stored keep their stored position, new ones
    ''' go after the highest stored position, and the gaps are then closed. For example, stored
    ''' fields at positions 0 and 3 plus one new field give [X0, -, -, X3, New], which is compacted
    ''' to X0, X3, New with positions 0, 1 and 2.
    ''' </summary>
    Private Function setMarketWatchField() As MarketWatchFieldParameter()

        Dim k, l, count As Short
        Dim mintFields As Integer
        Dim mintNoOfLegs As Integer
        Dim mobjMarketWatchField As MarketWatchFieldParameter
        Dim mobjLvwColumns As ListView
        Dim mstrDisplayName As String
        Dim mstrFieldId As String

        Dim marLinear As New ArrayList
        Dim marFormula As New ArrayList
        k = 0 : count = 0
        ' l tracks the highest stored position seen; -1 means no stored column was found.
        l = -1
        For mintFields = 0 To lvwFormulaColumns.Items.Count - 1
            If lvwFormulaColumns.Items(mintFields).Checked = True Then
                mstrFieldId = lvwFormulaColumns.Items(mintFields).SubItems(2).Text
                mstrDisplayName = lvwFormulaColumns.Items(mintFields).SubItems(1).Text
                mintNoOfLegs = CInt(lvwFormulaColumns.Items(mintFields).SubItems(0).Text)
                ' Formula items are matched on their id in SubItems(2) against the table keyed by
                ' FMId.
                mobjMarketWatchField = CType(mHTobjMWFFormulaParam.Item(mstrFieldId.ToString), MarketWatchFieldParameter)
                If mobjMarketWatchField Is Nothing Then
                    marLinear.Add(New MarketWatchFieldParameter(mstrFieldId, Nothing, mstrDisplayName))
                Else
                    If l < (CDbl(mobjMarketWatchField.lstrMWFPosition)) Then l = CShort(mobjMarketWatchField.lstrMWFPosition)
                    marFormula.Add(mobjMarketWatchField)
                End If
                k = k + 1
            End If
        Next

        For count = 0 To mListviewList.Count - 1
            mobjLvwColumns = CType(mListviewList(count), ListView)
            For mintFields = 0 To mobjLvwColumns.Items.Count - 1
                If mobjLvwColumns.Items(mintFields).Checked = True Then
                    mstrFieldId = mobjLvwColumns.Items(mintFields).SubItems(2).Text
                    mstrDisplayName = mobjLvwColumns.Items(mintFields).SubItems(1).Text
                    ' Leg items are matched on "legIndex|fieldId", the same key
                    ' Save_PreEdit_AMWF_Parms built.
                    mobjMarketWatchField = CType(mHTobjMWFParam.Item(count.ToString & "|" & mstrFieldId), MarketWatchFieldParameter)
                    If mobjMarketWatchField Is Nothing Then
                        ' The leg index is passed as the leg id; since it is not Nothing, the
                        ' constructor treats the item as a leg field.
                        marLinear.Add(New MarketWatchFieldParameter(mstrFieldId, count, mstrDisplayName))
                    Else
                        If l < (CDbl(mobjMarketWatchField.lstrMWFPosition)) Then l = CShort(mobjMarketWatchField.lstrMWFPosition)
                        marFormula.Add(mobjMarketWatchField)
                    End If
                    k = k + 1
                End If
            Next
        Next
        Dim ln As Short
        ln = marLinear.Count
        Dim al As New ArrayList
        ' Placeholders are made for positions 0 to l, and each stored column replaces the
        ' placeholder at its stored position, so the list length stays l + 1.
        If l <> -1 Then
            For mintFields = 0 To l
                al.Add(Nothing)
            Next
            'Place formula at prescribed position
            For mintFields = 0 To l
                If marFormula.Count <= mintFields Then
                    Exit For
                Else
                    mobjMarketWatchField = CType(marFormula(mintFields), MarketWatchFieldParameter)
                    al.RemoveAt(CInt(mobjMarketWatchField.lstrMWFPosition))
                    al.Insert(CInt(mobjMarketWatchField.lstrMWFPosition), mobjMarketWatchField)
                End If
            Next

        Else
            l = -1
        End If
        'add Linear Item in each blank space 
        For mintFields = 0 To ln - 1
            mobjMarketWatchField = CType(marLinear(mintFields), MarketWatchFieldParameter)
            l = l + 1 : mobjMarketWatchField.lstrMWFPosition = l
            al.Insert(l, mobjMarketWatchField)
        Next
        'Removing the empty positions in market watch
        For mintFields = al.Count - 1 To 0 Step -1
            If al.Item(mintFields) Is Nothing Then
                al.RemoveAt(mintFields)
            End If
        Next
        ' Positions are renumbered 0 to n-1 so the posted positions have no gaps.
        For mintFields = 0 To al.Count - 1
            mobjMarketWatchField = CType(al(mintFields), MarketWatchFieldParameter)
            mobjMarketWatchField.lstrMWFPosition = mintFields
        Next
        Return CType(al.ToArray(GetType(MarketWatchFieldParameter)), MarketWatchFieldParameter())
    End Function

    ''' <summary>
    ''' Builds the Field4 string for the server path: each leg becomes "name^exchangeId^marketId",
    ''' and legs are joined by commas, so legs L1 and L2 on exchange id 1 and market id 2 give
    ''' "L1^1^2,L2^1^2". An empty leg name is allowed only when there is a single leg, otherwise
    ''' "ERROR" is returned. A name of "NULL" in any case is sent as empty. CreateListViews parses
    ''' this same format back.
    ''' </summary>
    Private Function getLegInfo() As String

        Dim mlstrTxtName As String = ""
        Dim mlstrExchange As String = ""
        Dim mlstrMarket As String = ""
        Dim mlstrMessgae As String

        Dim mintCtrl As Short
        For mintCtrl = 0 To mListviewList.Count - 1
            If mintCtrl <> 0 Then
                mlstrMessgae = mlstrMessgae + ","
            End If
            mlstrTxtName = CType(mTxtNameList.Item(mintCtrl), TextBox).Text
            mlstrExchange = gobjUtilityEMS.GetExchangeId(mCboExchangeList.Item(mintCtrl))
            mlstrMarket = gobjUtilityEMS.GetMarketId(mCboMarketList(mintCtrl))

            If mlstrTxtName = "" Then
                If mTxtNameList.Count = 1 Then
                Else
                    Return "ERROR"
                End If
            Else
                If mlstrTxtName.Trim.ToUpper = "NULL" Then mlstrTxtName = ""
            End If

            mlstrMessgae = mlstrMessgae + mlstrTxtName
            mlstrMessgae = mlstrMessgae + "^" + mlstrExchange
            mlstrMessgae = mlstrMessgae + "^" + mlstrMarket
        Next

        Return mlstrMessgae

    End Function

    ''' <summary>
    ''' Counts the columns to send: every leg must have at least one checked field, and the error
    ''' names the leg by its zero-based index, so the first leg is "leg number 0". For example, 3
    ''' and 4 checked leg fields plus 2 checked formulas give 9; these are the same checked items
    ''' setMarketWatchField collects.
    ''' </summary>
    Private Function getNoOfFildsToSend() As Short
        Dim mintCount As Short
        Dim mlstrvw As ListView
        Dim mintnoOfFieldsToSend As Short
        For mintCount = 0 To mListviewList.Count - 1
            mlstrvw = CType(mListviewList(mintCount), ListView)

            If mlstrvw.CheckedItems.Count = 0 Then
                Throw New Exception("Please select fields in leg number " & mintCount)
            Else
                mintnoOfFieldsToSend = mintnoOfFieldsToSend + mlstrvw.CheckedItems.Count
            End If
        Next
        mintnoOfFieldsToSend = mintnoOfFieldsToSend + lvwFormulaColumns.CheckedItems.Count
        Return mintnoOfFieldsToSend
    End Function

    ''' <summary>
    ''' Posts the header, the field count and the ordered columns to the add or edit URL. On a zero
    ''' status the global market watch collection is updated from record 1 (column 0 id, column 2
    ''' name): an existing entry with that id is renamed, otherwise a new type-1 entry is added, the
    ''' id is remembered and the global count rises. A non-zero status shows the server's message
    ''' and returns False. A missing leg selection throws out to cmdSave_Click.
    ''' </summary>
    Public Function SaveData() As Boolean

        Dim marParamNames As New ArrayList
        Dim marParamValues As New ArrayList

        SetMW_ParameterName(marParamNames)
        SetMW_ParameterValues(marParamValues)

        Dim mintNoOfFieldsToSend As Short
        mintNoOfFieldsToSend = getNoOfFildsToSend()

        marParamNames.Add(Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS)
        marParamValues.Add(mintNoOfFieldsToSend.ToString())

        Dim marKetWatchFieldParameter() As MarketWatchFieldParameter
        marKetWatchFieldParameter = setMarketWatchField()

        SetMWField_ParameterNames(marParamNames, CShort(marKetWatchFieldParameter.Length))
        SetMWField_ParameterValues(marParamValues, marKetWatchFieldParameter)

        ' Two empty name and value pairs are appended to the end of the parameters.
        marParamNames.Add("")
        marParamValues.Add("")
        marParamNames.Add("")
        marParamValues.Add("")

        Dim mstrResponseString As String
        Dim mstrParamName(), mstrParamValue(), mstrURL As String

        ' An id of zero selects the add URL and marks add mode, which cmdSave_Click uses to offer
        ' opening the new watch.
        If mlngMarketWatchId > 0 Then
            mstrURL = URL_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            mstrURL = URL_ADD_ARBITRAGE_MARKET_WATCH
            mblnAddMode = True
        End If

        mstrParamName = CType(marParamNames.ToArray(GetType(String)), String())
        mstrParamValue = CType(marParamValues.ToArray(GetType(String)), String())

        mstrResponseString = GetDataFromServer(mstrURL, mstrParamName, mstrParamValue, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(mstrResponseString)

        Dim lo_RecordHelper As RecordSplitter.RecordHelper
        lo_RecordHelper = New RecordSplitter.RecordHelper(mstrResponseString)

        If CDbl(lo_RecordHelper.getField(0, 0)) = 0 Then

            Dim blnExists As Boolean
            blnExists = False

            For Each lo_MarketWatchList As LDB.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                If CDbl(lo_RecordHelper.getField(1, 0)) = lo_MarketWatchList.Id Then
                    blnExists = True
                    lo_MarketWatchList.Name = lo_RecordHelper.getField(1, 2)
                End If
            Next

            If blnExists = False Then

                Dim lo_MarketWatchAdd As LDB.LocalMarketWatch.MarketWatch
                lo_MarketWatchAdd = New LDB.LocalMarketWatch.MarketWatch

                lo_MarketWatchAdd.Id = CInt(lo_RecordHelper.getField(1, 0))
                lo_MarketWatchAdd.Name = lo_RecordHelper.getField(1, 2)
                lo_MarketWatchAdd.Type = 1

                gobjMarketWatchColl.Add(lo_MarketWatchAdd)

                mlngMarketWatchId = CType(lo_RecordHelper.getField(1, 0), Long)
                gintNumberOfMarketWatch = gintNumberOfMarketWatch + 1

            End If  ' End Condition (If blnExists=False)

            MessageBox.Show("Market watch is successfully saved", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return True
        Else

            MessageBox.Show(lo_RecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return False

        End If

    End Function

    ''' <summary>
    ''' Brings the number of server-path leg groups in line with the leg count text and returns the
    ''' record pointer past the leg field block, or 0 when nothing was added or an error was shown.
    ''' Surplus groups are removed by the digit their control names end in. New groups are created
    ''' for the missing indices, prefilled from the header's Field4, filled from the same field
    ''' block and appended to the four parallel lists together.
    ''' </summary>
    Public Function CreateListViews(ByVal pintRecordPointer As Short) As Short

        Dim lstrCount As Short = CShort(CInt((txtNoOfLegs.Text)))
        Dim lintLeft As Short

        Dim lstrFormatedCoutrolName As String

        Dim mobjControl As Object

        Try
            Dim mintretval As Short
            ' Already the right number of groups: nothing is rebuilt and the function returns 0.
            If mListviewList.Count = lstrCount Then
                Exit Function
            ElseIf mListviewList.Count > lstrCount Then
                '--- Code to dispose of actual objects

                Dim mobjControlColl As New ArrayList

                For Each mobjControl In plnListView.Controls
                    If Not mobjControl Is Nothing Then
                        If mobjControl.GetType Is GetType(cmpCheckbox) Or _
                                mobjControl.GetType Is GetType(cmpTextbox) Or _
                                mobjControl.GetType Is GetType(cmpCombobox) Or _
                                mobjControl.GetType Is GetType(cmpLabel) Or _
                                mobjControl.GetType Is GetType(ListView) Then

                            ' Generated controls end their name with the leg index, so the last
                            ' character is compared with the new count; going from 4 legs to 2
                            ' removes every control ending in 2 or 3. Designer controls, whose
                            ' names end in a letter, are left alone.
                            lstrFormatedCoutrolName = mobjControl.Name.ToString.Trim.Substring(mobjControl.Name.ToString.Length - 1)

                            If IsNumeric(lstrFormatedCoutrolName) Then
                                If CInt(lstrFormatedCoutrolName) >= lstrCount Then
                                    mobjControlColl.Add(mobjControl)
                                End If
                            End If
                        End If
                    End If
                Next

                Dim mintIndex As Short
                For mintIndex = 0 To mobjControlColl.Count - 1
                    mobjControl = mobjControlColl(mintIndex)
                    If mobjControl.GetType Is GetType(ListView) Then
                        ' Each removed control is also dropped from its parallel list, so the
                        ' lists keep one entry per remaining leg.
                        mListviewList.Remove(mobjControl)
                    ElseIf mobjControl.GetType Is GetType(cmpCombobox) Then
                        Try
                            mCboExchangeList.Remove(mobjControl)
                        Catch
                        End Try
                        Try
                            mCboMarketList.Remove(mobjControl)
                        Catch
                        End Try
                    ElseIf mobjControl.GetType Is GetType(cmpTextbox) Then
                        mTxtNameList.Remove(mobjControl)
                    End If
                    plnListView.Controls.Remove(mobjControl)
                Next
            Else
                If mListviewList.Count = 0 Then
                    ' The first group starts at the formula panel's left edge and later groups
                    ' follow the right edge of the last list.
                    lintLeft = pnlFormula.Left
                Else
                    Dim mobjListview As ListView = CType(mListviewList(mListviewList.Count - 1), ListView)
                    lintLeft = mobjListview.Left + mobjListview.Width
                End If
            End If

            If mListviewList.Count < lstrCount Then

                '--- Code to add new dynamic objects
                Dim marrowList() As String
                Dim marFieldList() As String
                If Not mobjMarketWatchParameter Is Nothing Then
                    ' Field4 of a loaded header gives one comma-separated entry per leg; a new
                    ' watch has no header, so the groups start blank.
                    marFieldList = mobjMarketWatchParameter.lstrMWFIELD4.Split(","c)
                End If

                Dim lintCount As Integer
                For lintCount = mListviewList.Count To lstrCount - 1

                    ' marrowList is replaced only when Field4 has an entry for this leg; for
                    ' "A^1^2,B^1^2", leg 1 gets B, exchange 1 and market 2.
                    If (Not marFieldList Is Nothing) AndAlso (marFieldList.Length - 1) >= lintCount Then
                        marrowList = CType(marFieldList(lintCount), System.String).Split("^"c)
                    End If

                    Dim lvwColumns As New ListView
                    Dim chkMarkAll As New cmpCheckbox

                    Dim lblExchange As New cmpLabel
                    Dim lblMarket As New cmpLabel
                    Dim lblName As New cmpLabel
                    Dim ltxtName As New cmpTextbox
                    Dim cboMarket As New cmpCombobox
                    Dim cboExchange As New cmpCombobox

                    lvwColumns.Anchor = lvwFormulaColumns.Anchor
                    lvwColumns.CheckBoxes = lvwFormulaColumns.CheckBoxes
                    lvwColumns.FullRowSelect = lvwFormulaColumns.FullRowSelect
                    lvwColumns.HeaderStyle = lvwFormulaColumns.HeaderStyle
                    lvwColumns.HideSelection = lvwFormulaColumns.HideSelection
                    lvwColumns.MultiSelect = lvwFormulaColumns.MultiSelect
                    ' The trailing index in each generated name is what the mark-all handler,
                    ' GetListViewControl, FillColumns and the removal code above read back.
                    lvwColumns.Name = "lvwColumns" & lintCount.ToString
                    lvwColumns.Size = lvwFormulaColumns.Size
                    lvwColumns.View = lvwFormulaColumns.View

                    lvwColumns.Location = lvwFormulaColumns.Location
                    lvwColumns.Top = lvwFormulaColumns.Top - 4
                    lvwColumns.Left = lintLeft + 8

                    With chkMarkAll
                        .CheckState = CheckState.Checked
                        .Name = chkMarkUnmarkAll.Name & lintCount.ToString
                        .Text = chkMarkUnmarkAll.Text
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Top = chkMarkUnmarkAll.Top - 4
                        .Left = lvwColumns.Left
                    End With

                    With lblExchange
                        .Name = "lblExchange" & lintCount.ToString
                        .Text = "Exchange"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = chkMarkAll.Left
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height * 2
                    End With

                    With lblMarket
                        .Name = "lblMarket" & lintCount.ToString
                        .Text = "Market"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lvwColumns.Left + lvwColumns.Width - .Width
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height * 2
                    End With

                    With lblName
                        .Name = "lblName" & lintCount.ToString
                        .Text = "LegName"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = chkMarkAll.Left + chkMarkAll.Width
                        .Top = chkMarkAll.Top + 2
                    End With

                    With ltxtName
                        .Name = "ltxtName" & lintCount.ToString
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lvwColumns.Left + lvwColumns.Width - .Width
                        .Top = chkMarkAll.Top

                        If (Not marFieldList Is Nothing) AndAlso (marFieldList.Length - 1) >= lintCount Then

                            If marrowList(0).Trim.ToUpper = "NULL" Then
                                .Text = ""
                            Else
                                .Text = marrowList(0)
                            End If

                        End If

                    End With


                    With cboMarket
                        .Name = "cboMarket" & lintCount.ToString
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lvwColumns.Left + lvwColumns.Width - .Width
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        ' Exchange and market of a saved leg cannot be changed, so both combos are
                        ' disabled in edit mode.
                        If mlngMarketWatchId > 0 Then
                            .Enabled = False
                        End If
                        gobjUtilityEMS.FillMarketCombo(cboMarket, True)

                        ' Set Market in Combo Box

                        If (Not marFieldList Is Nothing) AndAlso (marFieldList.Length - 1) >= lintCount Then
                            ' Piece 2 of the leg entry is the market id and piece 1 the exchange
                            ' id; each is turned back into its display text for the combo.
                            If (marrowList.Length > 2) Then
                                .Text = gobjUtilityEMS.GetMarketString(marrowList(2))
                            End If
                        End If

                    End With


                    With cboExchange
                        .Name = "cboExchange" & lintCount.ToString
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lvwColumns.Left
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        If mlngMarketWatchId > 0 Then
                            .Enabled = False
                        End If
                        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)

                        ' Set Exchange in Combo Box
                        If (Not marFieldList Is Nothing) AndAlso (marFieldList.Length - 1) >= lintCount Then
                            If (marrowList.Length > 1) Then
                                .Text = gobjUtilityEMS.GetExchangeString(marrowList(1))
                            End If
                        End If

                    End With

                    ' The next group is placed right of this list.
                    lintLeft = lvwColumns.Left + lvwColumns.Width
                    plnListView.Controls.Add(lvwColumns)
                    plnListView.Controls.Add(chkMarkAll)

                    plnListView.Controls.Add(lblExchange)
                    plnListView.Controls.Add(lblMarket)
                    plnListView.Controls.Add(lblName)
                    plnListView.Controls.Add(ltxtName)
                    plnListView.Controls.Add(cboMarket)
                    plnListView.Controls.Add(cboExchange)

                    ' Every leg reads the same block from the same pointer, so the value kept is
                    ' the pointer after that block.
                    mintretval = FillColumns(lvwColumns, pintRecordPointer)
                    ' Handlers are attached after FillColumns so the checks made while filling are
                    ' not intercepted.
                    AddHandler chkMarkAll.CheckedChanged, AddressOf chkMarkUnmarkAll_CheckedChanged
                    AddHandler lvwColumns.ItemCheck, AddressOf lvwColumns_ItemCheck
                    plnListView.Refresh()

                    mListviewList.Add(lvwColumns)
                    mCboExchangeList.Add(cboExchange)
                    mCboMarketList.Add(cboMarket)
                    mTxtNameList.Add(ltxtName)

                Next
            End If

            CreateListViews = mintretval
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error " & gstrMyTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            CreateListViews = 0
        End Try
    End Function


    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        HandleUpDownArrow(btnUp, e)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        HandleUpDownArrow(btnDown, e)
    End Sub

    ''' <summary>
    ''' Picks the list to reorder from the first digit in the button's name; a name with no digit,
    ''' such as btnUp or btnDown, selects the formula list. IndexOfAny treats "UP" and "DOWN" as
    ''' sets of characters: "BTNUP" has U at position 3 and moves up, while "BTNDOWN" has no U or P
    ''' but has N at position 2 and moves down.
    ''' </summary>
    Private Sub HandleUpDownArrow(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mlstrvwColumns As ListView
        Dim mstrIndex As String
        Dim marrchar() As Char = New Char() {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c}
        Dim mlstrIndex As String = DirectCast(sender, Button).Name.Trim.ToUpper

        If mlstrIndex.IndexOfAny(marrchar) >= 0 Then mstrIndex = mlstrIndex.Substring(mlstrIndex.IndexOfAny(marrchar), 1)

        If Not IsNumeric(mstrIndex) Then
            mlstrvwColumns = lvwFormulaColumns
        Else
            mlstrvwColumns = GetListViewControl(mstrIndex)
        End If

        If Not mlstrvwColumns Is Nothing Then
            If mlstrIndex.IndexOfAny("UP") > 0 Then
                SwapSelection(mlstrvwColumns, True)
            ElseIf mlstrIndex.IndexOfAny("DOWN") > 0 Then
                SwapSelection(mlstrvwColumns, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the first ListView in the leg panel whose name contains any character of pstrIndex
    ''' after its first position; index "1" finds lvwColumns1. Only controls whose type name is
    ''' exactly ListView are considered.
    ''' </summary>
    Private Function GetListViewControl(ByVal pstrIndex As String) As ListView

        Dim mstrName As String
        For Each mobjControl As Windows.Forms.Control In plnListView.Controls
            If mobjControl.GetType().Name.ToUpper = "LISTVIEW" Then
                mstrName = CType(mobjControl, ListView).Name
                If mstrName.IndexOfAny(pstrIndex) > 0 Then
                    Return CType(mobjControl, ListView)
                End If
            End If
        Next mobjControl
        Return Nothing

    End Function

    ''' <summary>
    ''' Moves the first selected item one place up or down by removing it and inserting it at the
    ''' neighbouring index, then reselects and focuses it there; nothing moves at either end. List
    ''' order is the order setMarketWatchField collects items in, which sets the positions of
    ''' columns not stored yet.
    ''' </summary>
    Private Sub SwapSelection(ByRef pobjListView As ListView, ByVal pblnUp As Boolean)

        If Not pobjListView Is Nothing Then
            If pobjListView.SelectedItems.Count > 0 Then

                Dim mobjSelectedItem As ListViewItem = pobjListView.SelectedItems.Item(0)
                Dim mintIndex As Integer = CInt(mobjSelectedItem.Index)
                If pblnUp Then
                    If mintIndex > 0 Then
                        pobjListView.Items.Remove(mobjSelectedItem)
                        pobjListView.Items.Insert(mintIndex - 1, mobjSelectedItem)
                        pobjListView.Items.Item(mintIndex - 1).Selected = True
                        pobjListView.Items.Item(mintIndex - 1).Focused = True
                    End If
                Else
                    If mintIndex < pobjListView.Items.Count - 1 Then
                        pobjListView.Items.Remove(mobjSelectedItem)
                        pobjListView.Items.Insert(mintIndex + 1, mobjSelectedItem)
                        pobjListView.Items.Item(mintIndex + 1).Selected = True
                        pobjListView.Items.Item(mintIndex + 1).Focused = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

#Region "Local Marketwatch"

    ''' <summary>
    ''' Local path load: the controller is built for the user, the SQLite connection and the id. For
    ''' a saved watch, the leg controls are created before SetField4 because SetField4 writes into
    ''' them. A new watch only gets the formula list here, and its leg controls come from the
    ''' leg-count handler that Load calls afterwards.
    ''' </summary>
    Private Sub LoadMarketWatchLocal()

        mobjMarketWatchController = New MarketWatchController(modMDI.gobjUtilityLoginDetails.UserId, modMDI.gobjSQLLiteUserScreenFieldsCon, mlngMarketWatchId)

        If mlngMarketWatchId > 0 Then
            txtNoOfLegs.Text = mobjMarketWatchController.MarketWatch.NoOfLegs
            txtMWName.Text = mobjMarketWatchController.MarketWatch.Name
            CreateListViewsLocal(mobjMarketWatchController.MarketWatch.NoOfLegs)
            SetField4()
            txtNoOfLegs.Enabled = False
        Else
            FillFormulaColumnsLocal()
        End If
    End Sub

    ''' <summary>
    ''' Fills one leg's list with the controller's fields whose ExchangeId is 0 and whose LegId
    ''' equals the leg index. Selected fields are inserted at the top in order and the rest are
    ''' appended. Each item wraps its field object so ItemCheckLocal can update it directly.
    ''' </summary>
    Private Function FillColumnsLocal(ByRef pobjListView As ListView, ByVal pintLegId As Integer) As Short

        pobjListView.Clear()
        pobjListView.Items.Clear()
        pobjListView.Columns.Add("HH", 20, HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, HorizontalAlignment.Left)
        pobjListView.CheckBoxes = True

        Dim lvwIndex As Integer = 0 : For Each objMarketWatchField As MarketWatchField In mobjMarketWatchController.MarketWatchFields
            If objMarketWatchField.ExchangeId = 0 Then
                If objMarketWatchField.LegId = pintLegId Then

                    If objMarketWatchField.Selected Then
                        Dim lviTemp As New ScreenFieldListView(objMarketWatchField, mlngMarketWatchId)
                        pobjListView.Items.Insert(lvwIndex, lviTemp)
                        lvwIndex = lvwIndex + 1
                    Else
                        pobjListView.Items.Add(New ScreenFieldListView(objMarketWatchField, mlngMarketWatchId))
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds all local leg controls from scratch, since clearing the panel discards the previous
    ''' ones. In edit mode the formula table is reloaded from the controller's selected fields with
    ''' a non-zero FormulaID, so FillFormulaColumnsLocal can check them. Each leg then gets a
    ''' MarketWatchLegInfo named by its index, docked left, with filled combos and field list.
    ''' </summary>
    Private Function CreateListViewsLocal(ByVal pintNumberOfLegs As Integer) As Boolean

        plnListView.Controls.Clear()

        If mlngMarketWatchId > 0 Then

            mHTobjMWFFormulaParam.Clear()
            Dim lintCount As Integer
            For lintCount = 0 To mobjMarketWatchController.MarketWatchSelectedFields.Count - 1
                Dim objMarketWatchField As MarketWatchField = mobjMarketWatchController.MarketWatchSelectedFields.Item(lintCount)
                If objMarketWatchField.FormulaID <> 0 Then
                    mHTobjMWFFormulaParam.Add(objMarketWatchField.FormulaID, objMarketWatchField)
                End If
            Next
        End If

        FillFormulaColumnsLocal()

        Dim lintCounter As Integer
        For lintCounter = 0 To pintNumberOfLegs - 1

            Dim lobjMarketWatchLegInfoControl As New MarketWatchLegInfo

            If lintCounter = 0 AndAlso lobjMarketWatchLegInfoControl.Visible Then
                lobjMarketWatchLegInfoControl.Left = lobjMarketWatchLegInfoControl.Width + 8
            End If
            lobjMarketWatchLegInfoControl.Name = "MWLegInfoControl" & CStr(lintCounter)
            lobjMarketWatchLegInfoControl.Dock = System.Windows.Forms.DockStyle.Left
            gobjUtilityEMS.FillExchangeCombo(lobjMarketWatchLegInfoControl.cboExchange, True)
            gobjUtilityEMS.FillMarketCombo(lobjMarketWatchLegInfoControl.cboMarket, True)

            If mlngMarketWatchId > 0 Then
                lobjMarketWatchLegInfoControl.cboExchange.Enabled = False
                lobjMarketWatchLegInfoControl.cboMarket.Enabled = False
            End If

            FillColumnsLocal(lobjMarketWatchLegInfoControl.lvwFields, lintCounter)
            ' The check handler is attached after FillColumnsLocal so loading the initial states
            ' does not change any field.
            AddHandler lobjMarketWatchLegInfoControl.lvwFields.ItemCheck, AddressOf ItemCheckLocal

            plnListView.Controls.Add(lobjMarketWatchLegInfoControl)

        Next
    End Function

    ''' <summary>
    ''' Keeps each local field's Selected flag in step with its check box: a field that is not
    ''' removable is forced back to checked, and the resulting state is written to the wrapped
    ''' field. Unchecked is 0, so Checked and Indeterminate both count as selected.
    ''' </summary>
    Private Sub ItemCheckLocal(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        If Not sender Is Nothing AndAlso sender.GetType Is GetType(ListView) Then

            Dim listViewItem As ListViewItem = CType(sender, ListView).Items(e.Index)
            If Not (CType(listViewItem, ScreenFieldListView).MarketWatchField.Removeable) Then e.NewValue = CheckState.Checked
            CType(listViewItem, ScreenFieldListView).MarketWatchField.Selected = (e.NewValue <> 0)

        End If
    End Sub

    ''' <summary>
    ''' Local save: requires the controller and a name. A new watch must not reuse an existing name
    ''' (compared case-insensitively) and must fit under gintMaxNoOfMWsCreatable; it is then created
    ''' through the controller and added to the global collection. An edited watch updates its name
    ''' and Field4 and stores the formula changes. Leaving early through Exit Function returns
    ''' False.
    ''' </summary>
    Private Function SaveDataLocal() As Boolean

        If Not mobjMarketWatchController Is Nothing Then
            If txtMWName.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter a valid Marketwatch Name", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If mlngMarketWatchId > 0 Then
                mblnAddMode = False
            Else
                mblnAddMode = True
            End If


            If mlngMarketWatchId <= 0 Then

                For Each lo_MarketWatchName As LDB.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                    If lo_MarketWatchName.Name.ToUpper = txtMWName.Text.ToUpper Then
                        MessageBox.Show("Name already exists : Please change the Marketwatch Name", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Next
            End If

            Dim mstrField4 As String
            mstrField4 = GetField4()

            If mstrField4.Trim.ToUpper = "ERROR".Trim Then
                MessageBox.Show("Please Specify the Name Of Each Leg.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            ElseIf mstrField4.Trim.ToUpper = "CONSTRAINT".Trim Then
                MessageBox.Show("Please Select A Exchange.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If mlngMarketWatchId <= 0 Then
                ' Creation is allowed while the current count is at most gintMaxNoOfMWsCreatable.
                If gintNumberOfMarketWatch <= gintMaxNoOfMWsCreatable Then
                    mobjMarketWatchController.MarketWatch.Id = 0
                    mobjMarketWatchController.MarketWatch.Name = txtMWName.Text.Trim
                    mobjMarketWatchController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
                    mobjMarketWatchController.MarketWatch.Type = 1
                    mobjMarketWatchController.MarketWatch.UserId = CInt(gobjUtilityLoginDetails.UserId)
                    mobjMarketWatchController.MarketWatch.Field4 = mstrField4

                    ' The formula changes queued by FormulaItemChecked go to the controller with
                    ' the save.
                    mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection
                    If mobjMarketWatchController.AddMarketWatch() Then
                        gobjMarketWatchColl.Add(mobjMarketWatchController.MarketWatch)
                        gintNumberOfMarketWatch = gintNumberOfMarketWatch + 1
                    Else
                        Return False
                    End If
                Else
                    MessageBox.Show("Number of Market Watches exceed the Max Limit of " & gintMaxNoOfMWsCreatable, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return False
                End If
            Else
                Dim mobjMarketWatch As New LDB.LocalMarketWatch.MarketWatch

                mobjMarketWatchController.MarketWatch.Name = txtMWName.Text.Trim
                mobjMarketWatchController.MarketWatch.Field4 = mstrField4

                mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection
                If mobjMarketWatchController.EditMarketWatch() Then
                End If

                ' The update event is raised only when tokens were saved and the id is found in
                ' the global collection.
                If mobjMarketWatchController.SaveMarketWatchTokens Then
                    For Each mobjMarketWatch In gobjMarketWatchColl
                        If mobjMarketWatch.Id = mlngMarketWatchId Then
                            RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                            Exit For
                        End If
                    Next
                End If
            End If

            'Setting to default value
            mintNoOfTimesMWCreated = 0
            If Not mobjFormulaCollection Is Nothing Then mobjFormulaCollection.Clear()
            If Not mHTobjMWFFormulaParam Is Nothing Then mHTobjMWFFormulaParam.Clear()

            Return True

        Else
        End If
    End Function

    ''' <summary>
    ''' Local counterpart of getLegInfo: reads each MarketWatchLegInfo in panel order and joins
    ''' "name^exchangeId^marketId" entries with commas. An empty leg name returns "ERROR" unless the
    ''' panel holds one leg group or none. The result starts as Nothing, so the first leg gets no
    ''' leading comma.
    ''' </summary>
    Private Function GetField4() As String

        Dim lobjControl As Control
        Dim lstrName As String = ""
        Dim lintExchangeId As String = ""
        Dim lintMarketId As String = ""

        Dim lstrField4 As String
        Dim lintNoOfLegGroups As Integer
        For Each lobjControl In plnListView.Controls
            If lobjControl.GetType Is GetType(MarketWatchLegInfo) Then
                If Not lstrField4 Is Nothing Then
                    lstrField4 = lstrField4 & ","
                End If

                lstrName = CType(CType(lobjControl, MarketWatchLegInfo).txtName, TextBox).Text.Trim
                lintExchangeId = gobjUtilityEMS.GetExchangeId(CType(CType(lobjControl, MarketWatchLegInfo).cboExchange, ComboBox).Text)
                lintMarketId = gobjUtilityEMS.GetMarketId(CType(CType(lobjControl, MarketWatchLegInfo).cboMarket, ComboBox).Text)

                If lstrName = "" Then

                    Dim lobjTempControl As Control
                    For Each lobjTempControl In plnListView.Controls
                        If lobjTempControl.GetType Is GetType(MarketWatchLegInfo) Then
                            lintNoOfLegGroups = lintNoOfLegGroups + 1
                        End If
                    Next

                    If lintNoOfLegGroups <= 1 Then
                    Else
                        Return "ERROR"
                    End If

                End If

                lstrField4 = lstrField4 & lstrName
                lstrField4 = lstrField4 & "^" & lintExchangeId
                lstrField4 = lstrField4 & "^" & lintMarketId

            End If
        Next

        Return lstrField4

    End Function

    ''' <summary>
    ''' Loads the controller's Field4 into the leg controls. Each comma-separated entry is split on
    ''' "^" into name, exchange id and market id, with empty id pieces left at 0, so "A^1^2" gives
    ''' name A, exchange 1 and market 2. The entries are then applied to the MarketWatchLegInfo
    ''' controls in panel order; controls beyond the last entry are left untouched.
    ''' </summary>
    Private Function SetField4() As Boolean

        Dim mcolField4s As New ArrayList
        Dim lintCtr As Integer = 0
        Dim lstrField4 As String = mobjMarketWatchController.MarketWatch.Field4

        If Not lstrField4 Is Nothing Then
            If lstrField4.Trim.Length > 0 Then
                Dim arrLegs() As String = lstrField4.Split(",")
                If Not arrLegs Is Nothing Then
                    If arrLegs.Length > 0 Then

                        Dim lstrLegData() As String
                        For lintCtr = 0 To arrLegs.Length - 1
                            lstrLegData = arrLegs(lintCtr).Split("^")
                            If Not lstrLegData Is Nothing Then
                                If lstrLegData.Length > 0 Then
                                    Dim lobjField4 As New Field4
                                    If lstrLegData.Length > 0 Then
                                        Dim lintIndex As Integer
                                        For lintIndex = 0 To lstrLegData.Length - 1
                                            If lintIndex = Field4.Field4Details.Name Then
                                                lobjField4.Name = CType(lstrLegData(lintIndex), String)
                                            ElseIf lintIndex = Field4.Field4Details.MarketId Then
                                                If lstrLegData(lintIndex).Trim.Length > 0 Then
                                                    lobjField4.MarketId = CType(lstrLegData(lintIndex), Integer)
                                                End If
                                            ElseIf lintIndex = Field4.Field4Details.ExchangeId Then
                                                If lstrLegData(lintIndex).Trim.Length > 0 Then
                                                    lobjField4.ExchangeId = CType(lstrLegData(lintIndex), Integer)
                                                End If
                                            End If
                                        Next
                                    End If
                                    mcolField4s.Add(lobjField4)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If

        lintCtr = 0
        For Each lobjControl As Control In plnListView.Controls
            If lobjControl.GetType Is GetType(MarketWatchLegInfo) Then
                If mcolField4s.Count > lintCtr Then
                    CType(CType(lobjControl, MarketWatchLegInfo).txtName, TextBox).Text = CType(mcolField4s(lintCtr), Field4).Name

                    'Set Market
                    CType(CType(lobjControl, MarketWatchLegInfo).cboMarket, ComboBox).Text = gobjUtilityEMS.GetMarketString(CType(mcolField4s(lintCtr), Field4).MarketId)

                    'Set Exchange
                    CType(CType(lobjControl, MarketWatchLegInfo).cboExchange, ComboBox).Text = gobjUtilityEMS.GetExchangeString(CStr(CType(mcolField4s(lintCtr), Field4).ExchangeId))

                End If
                lintCtr = lintCtr + 1
            End If
        Next

    End Function
#End Region

    ''' <summary>
    ''' Shows or hides the formula panel and resizes the leg panel: full main-panel width when the
    ''' formulas are shown, main width minus the formula panel's width when they are hidden.
    ''' </summary>
    Private Sub chkShowFormulas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFormulas.CheckedChanged
        If chkShowFormulas.CheckState = CheckState.Checked Then
            pnlFormula.Visible = True
            plnListView.Width = pnlMain.Width
        Else
            pnlFormula.Visible = False
            plnListView.Width = pnlMain.Width - pnlFormula.Width
        End If
    End Sub

    ''' <summary>
    ''' List item that carries its MarketWatchField, so check changes in a local leg list can be
    ''' written straight back to the field object the controller enumerated. MarketWatchField is
    ''' compared with Is Nothing elsewhere, so it is a reference type and the item holds that same
    ''' object.
    ''' </summary>
    Public Class ScreenFieldListView
        Inherits ListViewItem

        Private mobjMWField As LDB.LocalMarketWatch.MarketWatchField
        Private mintMarketWatchId As Integer

#Region "Public Interface"

        Public ReadOnly Property MarketWatchField() As LDB.LocalMarketWatch.MarketWatchField
            Get
                Return mobjMWField
            End Get
        End Property

#End Region

#Region "Private & Friend Interface"

        ''' <summary>
        ''' The market watch id decides whether the initial check state comes from the field's saved
        ''' selection or from its default flag.
        ''' </summary>
        Public Sub New(ByRef pobjMWField As LDB.LocalMarketWatch.MarketWatchField, ByVal pintMWId As Integer)

            mobjMWField = pobjMWField
            mintMarketWatchId = pintMWId
            SetDataFromScreenField()

        End Sub

        ''' <summary>
        ''' Item text is the field's Removeable flag as text, followed by the display name and the
        ''' field id. A saved watch (id above 0) shows the field's Selected state, and a new one
        ''' shows its DefaultField state.
        ''' </summary>
        Private Sub SetDataFromScreenField()

            With mobjMWField
                MyBase.Text = .Removeable
                MyBase.SubItems.Add(.DisplayName)
                MyBase.SubItems.Add(CStr(.FieldId))
                If mintMarketWatchId > 0 Then
                    MyBase.Checked = .Selected
                Else
                    MyBase.Checked = .DefaultField
                End If
            End With

        End Sub

#End Region

    End Class

End Class
