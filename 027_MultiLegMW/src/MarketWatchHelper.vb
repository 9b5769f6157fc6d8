' Builds and maintains a multi-leg market watch on a MultiLegMW control from server responses read
' through RecordSplitter.RecordHelper. The constructor reads a status record, a header record,
' column records, quote records and row records in that order, passing one record pointer ByRef
' from method to method. Quote records become MWRef objects in mDatahash, keyed in the
' token^exchange^market layout that getPrice builds, and each MWRef keeps parallel lists of the
' rows and leg indexes that show it, which FillCellData uses to place the ref's MWData in the
' control's 2D grid. Columns are split into per-leg lists and formula columns, and formula values
' come from an Evaluator whose results line up by index with mFormulaCols. AddRow and DeleteRow
' update these links and send Open or Remove messages by socket or HTTP, and PaintTick repaints
' the affected cells in the grid and in an optional Excel sheet.
Imports System.Runtime.CompilerServices
Imports Constant
Imports System.Collections
Imports System.Windows.Forms
Imports System.Web.HttpUtility
Imports DataForStocks
Imports SocketConnection
Imports System.IO

Public Class MarketWatchHelper

    ''' <summary>
    ''' Field indexes of the market watch header record: FillMarketWatch reads each header value
    ''' with getField at CInt of the matching member, so this order must match the field order the
    ''' server sends; for example Name is field 2 and NoOfLegs is field 16.
    ''' </summary>
    Public Enum FIELDS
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

    ''' <summary>
    ''' Number of rows in MW_Rows_Array as last set by FillRows; DeleteRow lowers it by one for each
    ''' deleted row, and MaxRowPos exposes it as a string.
    ''' </summary>
    Private mintMaxRowPos As Int16
    ''' <summary>
    ''' One ArrayList of non-formula MWColumns per leg, indexed by leg id from 0 to NoOfLegs minus
    ''' 1; FillLegWiseCols rebuilds it, and a leg with no columns stays Nothing.
    ''' </summary>
    Private marrLegWiseCols() As ArrayList
    ''' <summary>
    ''' Order matters here: item i is the column whose formula sits at index i in the Evaluator
    ''' built by InitializeEvaluator, and its result is element i of Evaluate's output.
    ''' </summary>
    Private mFormulaCols As New ArrayList : ' this will store the formula cols
    'Datahash will have <MWTToken, MWRef> of the token for Scrip_Launch_Board
    Private mDatahash As New Hashtable
    ''' <summary>
    ''' Parser over the latest server response; it is replaced in the constructor, AddRow and
    ''' EditColumns, and the Fill methods read it through a shared record pointer.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjMarketWatchControl As MultiLegMW
    ''' <summary>
    ''' Built from mFormulaCols by InitializeEvaluator; it must be set before evaluateRowFormulas
    ''' runs.
    ''' </summary>
    Public mobjEvaluator As Evaluator : ' will initialize to nothing
    Private mobjGetDataForStocks As GetDataForStocks
    ''' <summary>
    ''' Remove and Open messages go through this socket when it is set and HTTP broadcast is off;
    ''' mobjReceiveSocket is used only when this one is Nothing.
    ''' </summary>
    Public Shared mobjHBSocket As SocketConnection.SocketHelper
    Public Shared mobjReceiveSocket As SocketConnection.SocketHelper
    ''' <summary>
    ''' Position of the last column read in FillColumns whose SortDirection is above zero, or -1
    ''' when there is none; SortOnColumn passes it to the control.
    ''' </summary>
    Public mintSortableColumn As Int16 = -1
    ''' <summary>
    ''' When True, DeleteRow and AddRow send their Remove and Open messages through
    ''' SendMessageOverHTTP instead of the shared sockets.
    ''' </summary>
    Public Shared mblnBroadCastOverHTTP As Boolean = False
    Public Shared mobjHTTPBroadCastDelegate As [Delegate]
    ''' <summary>
    ''' Late-bound worksheet; paintExcel refreshes it from the control before each write and skips
    ''' the write when it is Nothing.
    ''' </summary>
    Public mSheet As Object
    ''' <summary>
    ''' Path of the colour file that LoadUserSelectedColors reads; when the file is absent, the
    ''' control's colours are left unchanged.
    ''' </summary>
    Public Shared mstrMWColorFilePath As String

    ''This var holds the name of field on which search can take pl.
    Private mstrSearchColumn As String = "SYMBOL"
    Private mstrID As String
    Private mstrUSID As String
    Private mstrName As String
    Private mstrSegmentId As String
    Private mstrFormat As String
    Private mstrCreatedBy As String
    Private mstrCreatedAt As String
    Private mstrLastUpdatedBy As String
    Private mstrLastUpdatedAt As String
    Private mstrFIELD1 As String
    Private mstrFIELD2 As String
    Private mstrFIELD3 As String
    Private mstrFIELD4 As String
    Private mstrROWSTATE As String
    Private mstrType As String
    Private mstrAdmin As String
    Private mstrNoOfLegs As String
    ''' <summary>
    ''' Filled by casting the header's SortType field to the enum; SortOnColumn branches on it.
    ''' </summary>
    Private mstrSortType As GridConstants.SortType
    Private mstrSortFrequency As String

    ''' <summary>
    ''' Parallel lists filled from FIELD4: entry i of the market, exchange and name lists all belong
    ''' to the same leg.
    ''' </summary>
    Private mMarketList As New ArrayList
    Private mExchangeList As New ArrayList
    Private mNameList As New ArrayList

    Public Property ID() As String
        Get
            Return mstrID
        End Get
        Set(ByVal Value As String)
            mstrID = Value
        End Set
    End Property
    Public Property USID() As String
        Get
            Return mstrUSID
        End Get
        Set(ByVal Value As String)
            mstrUSID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property
    Public Property SegmentId() As String
        Get
            Return mstrSegmentId
        End Get
        Set(ByVal Value As String)
            mstrSegmentId = Value
        End Set
    End Property
    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal Value As String)
            mstrFormat = Value
        End Set
    End Property
    Public Property CreatedBy() As String
        Get
            Return mstrCreatedBy
        End Get
        Set(ByVal Value As String)
            mstrCreatedBy = Value
        End Set
    End Property
    Public Property CreatedAt() As String
        Get
            Return mstrCreatedAt
        End Get
        Set(ByVal Value As String)
            mstrCreatedAt = Value
        End Set
    End Property
    Public Property LastUpdatedBy() As String
        Get
            Return mstrLastUpdatedBy
        End Get
        Set(ByVal Value As String)
            mstrLastUpdatedBy = Value
        End Set
    End Property
    Public Property LastUpdatedAt() As String
        Get
            Return mstrLastUpdatedAt
        End Get
        Set(ByVal Value As String)
            mstrLastUpdatedAt = Value
        End Set
    End Property
    Public Property FIELD1() As String
        Get
            Return mstrFIELD1
        End Get
        Set(ByVal Value As String)
            mstrFIELD1 = Value
        End Set
    End Property
    Public Property FIELD2() As String
        Get
            Return mstrFIELD2
        End Get
        Set(ByVal Value As String)
            mstrFIELD2 = Value
        End Set
    End Property
    Public Property FIELD3() As String
        Get
            Return mstrFIELD3
        End Get
        Set(ByVal Value As String)
            mstrFIELD3 = Value
        End Set
    End Property
    Public Property FIELD4() As String
        Get
            Return mstrFIELD4
        End Get
        Set(ByVal Value As String)
            mstrFIELD4 = Value
        End Set
    End Property
    Public Property ROWSTATE() As String
        Get
            Return mstrROWSTATE
        End Get
        Set(ByVal Value As String)
            mstrROWSTATE = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return mstrType
        End Get
        Set(ByVal Value As String)
            mstrType = Value
        End Set
    End Property
    Public Property Admin() As String
        Get
            Return mstrAdmin
        End Get
        Set(ByVal Value As String)
            mstrAdmin = Value
        End Set
    End Property
    Public Property NoOfLegs() As String
        Get
            Return mstrNoOfLegs
        End Get
        Set(ByVal Value As String)
            mstrNoOfLegs = Value
        End Set
    End Property

    Public Property Markets() As ArrayList
        Get
            Return mMarketList
        End Get
        Set(ByVal Value As ArrayList)
            mMarketList = Value
        End Set
    End Property
    Public Property Exchanges() As ArrayList
        Get
            Return mExchangeList
        End Get
        Set(ByVal Value As ArrayList)
            mExchangeList = Value
        End Set
    End Property
    Public Property LegNames() As ArrayList
        Get
            Return mNameList
        End Get
        Set(ByVal Value As ArrayList)
            mNameList = Value
        End Set
    End Property

    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecordHelper = Value
        End Set
    End Property

    Public Shared Property BroadCastOverHTTP() As Boolean
        Get
            Return mblnBroadCastOverHTTP
        End Get
        Set(ByVal Value As Boolean)
            mblnBroadCastOverHTTP = Value
        End Set
    End Property
    Public Shared Property HTTPBroadCastDelegate() As [Delegate]
        Get
            Return mobjHTTPBroadCastDelegate
        End Get
        Set(ByVal Value As [Delegate])
            mobjHTTPBroadCastDelegate = Value
        End Set
    End Property

    Public ReadOnly Property getMarketWatchControl() As MultiLegMW
        Get
            Return mobjMarketWatchControl
        End Get
    End Property
    Public ReadOnly Property MaxRowPos() As String
        Get
            Return CStr(mintMaxRowPos)
        End Get
    End Property
    ''' <summary>
    ''' Leg count exactly as the header sent it; FillCellData compares CDbl of this value with each
    ''' row's key count.
    ''' </summary>
    Public ReadOnly Property MaxLegs() As String
        Get
            Return mstrNoOfLegs
        End Get
    End Property
    ''' <summary>
    ''' Map from quote key to MWRef; every key listed in a row's KeysTEM must be present before
    ''' FillDatahash_Rows_And_Legids runs, or that method throws.
    ''' </summary>
    Public Property MW_Datahash() As System.Collections.Hashtable
        Get
            Return mDatahash
        End Get
        Set(ByVal value As System.Collections.Hashtable)
            mDatahash = value
        End Set
    End Property
    Public Property SortType() As GridConstants.SortType
        Get
            Return mstrSortType
        End Get
        Set(ByVal value As GridConstants.SortType)
            mstrSortType = value
        End Set
    End Property
    Public Property SortFrequency() As String
        Get
            Return mstrSortFrequency
        End Get
        Set(ByVal value As String)
            mstrSortFrequency = value
        End Set
    End Property
    Public Property MW_Leg_Wise_Columns() As ArrayList()
        Get
            Return marrLegWiseCols
        End Get
        Set(ByVal Value() As ArrayList)
            marrLegWiseCols = Value
        End Set
    End Property
    Public Property MW_SearchColumn() As String
        Get
            Return mstrSearchColumn
        End Get
        Set(ByVal Value As String)
            mstrSearchColumn = Value
        End Set
    End Property
    Public Property MW_Evaluator() As Evaluator
        Get
            Return mobjEvaluator
        End Get
        Set(ByVal value As Evaluator)
            mobjEvaluator = value
        End Set
    End Property
    Public Property MW_Formula_Columns() As ArrayList
        Get
            Return mFormulaCols
        End Get
        Set(ByVal Value As ArrayList)
            mFormulaCols = Value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing response only attaches the control and leaves all data empty. Otherwise the
    ''' response is parsed, and a nonzero status throws from isServerError. The control's column,
    ''' row and data arrays are cleared first because FillRows appends to any rows array it finds.
    ''' With lblnDoPaint False the data is loaded but is neither painted nor sorted.
    ''' </summary>
    Sub New(ByVal lstrResponse As String, ByRef pctlMarketWatchControl As MultiLegMW, Optional ByVal lblnDoPaint As Boolean = True)
        If lstrResponse Is Nothing Then
            '--- This else block is used when the user choooses a portfolio from the list ---
            mobjMarketWatchControl = pctlMarketWatchControl
        Else
            mobjRecordHelper = Nothing
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
            If isServerError() Then
                mobjMarketWatchControl = pctlMarketWatchControl
                mobjMarketWatchControl.MW_Columns_Array = Nothing
                mobjMarketWatchControl.MW_Rows_Array = Nothing
                mobjMarketWatchControl.MWData_2D_Array = Nothing

                FillMarketWatchData()
                '' array for sorting if required
                If lblnDoPaint Then
                    paint()
                    SortOnColumn()
                End If
            End If
        End If ' not nothing 

    End Sub
    ''' <summary>
    ''' Reloads the whole market watch from another, already parsed response passed as Object; the
    ''' cast throws unless it is a RecordSplitter.RecordHelper. It then applies sorting, builds a
    ''' new evaluator, refills every cell and shows the grid.
    ''' </summary>
    Public Sub EditColumns(ByVal lobjRecordHelper As Object)

        RecordHelper = CType(lobjRecordHelper, RecordSplitter.RecordHelper)
        FillMarketWatchData()
        ''array for sorting if required
        SortOnColumn()
        InitializeEvaluator()
        FillCellData()
        mobjMarketWatchControl.ShowMW()

    End Sub
    ''' <summary>
    ''' Collects the FormulaText of every formula column in mFormulaCols order and builds a new
    ''' Evaluator from them, so evaluator result i belongs to mFormulaCols item i; with no formula
    ''' columns it gets an empty array. It must run after FillLegWiseCols, which rebuilds
    ''' mFormulaCols. No return value is assigned, so it returns False.
    ''' </summary>
    Public Function InitializeEvaluator() As Boolean
        Dim objMWColumn As MWColumn
        Dim lstrFormulas(mFormulaCols.Count - 1) As String
        Dim lintCounter As Int16

        For lintCounter = 0 To CType(mFormulaCols.Count - 1, Int16)
            objMWColumn = CType(mFormulaCols.Item(lintCounter), MWColumn)
            lstrFormulas(lintCounter) = objMWColumn.FormulaText
        Next lintCounter
        mobjEvaluator = New Evaluator(lstrFormulas)
    End Function

    ''' <summary>
    ''' Reads the status in field 0 of record 0: any nonzero value throws, using field 1 as the
    ''' message text, and zero returns True. A normal return therefore always means no server error,
    ''' and a non-numeric status makes CInt throw.
    ''' </summary>
    Public Function isServerError() As Boolean

        If CInt(mobjRecordHelper.getField(0, 0)) Then
            Dim lstrError As String
            lstrError = mobjRecordHelper.getField(0, 1)

            Throw New Exception("Tomcat Error : " & lstrError)
        End If
        Return True
    End Function
    'Overload for
    '1. first time for MW insertiona dn request of tokens
    '2. returns token of newly added row
    '----with first time Arraylist will be null But with OC array list wont be null
    Public Function FillMarketWatchData() As Boolean
        Dim lintReocrdPointer As Int16
        Try
            lintReocrdPointer = 0

            FillMarketWatch(lintReocrdPointer)

            FillColumns(lintReocrdPointer)

            If mobjRecordHelper.numberOfRecords() > lintReocrdPointer Then
                FillDatahash_BC_And_Attribute(lintReocrdPointer, "")
            End If

            If mobjRecordHelper.numberOfRecords() > lintReocrdPointer Then
                FillRows(lintReocrdPointer)
                FillDatahash_Rows_And_Legids()
                FillLegWiseCols()
                InitializeEvaluator()
                InitializeCellData()
            End If
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
       "Marketwatch col error : ", ex)
        End Try

    End Function
    ''' <summary>
    ''' Steps past the status record, reads every header field at its FIELDS index, splits FIELD4
    ''' into leg names, exchanges and markets, and leaves the pointer on the record after the header
    ''' (record 2 when called with 0).
    ''' </summary>
    Private Function FillMarketWatch(ByRef pintReocrdPointer As Int16) As Boolean
        Try
            pintReocrdPointer += 1
            mstrID = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.ID))
            mstrUSID = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.USID))
            mstrName = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.Name))
            mstrSegmentId = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.SegmentId))
            mstrFormat = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.Format))
            mstrCreatedBy = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.CreatedBy))
            mstrCreatedAt = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.CreatedAt))
            mstrLastUpdatedBy = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.LastUpdatedBy))
            mstrLastUpdatedAt = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.LastUpdatedAt))
            mstrFIELD1 = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.FIELD1))
            mstrFIELD2 = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.FIELD2))
            mstrFIELD3 = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.FIELD3))
            mstrFIELD4 = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.FIELD4))
            mstrROWSTATE = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.ROWSTATE))
            mstrType = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.Type))
            mstrAdmin = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.Admin))
            mstrNoOfLegs = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.NoOfLegs))
            mstrSortType = CType(mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.SortType)), GridConstants.SortType)
            mstrSortFrequency = mobjRecordHelper.getField(pintReocrdPointer, CInt(FIELDS.SortFrequency))

            Dim larrAllLegInfo As String()
            Dim larrLegInfo As String()
            Dim lintIndex As Int16
            ' FIELD4 holds comma-separated legs, each written as name^exchange^market; for example
            ' A^1^2,B^3^4 adds A and B, 1 and 3, and 2 and 4 to the name, exchange and market
            ' lists. Entries with fewer than three parts are skipped, extra parts are ignored, and
            ' items are added after whatever the lists already hold.
            larrAllLegInfo = mstrFIELD4.Split(CType(",", Char))
            For lintIndex = 0 To CType(larrAllLegInfo.Length - 1, Int16)
                larrLegInfo = larrAllLegInfo(lintIndex).Split(CType("^", Char))
                If larrLegInfo.Length >= 3 Then
                    mNameList.Add(larrLegInfo(0))
                    mExchangeList.Add(larrLegInfo(1))
                    mMarketList.Add(larrLegInfo(2))
                End If
            Next

            pintReocrdPointer += 1
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillColumns: Error is ", ex)
        End Try
    End Function
    ''' <summary>
    ''' Reads the column count from field 2 of the current record, then builds one MWColumn from
    ''' each following record using the leg names, and hands the finished array to the control. The
    ''' pointer ends on the record after the last column; a count of zero gives an empty array.
    ''' </summary>
    Private Function FillColumns(ByRef pintReocrdPointer As Int16) As Boolean
        Try
            Dim lintTotalColsNo As Int16 = CType(mobjRecordHelper.getField(pintReocrdPointer, 2), Int16)
            Dim larrColumns(lintTotalColsNo - 1) As MWColumn
            Dim larrColumnInfo As String()
            Dim lintColIndex As Int16
            pintReocrdPointer += 1
            For lintColIndex = 0 To CType(lintTotalColsNo - 1, Int16)
                larrColumnInfo = mobjRecordHelper.getRecord(pintReocrdPointer)
                ' Field 3 of a column record, when it is not blank, is forced to the column's
                ' array index, so a record that says 5 at index 2 becomes 2; a blank field 3 stays
                ' blank.
                If larrColumnInfo(3).Trim.Length > 0 Then
                    If CDbl(larrColumnInfo(3)) <> lintColIndex Then
                        larrColumnInfo(3) = CStr(lintColIndex)
                    End If
                End If
                larrColumns(lintColIndex) = New MWColumn(larrColumnInfo, mNameList)
                ' If several columns carry a positive SortDirection, the last one read wins.
                If larrColumns(lintColIndex).SortDirection > 0 Then
                    mintSortableColumn = CType(larrColumns(lintColIndex).Position, Int16)
                End If
                pintReocrdPointer += 1
            Next
            mobjMarketWatchControl.MW_Columns_Array = larrColumns
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillColumns: Error is ", ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the row count from field 2 of the current record and appends that many MWRow objects
    ''' to the control's rows array, creating the array when there is none. Returns the keys of
    ''' every new row joined by ~, and sets mintMaxRowPos to the total row count.
    ''' </summary>
    Private Function FillRows(ByRef pintReocrdPointer As Int16) As String
        Try
            Dim lintTotalRowsNo As Int16 = CType(mobjRecordHelper.getField(pintReocrdPointer, 2), Int16)
            Dim larrRows() As MWRow
            Dim lintArrayIndexWithInArray As Int16
            Dim lintRowIndex As Int16
            Dim lstrOldExchMarket As String = ""
            Dim lstrKeys As String = ""
            Dim lstrStringToAppend As String = ""
            pintReocrdPointer += 1

            larrRows = mobjMarketWatchControl.MW_Rows_Array
            ' When appending, with 3 existing rows and 2 new ones the array grows to 5,
            ' lintTotalRowsNo becomes 5, and the loop below fills slots 3 and 4; on a new array
            ' the start index keeps its default of 0.
            If larrRows Is Nothing Then
                ReDim larrRows(lintTotalRowsNo - 1)
            Else
                lintArrayIndexWithInArray = CType(larrRows.Length, Int16)
                ReDim Preserve larrRows(larrRows.Length - 1 + lintTotalRowsNo)
                lintTotalRowsNo = CType(larrRows.Length, Int16)
            End If


            For lintArrayIndexWithInArray = lintArrayIndexWithInArray To CType(lintTotalRowsNo - 1, Int16)
                Dim larrRowInfo As String() = mobjRecordHelper.getRecord(pintReocrdPointer)
                Dim lobjMWRow As MWRow = New MWRow(larrRowInfo)
                ' A row whose server position is 0 takes its array slot as its screen position.
                ' YPosition is 20 units per slot, so slot 3 gives 60.
                If lobjMWRow.PositionOnScreen = 0 Then
                    lobjMWRow.PositionOnScreen = lintArrayIndexWithInArray
                End If
                lobjMWRow.YPosition = (lintArrayIndexWithInArray * 20)
                larrRows(lintArrayIndexWithInArray) = lobjMWRow
                pintReocrdPointer += 1
                ' Keys are chained with ~ both between rows and between legs; rows with keys [a,b]
                ' and [c] give a~b~c.
                lstrKeys = lstrKeys & lstrStringToAppend & Join(lobjMWRow.KeysTEM, "~")
                lstrStringToAppend = "~"
            Next lintArrayIndexWithInArray
            mintMaxRowPos = CType(larrRows.Length, Int16)
            mobjMarketWatchControl.MW_Rows_Array = larrRows
            Return lstrKeys
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillRows: Error is ", ex)
        End Try
    End Function
    ''' <summary>
    ''' Turns quote records into MWRef entries of mDatahash and returns the refs it touched, in
    ''' record order. With a pointer of -1 the string argument is parsed as one message: only its
    ''' record 0 is read, and if its key is not already in mDatahash, Nothing is returned and
    ''' nothing is added. Otherwise the count comes from field 2 of the current record of
    ''' mobjRecordHelper, the following records are read, and each processed key is appended to the
    ''' string argument with ~ between keys. The pointer ends after the last record read.
    ''' </summary>
    Public Function FillDatahash_BC_And_Attribute(ByRef pintReocrdPointer As Int16, ByRef pstrBCMessageArrived_OR_ReturnKeys As String) As ArrayList
        Try
            Dim lintTotalRowsNo As Int16 = 0

            Dim lobjReturnArrayList As New ArrayList
            Dim lblnDoingFirstTime As Boolean = False
            Dim lblnIsFromBroadCast As Boolean = False
            Dim strPrefix As String = ""
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            If pintReocrdPointer = -1 Then
                pintReocrdPointer = 0
                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrBCMessageArrived_OR_ReturnKeys)
                ' Only one record is read here: the pointer is 0, so the count is 1.
                lintTotalRowsNo = CType(pintReocrdPointer + 1, Int16)
                lblnDoingFirstTime = True
            Else
                lintTotalRowsNo = CType(mobjRecordHelper.getField(pintReocrdPointer, 2), Int16)
                pintReocrdPointer += 1
                lobjRecordHelper = mobjRecordHelper
                lblnIsFromBroadCast = True
            End If

            Dim lintCounter As Int16
            Dim lstrTokenDataRecord As String()
            For lintCounter = 0 To CType(lintTotalRowsNo - 1, Int16)
                Dim lstrTEMKey As String

                lstrTokenDataRecord = lobjRecordHelper.getRecord(pintReocrdPointer)

                ' A key of 0^0^0 cannot identify a quote, so the record's field 57 is used as the
                ' key instead; a record without field 57 is skipped.
                If CDbl(lstrTokenDataRecord(4)) = 0 AndAlso CDbl(lstrTokenDataRecord(2)) = 0 AndAlso CDbl(lstrTokenDataRecord(3)) = 0 Then
                    Debug.WriteLine("Possible mis-match of Scrips on the server and client side. Or the scrip has changed.")
                    If (lstrTokenDataRecord.Length > 57) Then
                        lstrTEMKey = lstrTokenDataRecord(57).Trim()
                    Else
                        Debug.WriteLine("Corrupt 61 Message from the server .")
                        pintReocrdPointer += 1
                        Continue For
                    End If
                Else
                    ' The usual key joins field 4, field 2 and field 3 with ^, so fields 4=101,
                    ' 2=1 and 3=2 give 101^1^2.
                    lstrTEMKey = lstrTokenDataRecord(4) & "^" & lstrTokenDataRecord(2) & "^" & lstrTokenDataRecord(3)
                End If
                Dim lobjMWRef As MWRef
                lobjMWRef = CType(mDatahash.Item(lstrTEMKey), MWRef)
                ' In the single-message path an unknown key ends the call with Nothing, so a
                ' message for a quote that is not on this market watch adds nothing.
                If lblnDoingFirstTime Then
                    If lobjMWRef Is Nothing Then
                        Return Nothing
                    End If
                End If
                If lobjMWRef Is Nothing Then
                    lobjMWRef = New MWRef(lstrTokenDataRecord)
                    mDatahash.Add(lstrTEMKey, lobjMWRef)
                Else
                    ' An existing ref takes the new values and its linked cells are repainted at
                    ' once. During the constructor's load the hash starts empty, so each record
                    ' creates a ref and nothing is painted unless a key repeats.
                    lobjMWRef.setAttributes(lstrTokenDataRecord)
                    PaintTick(lobjMWRef)
                End If
                pintReocrdPointer += 1
                lobjReturnArrayList.Add(lobjMWRef)
                If lblnIsFromBroadCast Then
                    ' Keys are collected only in the section path; AddRow sends this ~ list in its
                    ' Open message.
                    pstrBCMessageArrived_OR_ReturnKeys = pstrBCMessageArrived_OR_ReturnKeys & strPrefix & lstrTEMKey
                    strPrefix = "~"
                End If

                lstrTEMKey = Nothing
            Next lintCounter
            lstrTokenDataRecord = Nothing
            lobjRecordHelper = Nothing
            Return lobjReturnArrayList
        Catch ex As Exception
            Debug.WriteLine("Error FillDatahash_BC_And_Attribute " & ex.StackTrace)
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillDatahash : Error is ", ex)
        End Try
    End Function
    ''' <summary>
    ''' Links rows to the MWRefs of their legs, starting at pintRow (or at 0 when it is -1), and
    ''' passes each ref to its row for the matching leg index. A ref's Rows and LegIDs lists are
    ''' parallel: item i pairs a row with the leg index at which the ref appears in it. A missing
    ''' ref throws with the row, leg and key in the message, and a Nothing rows array throws before
    ''' any work is done.
    ''' </summary>
    Private Function FillDatahash_Rows_And_Legids(Optional ByVal pintRow As Int16 = -1) As Boolean
        Dim lintFromRow As Int16 = 0
        Dim larrRows() As MWRow = mobjMarketWatchControl.MW_Rows_Array

        If larrRows Is Nothing Then
            Throw (New Exception("Row in Marketwatch is blank"))
        End If
        If pintRow <> -1 Then
            lintFromRow = pintRow
        End If
        Try
            Dim lobjMWRow As MWRow
            Dim lintRowIndex As Int16
            Dim lintKeysLegIndex As Int16
            Dim lobjMWRef As MWRef
            Dim larrRowStorer As ArrayList
            Dim larrLegIDStorer As ArrayList
            Dim lstrToken As String
            For lintFromRow = lintFromRow To larrRows.Length - 1
                lobjMWRow = larrRows(lintFromRow)
                lintRowIndex = CType(lobjMWRow.KeysTEM.Length - 1, Int16)
                For lintKeysLegIndex = 0 To lintRowIndex
                    lstrToken = lobjMWRow.KeysTEM(lintKeysLegIndex)
                    lobjMWRef = CType(mDatahash.Item(lstrToken), MWRef)
                    If Not lobjMWRef Is Nothing Then
                        larrRowStorer = lobjMWRef.Rows
                        larrLegIDStorer = lobjMWRef.LegIDs
                        ' lintRowIndex is the row's last leg index, so 0 means a single-leg row.
                        ' Multi-leg rows always add a pair, but a single-leg row is linked only
                        ' when the ref has no pairs yet, so a ref that is already linked does not
                        ' gain a single-leg row.
                        If lintRowIndex > 0 Then
                            larrRowStorer.Add(lobjMWRow)
                            larrLegIDStorer.Add(lintKeysLegIndex)
                        Else
                            If larrRowStorer.Count = 0 AndAlso larrLegIDStorer.Count = 0 Then
                                larrRowStorer.Add(lobjMWRow)
                                larrLegIDStorer.Add(lintKeysLegIndex)
                            End If
                        End If
                    Else
                        Throw New Exception("Broadcast Data is not there for " & ControlChars.NewLine & " row : " & CStr(lintFromRow) & ControlChars.NewLine & " Leg : " & CStr(lintKeysLegIndex) & ControlChars.NewLine & " security Market|Token|Exchange: " & lobjMWRow.KeysTEM(lintKeysLegIndex) & ControlChars.NewLine & " is not There ....")
                    End If
                    ' This runs for every leg, whether or not a new pair was added above.
                    lobjMWRow.FillRowData(lintKeysLegIndex, lobjMWRef)

                Next lintKeysLegIndex

            Next lintFromRow
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillDatahash_BC_Attribute: Error is ", ex)
        End Try


    End Function

    ''' <summary>
    ''' For every row linked to the ref, evaluates all formulas against that row's FormulaContext
    ''' and writes each result, formatted to two decimals, into the row's cell for the matching
    ''' formula column, setting the cell's up, down or no-change state against the old value. Each
    ''' of these cells must already hold an MWData; FillCellData puts 0.00 there for every formula
    ''' column. A row linked to the ref more than once is evaluated once for each link.
    ''' </summary>
    Public Sub evaluateRowFormulas(ByRef pobjMWRef As MWRef)


        Dim larrRowStorer As ArrayList

        Dim lintRowLoop As Int16
        Dim lintColLoop As Int16

        Dim lobjMWRef As MWRef = pobjMWRef
        larrRowStorer = lobjMWRef.Rows
        Dim larrEvaluators() As Element

        Dim lintRow As Int16
        Dim lintCol As Int16

        Dim lobjMWColumn As MWColumn
        Dim lstrText As String
        Dim ObjMwData As MWData
        Dim lstrold As Double
        Dim ldblValue As Double
        Dim objMWRow As MWRow

        For lintRowLoop = 0 To larrRowStorer.Count - 1
            objMWRow = CType(larrRowStorer.Item(lintRowLoop), MWRow)

            lintRow = CType(objMWRow.PositionOnScreen, Int16)

            larrEvaluators = mobjEvaluator.Evaluate(objMWRow.FormulaContext)

            For lintColLoop = 0 To CType(mFormulaCols.Count - 1, Int16)
                lobjMWColumn = CType(mFormulaCols.Item(lintColLoop), MWColumn)
                lintCol = CType(lobjMWColumn.Position, Int16)

                '' get old  value Of the cell fromm the backend if it is not empty
                ObjMwData = mobjMarketWatchControl.MWData_2D_Array(lintRow)(lintCol)
                ' Result i of the evaluator belongs to mFormulaCols item i.
                ldblValue = larrEvaluators(lintColLoop).DoubleValue
                lstrText = ldblValue.ToString("0.00")
                ' The old value is rounded to two places the same way as the new one, so only a
                ' change that shows in two decimals counts. An old 10.004 against a new 10.00 is
                ' no change, while a new 10.5 gives 10.50 and going up. A blank or non-numeric old
                ' value counts as 0.
                If ObjMwData.Value.Trim = "" OrElse Not IsNumeric(ObjMwData.Value) Then
                    lstrold = 0.0
                Else
                    ldblValue = CDbl(ObjMwData.Value)
                    lstrold = CDbl(ldblValue.ToString("0.00"))
                End If


                'check for tick condition
                If mobjMarketWatchControl.GetKeys(lintRow, -1).IndexOf("^-1^-1") = -1 Then
                    If CType(lstrText, Double) > lstrold Then
                        ObjMwData.State = GridConstants.CellState.CellStateGoingUp
                        ObjMwData.Value = lstrText
                    ElseIf CType(lstrText, Double) < lstrold Then
                        ObjMwData.State = GridConstants.CellState.CellStateGoingDown
                        ObjMwData.Value = lstrText
                    Else    ' No change Condition	
                        ObjMwData.State = GridConstants.CellState.CellStateNoChange
                        ' On no change the cell text is left as it was, unless the cell is blank.
                        If ObjMwData.Value.Trim = "" Then
                            ObjMwData.Value = lstrText
                        End If
                    End If
                Else        'normal condition, when no change in existing condition
                    ObjMwData.State = GridConstants.CellState.CellStateNoChange
                    ObjMwData.Type = GridConstants.DataType.GridTypeString
                    ObjMwData.Value = ""
                End If
            Next lintColLoop
        Next lintRowLoop

        Return
    End Sub
    ''' <summary>
    ''' Splits the control's column array into per-leg lists by each column's LegID, and into the
    ''' formula list by a non-blank FormulaText, keeping column order in both. Both structures are
    ''' rebuilt from scratch on each call. Each LegID must lie between 0 and NoOfLegs minus 1, or
    ''' indexing throws. Example: with NoOfLegs 2 and columns [leg 0, leg 1, formula], leg 0 gets
    ''' the first column, leg 1 the second, and the formula list the third.
    ''' </summary>
    Private Function FillLegWiseCols() As Boolean
        Try
            Dim larrLeg As ArrayList
            Dim larrMWColumns As MWColumn()
            Dim lobjMWColumn As MWColumn
            Dim lintCounter As Int16
            Dim lstrcolid As String
            Dim lintLoop As Int16


            larrMWColumns = mobjMarketWatchControl.MW_Columns_Array
            If larrMWColumns Is Nothing Then
                Throw New Exception("inside lobjMWColumns obj is Nothing")
            Else
                ' NoOfLegs is the header string, so "2" gives slots 0 and 1.
                ReDim marrLegWiseCols(CDbl(mstrNoOfLegs) - 1)
            End If
            mFormulaCols.Clear()
            For lintCounter = 0 To CType(larrMWColumns.Length - 1, Int16)
                lobjMWColumn = larrMWColumns(lintCounter)
                lstrcolid = Trim(lobjMWColumn.FormulaText) & ""
                If lstrcolid = "" Then
                    lintLoop = CType(lobjMWColumn.LegID, Int16)
                    larrLeg = marrLegWiseCols(lintLoop)
                    If larrLeg Is Nothing Then
                        larrLeg = New ArrayList
                        marrLegWiseCols(lintLoop) = larrLeg
                    End If
                    larrLeg.Add(lobjMWColumn)
                Else
                    If mFormulaCols Is Nothing Then
                        mFormulaCols = New ArrayList
                    End If
                    mFormulaCols.Add(lobjMWColumn)
                End If
            Next lintCounter
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error in FillDatahash : Error is ", ex)
        End Try

    End Function


    ''' <summary>
    ''' Deletes the row at pintRowIndex. Unless pblnForLocal is set, it first asks the server to
    ''' delete the row's tokens; with pblnForLocal, a built-in success response skips that call, but
    ''' the Remove message and unlinking still run. Returns False for an empty rows array or for a
    ''' server error, which is shown in a message box, and True otherwise. MW_Rows_Array and the
    ''' grid data are not changed here; only the hash links and mintMaxRowPos are.
    ''' </summary>
    Public Function DeleteRow(ByVal pintRowIndex As Integer, Optional ByVal pblnForLocal As Boolean = False) As Boolean
        Dim larrRows As ArrayList = New ArrayList
        Dim larrValues As ArrayList = New ArrayList
        Dim lstrResponse As String = ""
        If mobjMarketWatchControl.MW_Rows_Array.Length = 0 Then
            Return False
        End If

        Dim lobjSelectedRow As MWRow = mobjMarketWatchControl.MW_Rows_Array(pintRowIndex)
        Dim lintTotalLeg As Int16 = CType(lobjSelectedRow.KeysTEM.Length, Int16)
        If pblnForLocal = False Then
            Dim larrToken() As Integer
            larrToken = lobjSelectedRow.IDs()

            Dim lintKeyIndex As Int16

            ' Request layout: rowcount with the leg count, then MWTID and MWTROWSTATE numbered per
            ' leg, then two empty pairs; a two-leg row sends rowcount=2, MWTID0, MWTROWSTATE0,
            ' MWTID1, MWTROWSTATE1 and the blanks. IDs and RowStates must have at least one entry
            ' per key.
            larrRows.Add("rowcount")
            larrValues.Add(lintTotalLeg.ToString)
            For lintKeyIndex = 0 To CType(lintTotalLeg - 1, Int16)
                larrRows.Add("MWTID" & CStr(lintKeyIndex))    ''token
                larrValues.Add(larrToken(lintKeyIndex).ToString)

                larrRows.Add("MWTROWSTATE" & CStr(lintKeyIndex))
                larrValues.Add(lobjSelectedRow.RowStates(lintKeyIndex).ToString)
            Next
            larrRows.Add("")
            larrValues.Add("")
            larrRows.Add("")
            larrValues.Add("")

            Dim lstrURL As String = Constants.MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS
            Dim larrKeyToSend() As String = CType(larrRows.ToArray(GetType(String)), String())
            Dim larrValuesToSend() As String = CType(larrValues.ToArray(GetType(String)), String())

            lstrResponse = mobjGetDataForStocks.GetDataFromServer(lstrURL, larrKeyToSend, larrValuesToSend, False, Nothing)

        Else
            lstrResponse = "0|Scrip Successfully Deleted|"
        End If

        ' A status of 0 in field 0 means success, as in the canned local response; a nonzero
        ' status shows field 1 and leaves everything as it was.
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrResponse)
        If CInt(lobjRecordHelper.getField(0, 0)) Then
            Dim lstrError As String
            lstrError = lobjRecordHelper.getField(0, 1)
            MessageBox.Show("Error : " & lstrError, "DeleteTokenError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' The message is Remove|user|login key|market watch ID| followed by the row's keys joined
        ' by ~, for example ending in k0~k1. It goes to mobjHBSocket, else to mobjReceiveSocket,
        ' or over HTTP when that flag is set; with no socket and HTTP off, nothing is sent.
        Dim lstrToSend As String = "Remove|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & mstrID & "|"
        Dim lintIndex As Int16
        Dim lstrPrefix As String = ""
        For lintIndex = 0 To CType(lintTotalLeg - 1, Int16)
            lstrToSend &= lstrPrefix & lobjSelectedRow.KeysTEM(lintIndex)
            lstrPrefix = "~"
        Next lintIndex
        If mblnBroadCastOverHTTP = False Then
            If Not mobjHBSocket Is Nothing Then
                mobjHBSocket.send(lstrToSend)
            ElseIf Not mobjReceiveSocket Is Nothing Then
                mobjReceiveSocket.send(lstrToSend)
            End If
        Else
            mobjGetDataForStocks.SendMessageOverHTTP(lstrToSend, Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, Nothing, False)
        End If
        Dim lstrhtkeyTEM As String
        Dim lobjRef As MWRef
        Dim larrRowStorer As ArrayList
        Dim larrLegIDStorer As ArrayList
        For lintIndex = 0 To CType(lintTotalLeg - 1, Int16)
            lstrhtkeyTEM = lobjSelectedRow.KeysTEM(lintIndex)
            lobjRef = CType(mDatahash.Item(lstrhtkeyTEM), MWRef)
            Dim lintRowPosition As Integer = pintRowIndex
            If Not lobjRef Is Nothing Then
                larrRowStorer = lobjRef.Rows
                larrLegIDStorer = lobjRef.LegIDs
                Dim lintIndex1 As Int16
                ' Walks backward so RemoveAt does not shift entries not yet checked; Rows and
                ' LegIDs are removed at the same index so they stay parallel. Matching compares
                ' PositionOnScreen with pintRowIndex.
                For lintIndex1 = CType(larrRowStorer.Count - 1, Int16) To 0 Step -1
                    Dim lobjMWRow As MWRow = CType(larrRowStorer.Item(lintIndex1), MWRow)
                    If lobjMWRow.PositionOnScreen = lintRowPosition Then
                        larrRowStorer.RemoveAt(lintIndex1)
                        larrLegIDStorer.RemoveAt(lintIndex1)
                    End If
                Next
                ' A ref left with no rows is dropped from mDatahash and its data array is
                ' released, so later broadcasts for that key find nothing.
                If larrRowStorer.Count = 0 Then
                    mDatahash.Remove(lstrhtkeyTEM)
                    lobjRef.MWDataArray = Nothing
                    lobjRef = Nothing
                End If
            End If
        Next

        mintMaxRowPos -= 1
        Return True

    End Function    ' DeleteRow

    ''' <summary>
    ''' Adds rows from a response whose record 0 carries the status in fields 0 and 1 and the
    ''' quote-record count in field 2, followed by the quote records and then a row section. Quote
    ''' refs are created or refreshed first; the new rows are then appended and linked from the
    ''' first new slot, and the leg lists, evaluator and grid size are rebuilt. Each returned ref
    ''' then has its cells filled and its formulas evaluated. Any exception, including a server
    ''' error, returns False without undoing the steps already done.
    ''' </summary>
    Public Function AddRow(ByVal pstrResponse As String, Optional ByVal pblnMultiRecords As Boolean = False) As Boolean
        'This Function is used for updating the hash..after sucessfully adding the sccript


        ' On Click of Add button in Script Launch Button
        Dim lintCurrRecord As Int16 = 0
        ' The new response replaces the parser, so all later reads in this call come from it.
        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)

        Try
            If isServerError() Then
                Dim larrNewRows As ArrayList
                Dim lstrKeysToSend As String = ""
                Dim lintCounter As Int16
                larrNewRows = FillDatahash_BC_And_Attribute(lintCurrRecord, lstrKeysToSend)

                ' As we get new row ahs to be added/inserted at the end
                ' so optimal way would be append the MWRow Array, instead of appending the complete array
                Dim lintFirstNewRow As Int16 = 0
                ' The old row count is kept so that only rows added by FillRows are linked;
                ' linking old rows again would add their pairs a second time to multi-leg refs.
                If Not mobjMarketWatchControl.MW_Rows_Array Is Nothing Then
                    lintFirstNewRow = CType(mobjMarketWatchControl.MW_Rows_Array.Length, Int16)
                End If
                FillRows(lintCurrRecord)
                '--- FillDataHash ---
                FillDatahash_Rows_And_Legids(lintFirstNewRow)
                FillLegWiseCols()
                InitializeEvaluator()
                InitializeCellData()
                If larrNewRows IsNot Nothing Then
                    For lintCounter = 0 To CType(larrNewRows.Count - 1, Int16)
                        Dim lobjMWRef As MWRef
                        Dim larrRowStorer As ArrayList
                        Dim larrLegIDStorer As ArrayList
                        Dim larrMWColumns As MWColumn()
                        Dim objMWColumn As MWColumn
                        Dim larrMWData() As MWData

                        lobjMWRef = CType(larrNewRows.Item(lintCounter), MWRef)

                        ' Filling with the ref and a blank key walks only that ref's rows and
                        ' legs, and evaluateRowFormulas then writes formula values over the 0.00
                        ' that the fill put in.
                        FillCellData("", lobjMWRef)
                        evaluateRowFormulas(lobjMWRef)
                    Next lintCounter
                End If
                ''not writing this code for database column configured as multirecord(OC case when user select mutiple rows)
                '--- This code is used to scroll the grid automatically. ---
                'For the addrow case
                If pblnMultiRecords = False Then
                    ' Skipped when pblnMultiRecords is True; otherwise FillData(False) is called
                    ' when the current row is the last grid row, and OnRowShifted is called from
                    ' the last row to the current one when it is not.
                    If mobjMarketWatchControl.MWData_2D_Array.Length - 1 = mobjMarketWatchControl.CurRow Then
                        mobjMarketWatchControl.FillData(False)
                    Else
                        mobjMarketWatchControl.OnRowShifted(mobjMarketWatchControl.MWData_2D_Array.Length - 1, mobjMarketWatchControl.CurRow)
                    End If
                End If
                ' The Open message has the same layout as Remove, carries the ~ list of quote keys
                ' collected by FillDatahash_BC_And_Attribute, and goes by the same socket or HTTP
                ' choice.
                Dim lstrToSend As String = "Open|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & mstrID & "|" & lstrKeysToSend
                If Not mblnBroadCastOverHTTP Then
                    If Not mobjHBSocket Is Nothing Then
                        mobjHBSocket.send(lstrToSend)
                    ElseIf Not mobjReceiveSocket Is Nothing Then
                        mobjReceiveSocket.send(lstrToSend)
                    End If
                Else
                    mobjGetDataForStocks.SendMessageOverHTTP(lstrToSend, Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, Nothing, False)
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function        ' AddRow

    ''' <summary>
    ''' Applies the header's sort settings to the control. SortOnBoot hands over the sortable column
    ''' and, unless SortFrequency is -1, starts AutoSortTimer at SortFrequency seconds, so "5" gives
    ''' 5000 ms. sortOnContinues and NOAutosort stop the timer and leave the control's sortable
    ''' column at -1; for sortOnContinues, FillCellData calls AutoShort instead. Any other value
    ''' changes nothing, and a non-numeric SortFrequency throws in the first two branches.
    ''' </summary>
    Public Sub SortOnColumn()
        If SortType = GridConstants.SortType.SortOnBoot Then
            mobjMarketWatchControl.mintSortableColumn = mintSortableColumn
            If CDbl(SortFrequency) <> -1 Then
                mobjMarketWatchControl.AutoSortTimer.Interval = CType(CDbl(SortFrequency) * 1000, Int32)
                mobjMarketWatchControl.AutoSortTimer.Start()
            End If
        ElseIf SortType = GridConstants.SortType.sortOnContinues Then
            mobjMarketWatchControl.AutoSortTimer.Interval = CInt(SortFrequency)
            mobjMarketWatchControl.mintSortableColumn = mintSortableColumn
            mobjMarketWatchControl.mintSortableColumn = -1
            mobjMarketWatchControl.AutoSortTimer.Stop()
        ElseIf SortType = GridConstants.SortType.NOAutosort Then
            mobjMarketWatchControl.mintSortableColumn = -1
            mobjMarketWatchControl.AutoSortTimer.Stop()
        End If

    End Sub
    ''' <summary>
    ''' Colours are applied before the cells are filled and shown, so the first ShowMW draws with
    ''' the user's colours; any error is rethrown wrapped.
    ''' </summary>
    Public Function paint() As Boolean
        Try
            LoadUserSelectedColors()
            FillCellData()
            mobjMarketWatchControl.SearchColumn = mstrSearchColumn
            mobjMarketWatchControl.ShowMW()
            Return True
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "Error while painting ", ex)
        End Try
    End Function
    ''' <summary>
    ''' Fills the grid for every key in mDatahash, then evaluates formulas and repaints cells for
    ''' each ref. Each keyed fill resets the formula cells of all rows to 0.00, so formula values
    ''' come only from the evaluation pass that follows.
    ''' </summary>
    Public Function FillCellData() As Boolean
        Dim lstrHTKeyTem As String
        Dim lobjRowArr As MWRef
        Try
            For Each lstrHTKeyTem In mDatahash.Keys
                'Referenve to the MW Hash
                FillCellData(lstrHTKeyTem)
            Next

            If Not mDatahash Is Nothing AndAlso mDatahash.Count > 0 Then
                ' Evaluation runs before PaintTick, so the repaint shows the new formula values
                ' and states.
                For Each lobjRowArr In mDatahash.Values
                    evaluateRowFormulas(lobjRowArr)
                    If Not lobjRowArr Is Nothing Then
                        PaintTick(lobjRowArr)
                        ' With continuous sorting, AutoShort runs once for each ref, so a full
                        ' fill sorts once per quote.
                        If Me.SortType = GridConstants.SortType.sortOnContinues Then
                            mobjMarketWatchControl.AutoShort()
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception(ex.Message & ControlChars.NewLine & _
                                        "PaintRows : ", ex)
        End Try
    End Function    ' PaintRows

    ''' <summary>
    ''' Copies one quote's data into the control's grid. Without a ref, it looks up the key and, in
    ''' each linked row, fills the leg columns of every leg whose key equals it; with a ref, the
    ''' legs come from the ref's own row and leg pairs. Rows whose key count differs from MaxLegs
    ''' are not filled, and a message box names them. Finally the formula cells are set to 0.00 for
    ''' all rows when no ref is given, or for the ref's rows when one is.
    ''' </summary>
    Private Function FillCellData(ByVal pstrHTKeyTEM As String, Optional ByVal pobjMWRef As MWRef = Nothing) As Boolean
        Dim larrRows As MWRow()
        Dim larrData As MWData()()
        Dim lobjFormulaMWColumn As MWColumn

        Try
            larrData = mobjMarketWatchControl.MWData_2D_Array
            Dim lobjMWRef As MWRef

            If Not pobjMWRef Is Nothing Then
                lobjMWRef = pobjMWRef
            Else
                lobjMWRef = CType(mDatahash.Item(pstrHTKeyTEM), MWRef)
            End If
            Dim larrRowStorer As ArrayList = lobjMWRef.Rows
            Dim larrLegIDStorer As ArrayList = lobjMWRef.LegIDs
            larrRows = CType(larrRowStorer.ToArray(GetType(MWRow)), MWRow())
            ' Find the MW Row
            Dim lintRow As Int16
            Dim larrLeg As MWColumn()
            Dim larrRefData As MWData()
            For lintRow = 0 To CType(larrRows.Length - 1, Int16)
                Dim lobjMWRow As MWRow = larrRows(lintRow)
                Dim lstrArrKeys As String() = lobjMWRow.KeysTEM
                ' CDbl of the header's leg count must equal the row's key count; MaxLegs 2 with a
                ' three-key row skips the row and shows the message box.
                If CDbl(MaxLegs) = lstrArrKeys.Length Then
                    Dim lintThisRowMaxLegs As Int16

                    For lintThisRowMaxLegs = 0 To CType(lstrArrKeys.Length - 1, Int16)
                        Dim lstrArrKey As String = lstrArrKeys(lintThisRowMaxLegs)
                        If Not pobjMWRef Is Nothing Then
                            Dim lintLeg As Int16
                            For lintLeg = 0 To CType(larrLegIDStorer.Count - 1, Int16)
                                ' This scan finds the pair linking this same row, compared by
                                ' reference, to this leg index; a row that holds the ref on two
                                ' legs matches once for each leg.
                                If larrRowStorer(lintLeg) Is lobjMWRow AndAlso larrLegIDStorer(lintLeg) = lintThisRowMaxLegs Then
                                    larrLeg = CType(marrLegWiseCols(CInt(larrLegIDStorer(lintLeg))).ToArray(GetType(MWColumn)), MWColumn())
                                    larrRefData = lobjMWRef.MWDataArray
                                    Dim lintColLoop As Int16
                                    For lintColLoop = 0 To CType(larrLeg.Length - 1, Int16)
                                        Dim szPosition As String
                                        Dim szPositionInMessage As String
                                        Dim szString As String
                                        lobjFormulaMWColumn = CType(larrLeg(lintColLoop), MWColumn)

                                        szPosition = CStr(lobjFormulaMWColumn.Position)
                                        szPositionInMessage = CStr(lobjFormulaMWColumn.PositionInMessage)
                                        szString = ""
                                        ' Example: a column at Position 4 with PositionInMessage 7
                                        ' makes the cell at the row's screen position, column 4,
                                        ' the same MWData instance as element 7 of the ref's data
                                        ' array, provided that array has more than 7 entries; with
                                        ' 7 or fewer entries, the new empty MWData stays in the
                                        ' cell.
                                        If CDbl(szPositionInMessage) <> -1 Then
                                            If larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) Is Nothing Then
                                                larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = New MWData
                                            End If
                                            If larrRefData.Length > Integer.Parse(szPositionInMessage) Then
                                                If larrRefData(CType(szPositionInMessage, Int16)) Is Nothing Then
                                                    larrRefData(CType(szPositionInMessage, Int16)) = New MWData
                                                End If
                                                szString = larrRefData(CType(szPositionInMessage, Int16)).Value
                                                larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = larrRefData(CType(szPositionInMessage, Int16))
                                            End If
                                        Else
                                            ' A column with no message position shows its own name
                                            ' as text.
                                            szString = lobjFormulaMWColumn.Name
                                            larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = New MWData(szString, GridConstants.DataType.GridTypeString)
                                        End If
                                    Next lintColLoop
                                End If
                            Next lintLeg

                        ElseIf lstrArrKey = pstrHTKeyTEM Then

                            ' Here the leg index is the key's position within the row's KeysTEM.
                            larrLeg = CType(marrLegWiseCols(lintThisRowMaxLegs).ToArray(GetType(MWColumn)), MWColumn())
                            larrRefData = lobjMWRef.MWDataArray
                            Dim lintColLoop As Int16
                            For lintColLoop = 0 To CType(larrLeg.Length - 1, Int16)
                                Dim szPosition As String
                                Dim szPositionInMessage As String
                                Dim szString As String
                                lobjFormulaMWColumn = CType(larrLeg(lintColLoop), MWColumn)

                                szPosition = CStr(lobjFormulaMWColumn.Position)
                                szPositionInMessage = CStr(lobjFormulaMWColumn.PositionInMessage)
                                szString = ""
                                If CDbl(szPositionInMessage) <> -1 Then
                                    If larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) Is Nothing Then
                                        larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = New MWData
                                    End If
                                    If larrRefData.Length > Integer.Parse(szPositionInMessage) Then
                                        If larrRefData(CType(szPositionInMessage, Int16)) Is Nothing Then
                                            larrRefData(CType(szPositionInMessage, Int16)) = New MWData
                                        End If
                                        szString = larrRefData(CType(szPositionInMessage, Int16)).Value
                                        larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = larrRefData(CType(szPositionInMessage, Int16))
                                    End If
                                Else
                                    szString = lobjFormulaMWColumn.Name
                                    larrData(lobjMWRow.PositionOnScreen)(CType(szPosition, Int16)) = New MWData(szString, GridConstants.DataType.GridTypeString)
                                End If

                            Next lintColLoop
                        End If
                    Next lintThisRowMaxLegs
                Else
                    System.Windows.Forms.MessageBox.Show("Please delete rows from database having row number " & CStr(lobjMWRow.PositionOnScreen) & _
                    ControlChars.NewLine & "MaxLegs = " & MaxLegs & _
                    "lstrKeys.Length = " & CStr(lstrArrKeys.Length))


                End If
            Next lintRow

            ' ---------------------------------------------------------------------------------
            'This loop is used to set all the formula columns to 0.00 initially
            Dim larrRowsLen As MWRow()
            ' Formula cells need an MWData before evaluateRowFormulas reads them, so each gets a
            ' new numeric 0.00, replacing any earlier value.
            If pobjMWRef Is Nothing Then
                larrRowsLen = mobjMarketWatchControl.MW_Rows_Array
            Else
                larrRowsLen = CType(pobjMWRef.Rows.ToArray(GetType(MWRow)), MWRow())
            End If
            For lintRow = 0 To CType(larrRowsLen.Length - 1, Int16)
                Dim lintFormulaColLoop As Int16
                For lintFormulaColLoop = 0 To CType(mFormulaCols.Count - 1, Int16)
                    lobjFormulaMWColumn = CType(mFormulaCols.Item(lintFormulaColLoop), MWColumn)
                    larrData(larrRowsLen(lintRow).PositionOnScreen)(lobjFormulaMWColumn.Position) = New MWData("0.00", GridConstants.DataType.GridTypeNumber)
                Next
            Next lintRow
            mobjMarketWatchControl.MWData_2D_Array = larrData
        Catch ex As Exception
            ' Example of how to use throw
            Throw New Exception("Error while paintcell in MrketWatchHelper ", ex)
        End Try
        Return True
    End Function ' PaintCell
    ''' <summary>
    ''' For every row and leg pair linked to the ref, repaints that leg's columns in the control and
    ''' in the Excel sheet, then repaints the row's formula columns in the control only. Returns the
    ''' last RePaintCell result, or False when the ref has no pairs.
    ''' </summary>
    Public Function PaintTick(ByRef pobjMWRef As MWRef) As Boolean
        ' This function will paint the complete Row and will change the Attribute of the Colors


        Dim lintExchange As Int16
        Dim lintMarket As Int16
        Dim lintRow As Int16 = 0
        Dim lintFormulaColLoop As Int16
        Dim lintColLoop As Int16
        Dim lobjFormulaMWColumn As MWColumn
        Dim larrMWColumns() As MWColumn
        Dim larrLegIDStorer As ArrayList
        Dim larrRowStorer As ArrayList
        Dim larrPaintRowStorer As ArrayList
        Dim larrPaintLegIDStorer As ArrayList
        Dim lobjMWRow As MWRow
        Dim lintFRR As Int16
        Dim lintLegLoop As Int16
        larrPaintRowStorer = pobjMWRef.Rows
        larrPaintLegIDStorer = pobjMWRef.LegIDs

        'This loop runs only once in case of Normal Marketwatch. In case of Buy-Sell Marketwatch, this will run twice because 
        ' twice row will be formed. One for Buy and one for Sell....
        Dim lintStart As Int16 = 0
        Dim lintEnd As Int16 = CType(larrPaintRowStorer.Count - 1, Int16)


        Dim lintLeg As Int16
        Dim larrLeg As MWColumn()
        For lintLegLoop = lintStart To lintEnd
            lobjMWRow = CType(larrPaintRowStorer.Item(lintLegLoop), MWRow)
            lintLeg = CType(larrPaintLegIDStorer.Item(lintLegLoop), Int16)
            lintRow = lobjMWRow.PositionOnScreen

            ' Each linked leg must have a column list here; a Nothing slot makes ToArray throw.
            larrLeg = CType(marrLegWiseCols(lintLeg).ToArray(GetType(MWColumn)), MWColumn())

            ' This loop is for atttribute change and evaluation of formulae for Rows...
            For lintColLoop = 0 To CType(larrLeg.Length - 1, Int16)
                ' Depending on the Attribute of the Token get the attribute of the Column
                lintFRR = CType(larrLeg(lintColLoop).Position, Int16)
                PaintTick = mobjMarketWatchControl.RePaintCell(lintRow, lintFRR)
                paintExcel(lintRow, lintFRR)

            Next lintColLoop
            For lintFormulaColLoop = 0 To CType(mFormulaCols.Count - 1, Int16)
                ' Depending on the Attribute of the Token get the attribute of the Column
                lobjFormulaMWColumn = CType(mFormulaCols.Item(lintFormulaColLoop), MWColumn)
                lintFRR = CType(lobjFormulaMWColumn.Position, Int16)
                PaintTick = mobjMarketWatchControl.RePaintCell(lintRow, lintFRR)
            Next lintFormulaColLoop
        Next lintLegLoop
    End Function

    ''' <summary>
    ''' Mirrors one grid cell into the worksheet: grid row r and column c go to sheet row r+2 and
    ''' column c+1, so cell (0,0) lands in row 2, column 1. The value is written as text, and the
    ''' fill colour follows the cell state: ColorIndex 4 for up, 3 for down, and black for no
    ''' change. Any error, such as a Nothing grid cell, is swallowed.
    ''' </summary>
    Private Sub paintExcel(ByVal pRow As Integer, ByVal pCol As Integer)
        ' Paint the cell in the excel sheet
        'Exception can come if excel sheet is not opened
        Try
            mSheet = mobjMarketWatchControl.getExcelWorkSheet()
            If Not mSheet Is Nothing Then
                'Sets value to "Text" to overcome the scientific notation and fraction values.
                mSheet.Cells(pRow + 2, pCol + 1).NumberFormat = "@"
                mSheet.Cells(pRow + 2, pCol + 1).Value = getMarketWatchControl.MWData_2D_Array(pRow)(pCol).Value
                If getMarketWatchControl.MWData_2D_Array(pRow)(pCol).State = GridConstants.CellState.CellStateGoingUp Then
                    mSheet.Cells(pRow + 2, pCol + 1).Interior.ColorIndex = 4
                End If
                If getMarketWatchControl.MWData_2D_Array(pRow)(pCol).State = GridConstants.CellState.CellStateGoingDown Then
                    mSheet.Cells(pRow + 2, pCol + 1).Interior.ColorIndex = 3
                End If
                If getMarketWatchControl.MWData_2D_Array(pRow)(pCol).State = GridConstants.CellState.CellStateNoChange Then
                    mSheet.Cells(pRow + 2, pCol + 1).Interior.Color = ColorTranslator.ToOle(Color.Black)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Resizes the control's grid to MaxRow rows of MaxCol cells with ReDim Preserve, keeping
    ''' existing cells and leaving new ones Nothing; rows and cells beyond the new size are dropped,
    ''' and a Nothing grid or row is created at the new size. FillCellData indexes this grid by
    ''' PositionOnScreen and column Position, so both must fall inside these bounds. No return value
    ''' is assigned, so it returns False.
    ''' </summary>
    Public Function InitializeCellData() As Boolean

        Dim lintGridRow As Int16 = CType(mobjMarketWatchControl.MaxRow, Int16)
        Dim lintGridCol As Int16 = CType(mobjMarketWatchControl.MaxCol, Int16)
        Dim larrMWData_2D_Array()() As MWData = mobjMarketWatchControl.MWData_2D_Array

        ReDim Preserve larrMWData_2D_Array(lintGridRow - 1)

        Dim lintRowLoop As Int16
        Dim larrMWData() As MWData
        For lintRowLoop = 0 To lintGridRow - 1
            larrMWData = larrMWData_2D_Array(lintRowLoop)
            ReDim Preserve larrMWData(lintGridCol - 1)
            larrMWData_2D_Array(lintRowLoop) = larrMWData
        Next lintRowLoop
        mobjMarketWatchControl.MWData_2D_Array = larrMWData_2D_Array
    End Function


    ''' <summary>
    ''' Applies colours and font, parsed by clsReadColors from the first line of the colour file, to
    ''' the control, and returns True only when that succeeds. A missing file returns Nothing, which
    ''' is False. The outer bare Catch absorbs every error, including the wrapped one from the inner
    ''' block, so a bad line keeps whatever colours were already set and returns False. The reader
    ''' is closed in Finally.
    ''' </summary>
    Public Function LoadUserSelectedColors() As Boolean
        Dim lobjStreamReader As StreamReader
        Try
            'check if file exist in path 
            If Not File.Exists(mstrMWColorFilePath) Then
                Return Nothing
            End If

            lobjStreamReader = New StreamReader(mstrMWColorFilePath)

            Dim lstrDefaultColor As String = lobjStreamReader.ReadLine
            If Not lstrDefaultColor Is Nothing Then
                If lstrDefaultColor.Trim <> "" Then
                    Try
                        Dim lclsColors As New clsReadColors(lstrDefaultColor)
                        mobjMarketWatchControl.RowSelectBGColor = lclsColors.RowSelectBGColor

                        mobjMarketWatchControl.CellSelectBGColor = lclsColors.CellSelectColor

                        mobjMarketWatchControl.BackColor = lclsColors.GridBGColor
                        mobjMarketWatchControl.GridBGColor = lclsColors.GridBGColor
                        mobjMarketWatchControl.GridFGColor = lclsColors.GridFGColor

                        mobjMarketWatchControl.CellUpFillBGColor = lclsColors.CellUpFillBGColor
                        mobjMarketWatchControl.CellUpBorderBGColor = lclsColors.CellUpBorderBGColor
                        mobjMarketWatchControl.CellUpFillFGColor = lclsColors.CellUpFillFGColor
                        mobjMarketWatchControl.CellUpBorderFGColor = lclsColors.CellUpBorderFGColor
                        mobjMarketWatchControl.CellUpFontColor = lclsColors.CellUpFontColor

                        mobjMarketWatchControl.CellDownFillFGColor = lclsColors.CellDownFillFGColor
                        mobjMarketWatchControl.CellDownBorderFGColor = lclsColors.CellDownBorderFGColor
                        mobjMarketWatchControl.CellDownFillBGColor = lclsColors.CellDownFillBGColor
                        mobjMarketWatchControl.CellDownBorderBGColor = lclsColors.CellDownBorderBGColor
                        mobjMarketWatchControl.CellDownFontColor = lclsColors.CellDownFontColor

                        mobjMarketWatchControl.CellNochangeFillBGColor = lclsColors.CellNochangeFillBGColor
                        mobjMarketWatchControl.CellNochangeBorderBGColor = lclsColors.CellNochangeBorderBGColor
                        mobjMarketWatchControl.CellNochangeFillFGColor = lclsColors.CellNochangeFillFGColor
                        mobjMarketWatchControl.CellNochangeBorderFGColor = lclsColors.CellNochangeBorderFGColor
                        mobjMarketWatchControl.CellNoChangeFontColor = lclsColors.CellNoChangeFontColor

                        mobjMarketWatchControl.GridFont = lclsColors.GridFont
                        mobjMarketWatchControl.GridLinesColor = lclsColors.GridLinesColor

                        Return True
                    Catch ex As Exception
                        Throw (New Exception("Error Reading Color Defaults : " & ex.Message))
                    End Try
                End If
            End If
        Catch
        Finally
            If Not lobjStreamReader Is Nothing Then
                lobjStreamReader.Close()
            End If

        End Try
    End Function

    Public Shared Sub AddRowErrorOccured(ByVal pStrError As String)
        System.Windows.Forms.MessageBox.Show(pStrError, "Error While Add Row", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Example: token 101 on exchange 1, market 2 looks up key 101^1^2 through the string overload.
    ''' </summary>
    Public Function getPrice(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Double
        Dim lstrKeyEMT As String
        ' Key built as token^exchange^market.
        lstrKeyEMT = PintToken & "^" & PintExchange & "^" & PintMarket
        Return getPrice(lstrKeyEMT, pblnIsBuy)
    End Function

    ''' <summary>
    ''' Returns the ref's buy or sell price, or 0 when the hash is empty or the key is absent,
    ''' because the function value then keeps its default. A Nothing key with a non-empty hash makes
    ''' the Hashtable lookup throw, and that error is rethrown wrapped.
    ''' </summary>
    Public Function getPrice(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Double
        '----Find the MWRef---
        Try
            If mDatahash.Count > 0 Then
                Dim lobjMWRef As MWRef = CType(mDatahash(pstrKeyEMT), MWRef)
                If Not IsNothing(lobjMWRef) Then
                    getPrice = lobjMWRef.getPrice(pblnIsBuy)
                End If
            Else
                getPrice = CDbl("0.00")
                Exit Function
            End If
        Catch ex As Exception
            Throw New Exception("Error in getPrice:", ex)
        End Try


    End Function

    ''' <summary>
    ''' Uses the current row's key for the given exchange and market; with no current row or no
    ''' match the key is Nothing, which getPrice handles as described there.
    ''' </summary>
    Public Function getPriceOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Double
        Return getPrice(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)
    End Function    '  getPriceOfCurrentRow

    Public Function getQuantity(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Integer
        Dim lstrKeyEMT As String
        lstrKeyEMT = PintToken & "^" & PintExchange & "^" & PintMarket
        Return getQuantity(lstrKeyEMT, pblnIsBuy)
    End Function
    ''' <summary>
    ''' Same lookup as getPrice, returning 0 when the hash is empty or the key is absent.
    ''' </summary>
    Public Function getQuantity(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Integer

        '----Find the MWRef---
        Dim lintret As Integer = 0
        Try

            Dim lobjMWRef As MWRef

            If mDatahash.Count > 0 Then
                lobjMWRef = CType(mDatahash(pstrKeyEMT), MWRef)
                If Not IsNothing(lobjMWRef) Then
                    lintret = lobjMWRef.getQuantity(pblnIsBuy)
                Else
                    Return lintret
                End If
            Else
                Return lintret
            End If

        Catch ex As Exception
            Throw New Exception("Error in GetQuentity :", ex)
        End Try
        Return lintret
    End Function

    Public Function getQuantityOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Integer
        Return getQuantity(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)
    End Function    ' getQuantityOfCurrentRow

    ''' <summary>
    ''' Splits each key of the current row on ^ and returns the first whose exchange (part 1) and
    ''' market (part 2) equal the arguments, so exchange 1, market 2 matches 101^1^2. Returns
    ''' Nothing when there is no current row or no match.
    ''' </summary>
    Public Function getCurrentKey(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As String
        Dim larrCurrentKeys() As String = getCurrentKeys()
        Dim larrKeySplit As String()
        If IsNothing(larrCurrentKeys) Then
            Return Nothing
        End If
        Dim lintInd As Int16
        For lintInd = 0 To CType(larrCurrentKeys.Length - 1, Int16)
            larrKeySplit = Split(larrCurrentKeys(lintInd), "^")
            If CDbl(larrKeySplit(1)) = pintExchange And CDbl(larrKeySplit(2)) = pintMarket Then
                Return larrCurrentKeys(lintInd)
            End If
        Next lintInd
        Return Nothing
    End Function    ' GetCurrentKey

    ''' <summary>
    ''' Returns the KeysTEM of the row at the control's CurRow index in MW_Rows_Array, or Nothing
    ''' when the control is missing, CurRow is negative, there are no rows, or that slot is empty.
    ''' </summary>
    Public Function getCurrentKeys() As String()
        Dim lintRow As Integer
        If Not mobjMarketWatchControl Is Nothing Then
            lintRow = mobjMarketWatchControl.CurRow
        Else
            Return Nothing
        End If
        If lintRow < 0 Then
            Return Nothing
        End If

        If mobjMarketWatchControl.MW_Rows_Array Is Nothing OrElse mobjMarketWatchControl.MW_Rows_Array.Length = 0 Then
            Return Nothing
        End If

        Dim lobjMWRow As MWRow = mobjMarketWatchControl.MW_Rows_Array(lintRow)

        If lobjMWRow Is Nothing Then
            Return Nothing
        End If
        getCurrentKeys = lobjMWRow.KeysTEM
    End Function    ' GetCurrentKeys

    ''' <summary>
    ''' Returns the string -1 when the grid has no rows, otherwise the control's own current key,
    ''' and Nothing when there is no control.
    ''' </summary>
    Public Function getCurrentlySelectedLegsKey() As String
        If mobjMarketWatchControl Is Nothing Then
            Return Nothing
        End If
        Dim lstrCurrentKey As String
        If mobjMarketWatchControl.MaxRow = 0 Then
            Return CInt(-1)
        Else
            Dim ls As String = ""
            lstrCurrentKey = mobjMarketWatchControl.GetCurrentKey()
            getCurrentlySelectedLegsKey = lstrCurrentKey
        End If
    End Function    ' getCurrentlySelectedLegsKey

    ''' <summary>
    ''' Returns the token part of each current key, passed through Int32 so leading zeros are
    ''' dropped: 007^1^2 gives 7. Returns Nothing without a current row.
    ''' </summary>
    Public Function getCurrentTokens() As String()
        Dim larrReturn() As String
        Dim larrCurrentKeys() As String = getCurrentKeys()
        Dim larrKeySplit As String()
        If IsNothing(larrCurrentKeys) Then
            Return Nothing
        End If
        ReDim larrReturn(larrCurrentKeys.Length - 1)
        Dim lintInd As Int16
        For lintInd = 0 To CType(larrCurrentKeys.Length - 1, Int16)
            larrKeySplit = Split(larrCurrentKeys(lintInd), "^")
            larrReturn(lintInd) = CStr(CType(larrKeySplit(0), Int32))
        Next lintInd
        Return larrReturn
    End Function    ' getCurrentTokens

    ''' <summary>
    ''' Token of the current row's leg on the given exchange and market. Returning Nothing from an
    ''' Integer function yields 0, so 0 means either no current row or no matching leg.
    ''' </summary>
    Public Function getCurrentToken(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Integer
        Dim larrCurrentKeys() As String = getCurrentKeys()
        Dim larrKeySplit As String()
        If IsNothing(larrCurrentKeys) Then
            Return Nothing
        End If
        Dim lintInd As Int16
        For lintInd = 0 To CType(larrCurrentKeys.Length - 1, Int16)
            larrKeySplit = Split(larrCurrentKeys(lintInd), "^")
            If CDbl(larrKeySplit(1)) = pintExchange And CDbl(larrKeySplit(2)) = pintMarket Then
                Return CType(larrKeySplit(0), Int32)
            End If
        Next lintInd
        Return 0
    End Function    ' GetCurrentToken

    ''' <summary>
    ''' Passes the sheet to the control and caches what the control then returns; no return value is
    ''' assigned, so callers get Nothing.
    ''' </summary>
    Public Function setExcelWorkSheet(ByRef pSheet) As Object
        mobjMarketWatchControl.setExcelWorkSheet(pSheet)
        mSheet = mobjMarketWatchControl.getExcelWorkSheet
    End Function

    ''' <summary>
    ''' Returns the cached sheet, which paintExcel refreshes from the control on each write.
    ''' </summary>
    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function

End Class
