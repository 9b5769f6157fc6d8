' Extends the WinForms ListView to show record sets held in RecordSplitter.RecordHelper.
' SetMessage reads record 0 for the result code, row count, column count and optional totals row,
' builds one header per descriptor from records 1 to 4, adds the last N records as rows and then
' applies colour rules from the shared ColorController. A header click installs a new SortClass
' that keeps the totals row last. The context menu, rebuilt on each popup, saves column settings,
' exports CSV and copies rows. mobjColumnDetails must stay index-aligned with Columns, since
' sizing and sorting look details up by header index.
Imports System.Configuration
Imports System.Text
Imports System.IO

Public Class InheritedList


    ''' <summary>
    ''' Raised while saving column settings; the argument is passed ByRef so a handler can hand back
    ''' its own header collection, which is then persisted instead of this list's Columns.
    ''' </summary>
    Public Event GetColumnProperties(ByRef lobjColHeaderColl As ListView.ColumnHeaderCollection)
    ''' <summary>
    ''' Raised after the column selection dialog closes, and after saving settings when the reply
    ''' text is not empty, so the host can reload its layout.
    ''' </summary>
    Public Event ColumnResizePositionComplete()

#Region " Additions "
    ''' <summary>
    ''' Raised at the start of SaveToTextFile, before the save dialog opens, so a handler can bring
    ''' the rows up to date before they are written.
    ''' </summary>
    Public Event RefreshListView()
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Runs after InitializeComponent so the menu items exist; it caches the user id that the
        ' menu handlers later hand to frmScreenFields.
        Initialize()

        '-----Using Custom Control Style Doublebuffer in order to prevent flickering on resize------
        SetStyle(ControlStyles.DoubleBuffer, True)
        ' With Opaque set the control does not paint its own background, which goes together with
        ' the erase-background handling in WndProc while stopFlicker is on.
        SetStyle(ControlStyles.Opaque, True)
        '-----End of Style Doublebuffer--------------------------------------------------------------

        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True
        'moved from form load
        Dim objAppReader As AppSettingsReader = New AppSettingsReader()
        Try
            mintAutoAdjust = objAppReader.GetValue("AutoAdjust", GetType(Integer))
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error while fetching AutoAdjust from config file. ")
        End Try
    End Sub

#Region "GetDataForStocks Instance"

    Private Sub Initialize()
        ' Takes the object returned by GetInstance and copies its UserId once; mlngUserId is not
        ' reread later, so a later change to that object's UserId is not seen here.
        mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
        mlngUserId = mobjGetDataForStocks.UserId

    End Sub

#End Region
    '-----------------------------------------------------------------
    ' Resolves the flickering happening when a listview is refreshed
    Private mblnStopFlicker As Boolean = False
    ''' <summary>
    ''' Item whose on-screen rectangle is left unpainted during a background erase, so its current
    ''' pixels stay while the rest is cleared.
    ''' </summary>
    Private mobjItemToFreeze As ListViewItem = Nothing
    Private mobjLastItem As ListViewItem = Nothing
    ''' <summary>
    ''' Windows message sent when a window's background must be erased; WndProc intercepts it only
    ''' while stopFlicker is True.
    ''' </summary>
    Private WM_ERASEBKGND As Integer = &H14

    ''' <summary>
    ''' The list itself, for callers that reach its items through .ListView.
    ''' </summary>
    Public ReadOnly Property ListView() As ListView
        Get
            Return Me
        End Get
    End Property

    Public Property stopFlicker() As Boolean
        Get
            Return mblnStopFlicker
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFlicker = Value
        End Set
    End Property
    Public WriteOnly Property ItemToFreeze() As ListViewItem
        Set(ByVal Value As ListViewItem)
            mobjItemToFreeze = Value

        End Set
    End Property
    Public WriteOnly Property LastItemToFreeze() As ListViewItem
        Set(ByVal Value As ListViewItem)
            mobjLastItem = Value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' When stopFlicker is False every message, including background erase, goes to the base
        ' ListView unchanged.
        If mblnStopFlicker = True Then
            If m.Msg = WM_ERASEBKGND Then
                Try
                    Dim lobjBrushToPaint As Color
                    ' A disabled list is erased in the system Control colour so it matches the
                    ' greyed look; an enabled one uses BackColor.
                    lobjBrushToPaint = IIf(Me.Enabled, Me.BackColor, Color.FromKnownColor(KnownColor.Control))

                    'Exclude the area of the currently selected item 
                    '// from the device context and the subsequent paint job
                    Dim lgrapEraseArea As Graphics
                    ' WParam of this message carries the device context to erase; the message is
                    ' not passed on to the base class, so the default erase never runs while this
                    ' branch handles it.
                    lgrapEraseArea = Graphics.FromHdc(m.WParam)
                    If Not (mobjItemToFreeze Is Nothing) Then
                        ' The kept rectangle starts 2 pixels right of the item's left edge and is
                        ' 2 pixels narrower, so for an item at Left 0 and Width 200 the strip from
                        ' x 2 to x 200 keeps its pixels.
                        lgrapEraseArea.ExcludeClip(New Rectangle(mobjItemToFreeze.Bounds.Left + 2, mobjItemToFreeze.Bounds.Top, mobjItemToFreeze.Bounds.Width - 2, mobjItemToFreeze.Bounds.Height))
                    End If
                    If Not (mobjLastItem Is Nothing) Then
                        lgrapEraseArea.ExcludeClip(New Rectangle(mobjLastItem.Bounds.Left + 2, mobjLastItem.Bounds.Top, mobjLastItem.Bounds.Width - 2, mobjLastItem.Bounds.Height))
                    End If
                    '// fill the control with a solid brush, except for the selected item
                    Dim sbrushBack As New SolidBrush(lobjBrushToPaint)
                    ' After the exclusions the clip is the whole area minus the frozen items, so
                    ' one fill paints everything else.
                    Using lrgnClip As Region = lgrapEraseArea.Clip
                        lgrapEraseArea.FillRegion(sbrushBack, lrgnClip)
                    End Using
                    lgrapEraseArea.Dispose()
                    sbrushBack.Dispose()

                Catch ex As Exception

                End Try


            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If

    End Sub
#Region " WIN.INI IMPLEMENTATION "

    ''' <summary>
    ''' Shared by every instance: once built, the same Font object is assigned to each list through
    ''' the Font setter.
    ''' </summary>
    Private Shared mobjFont As Font

    ''' <summary>
    ''' Reads family, size and style from app settings; size and style are read as strings and
    ''' converted to Integer on assignment, and the size is taken in pixels. Any failure, such as a
    ''' missing key or a non-numeric size, leaves mobjFont unchanged.
    ''' </summary>
    Public Shared Sub LoadFontDetails()
        Dim objAppReader As AppSettingsReader = New AppSettingsReader()
        Try
            Dim strFontFamily As String = objAppReader.GetValue("FormFontFamily", GetType(String))
            Dim intFontSize As Integer = objAppReader.GetValue("FormFontSize", GetType(String))
            Dim intFontStyle As Integer = objAppReader.GetValue("FormFontStyle", GetType(String))

            ' Style is cast straight to FontStyle, so the stored number is read as a combination
            ' of the FontStyle flag values; the last argument is the GDI character set.
            mobjFont = New Font(strFontFamily, CType(intFontSize, Single), CType(intFontStyle, Drawing.FontStyle), GraphicsUnit.Pixel, Byte.Parse("0"))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The setter ignores the value given: on first use it builds the shared font (from config when
    ''' USE_COLORS is True, otherwise Tahoma at 11 pixels) and then applies that shared font, so no
    ''' single list can be given its own font through this property.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' mobjFont is built only once, on the first Font assignment made by any instance.
            If mobjFont Is Nothing Then
                If USE_COLORS Then
                    LoadFontDetails()
                Else
                    mobjFont = New Font("Tahoma", 11, Drawing.FontStyle.Regular, GraphicsUnit.Pixel, Byte.Parse("0"))
                End If
            End If
            MyBase.Font = mobjFont
        End Set
    End Property

    ''' <summary>
    ''' Shared switch: True makes the font come from app settings and enables colour rules in
    ''' ApplyColorToListView; it must be set before the first Font assignment to affect the font,
    ''' since the font is built only once.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True

#End Region

#Region " Properties "

    ''' <summary>
    ''' Whatever value is assigned, the base HideSelection is set to False, so selected rows stay
    ''' highlighted when the list loses focus.
    ''' </summary>
    Public Overloads Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property

    Private mblnSaveCheckBoxColumn As Boolean
    ''' <summary>
    ''' When True, the first column is exported even though CheckBoxes is on; otherwise
    ''' SaveToTextFile leaves column 0 out whenever checkboxes are shown.
    ''' </summary>
    Public Property SaveCheckBoxColumn() As Boolean
        Get
            Return mblnSaveCheckBoxColumn
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveCheckBoxColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' Assignments always force the base HoverSelection to False.
    ''' </summary>
    Public Overloads Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    ''' <summary>
    ''' Assignments always force full-row selection on, so a click anywhere in a row selects it.
    ''' </summary>
    Public Overloads Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal Value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property

    ''' <summary>
    ''' Lowers the row count that ApplyColorToListView walks, so after an item is removed the colour
    ''' loop stays within the items left.
    ''' </summary>
    Public Sub DecrementRecordCount()
        mintNumberOfRecords -= 1
    End Sub

    Private mstrScreenId As String
    Public Property ScreenId() As String
        Get
            Return mstrScreenId
        End Get
        Set(ByVal Value As String)
            mstrScreenId = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied from the data object in Initialize; handed to frmScreenFields only when it is
    ''' positive or no data object was obtained.
    ''' </summary>
    Private mlngUserId As Long

    Private mblnFetchNSaveToLDB As Boolean
    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Last record set given to SetMessage; ShowListViewColumns falls back to it when no other
    ''' helper is passed, and the header functions read its raw text.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Both counts come from record 0 of the last SetMessage; mintNumberOfColumns also limits how
    ''' many fields of each row AddListViewRows reads.
    ''' </summary>
    Private mintNumberOfColumns As Integer
    Private mintNumberOfRecords As Integer

    ''' <summary>
    ''' One entry per column header, in the same order as Columns, so entry n describes Columns(n);
    ''' AutoAdjustColumns and the column-click sorter rely on that.
    ''' </summary>
    Private mobjColumnDetails() As ColumnDetail

    ''' <summary>
    ''' When True, SetMessage resizes the whole control through SizeToFitGrid so every row and
    ''' column shows.
    ''' </summary>
    Private mblnAutoAdjustSize As Boolean
    Public Property AutoAdjustSize() As Boolean
        Get
            Return mblnAutoAdjustSize
        End Get
        Set(ByVal Value As Boolean)
            mblnAutoAdjustSize = Value
        End Set
    End Property

    Private mobjMySortClass As New SortClass
    ''' <summary>
    ''' Column clicked last; a click on the same column reverses the order and resets this to -1, so
    ''' a third click sorts the default way again.
    ''' </summary>
    Private mintPrevSelectedCol As Integer

    Private mblnAllowTextFileSaveOption As Boolean
    Public Property AllowTextFileSaveOption() As Boolean
        Get
            Return mblnAllowTextFileSaveOption
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowTextFileSaveOption = Value
            ' Shows or hides the export item at once; cmPersistInfo_Popup later sets its
            ' visibility again from ShowSaveToTextFile.
            mntSaveToTextFile.Visible = Value
        End Set
    End Property

    Private mblnDisableRightClick As Boolean
    ''' <summary>
    ''' When True, the popup hides the list's own menu items and returns before rebuilding the menu.
    ''' </summary>
    Public Property DisableRightClick() As Boolean
        Get
            Return mblnDisableRightClick
        End Get
        Set(ByVal Value As Boolean)
            mblnDisableRightClick = Value
        End Set
    End Property

    Private mstrDescription As String = ""
    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property
    Private mintIndex As Short = 1
    Public Property ControlIndex() As Short
        Get
            Return mintIndex
        End Get
        Set(ByVal Value As Short)
            mintIndex = Value
        End Set
    End Property

#Region "Variables for Sql Lite purposes"
    Private mobjSQLLiteScreensCon As System.Data.SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As System.Data.SqlClient.SqlConnection
#End Region

    ''' <summary>
    ''' These four flags decide which items cmPersistInfo_Popup shows; save settings, select columns
    ''' and export start on, the column-width item starts off.
    ''' </summary>
    Private mblnSaveSettings As Boolean = True
    Private mblnSelectColumns As Boolean = True
    Private mblnGetColumnsWidth As Boolean
    Private mblnSaveToTextFile As Boolean = True

    Public Property ShowSaveSettings() As Boolean
        Get
            Return mblnSaveSettings
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveSettings = Value
        End Set
    End Property

    Public Property ShowSelectColumns() As Boolean
        Get
            Return mblnSelectColumns
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectColumns = Value
        End Set
    End Property

    Public Property ShowGetColumnsWidth() As Boolean
        Get
            Return mblnGetColumnsWidth
        End Get
        Set(ByVal Value As Boolean)
            mblnGetColumnsWidth = Value
        End Set
    End Property

    Public Property ShowSaveToTextFile() As Boolean
        Get
            Return mblnSaveToTextFile
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveToTextFile = Value
        End Set
    End Property

    ' ###This is used to control  the BOLD font  Total row of the grid
    Private mblnTotalIncluded As Boolean
    ''' <summary>
    ''' True when record 0 of the last SetMessage named a totals row with a non-negative index; it
    ''' turns on bold totals, keeps that row last when sorting and stops it being checked.
    ''' </summary>
    Public Property TotalIncluded() As Boolean
        Get
            Return mblnTotalIncluded
        End Get
        Set(ByVal Value As Boolean)
            mblnTotalIncluded = Value
        End Set
    End Property

    ''' <summary>
    ''' Index of the totals row among Items, or -1 when there is none; the column-click handler
    ''' moves it to the row's new index after each sort.
    ''' </summary>
    Private mintRowIndexOfTotals As Integer = -1
    Public ReadOnly Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
    End Property

#End Region ' PROPERTIES 

#Region " METHODS "

    ''' <summary>
    ''' Parses a raw message string into a RecordHelper and loads it, replacing all columns and
    ''' rows.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As String)
        mobjRecordHelper = New RecordSplitter.RecordHelper(pData)
        SetMessage()
    End Sub

    Public Sub SetMessage(ByVal pData As RecordSplitter.RecordHelper)
        mobjRecordHelper = pData
        SetMessage()
    End Sub

    ''' <summary>
    ''' Record 0 is the header: field 0 result code, field 2 row count, field 3 column count and
    ''' optional field 4 totals row index. Nothing changes when the result code is positive; any
    ''' exception, such as a non-numeric field, is only logged and leaves the list as far as it got.
    ''' </summary>
    Private Sub SetMessage()
        Try
            ' Convert.ToInt16 throws for non-numeric text or values outside -32768 to 32767, and
            ' the Catch below then skips loading entirely.
            Dim lintResultCode As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 0))
            If lintResultCode <= 0 Then

                mintNumberOfRecords = Convert.ToInt32(mobjRecordHelper.getField(0, 2))
                mintNumberOfColumns = Convert.ToInt16(mobjRecordHelper.getField(0, 3))
                ' ###This is used to control  the BOLD font  Total row of the grid
                If mobjRecordHelper.getRecord(0).Length > 4 Then
                    ' A blank field 4 is written back into the helper as -1 so the conversion
                    ' below yields no totals row instead of an exception.
                    If mobjRecordHelper.getField(0, 4).Trim = "" Then
                        mobjRecordHelper.setField(0, 4, "-1")
                    End If
                    mintRowIndexOfTotals = Convert.ToInt32(mobjRecordHelper.getField(0, 4))
                    mblnTotalIncluded = True
                    ' Any negative value, such as -5, is normalised to -1 and totals handling is
                    ' turned off.
                    If mintRowIndexOfTotals < 0 Then
                        mintRowIndexOfTotals = -1
                        mblnTotalIncluded = False
                    End If
                Else
                    mblnTotalIncluded = False
                    mintRowIndexOfTotals = -1
                End If

                ' SuspendLayout and BeginUpdate stop repainting while columns and rows are
                ' rebuilt; the Finally makes drawing resume even if a step throws.
                Me.SuspendLayout()
                BeginUpdate()
                Try
                    ' Clearing items here and columns in FillListViewColumns (Me.Clear) means each
                    ' SetMessage fully replaces what was shown.
                    Items.Clear()
                    FillListViewColumns()
                    ShowListViewColumns()
                    If mblnAutoAdjustSize Then
                        SizeToFitGrid()
                    End If
                    ' Runs after the rows are added because widths of -1 and -2 size columns from
                    ' the content present at that moment.
                    AutoAdjustColumns()
                Finally
                    EndUpdate()
                    Me.ResumeLayout(True)
                End Try
            End If

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in SetMessage Function " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds mobjColumnDetails and one header per column from records 1 to 4, which supply names,
    ''' types, lengths and positions. Every descriptor, hidden or not, gets a header, so header n
    ''' and detail n always describe the same column.
    ''' </summary>
    Private Sub FillListViewColumns()
        Dim lintCount As Integer

        ' ReDim to count-1 gives exactly mintNumberOfColumns slots, e.g. 5 columns give indexes 0
        ' to 4; a count of 0 gives an empty array.
        ReDim mobjColumnDetails(mintNumberOfColumns - 1)
        Me.Clear()
        For lintCount = 0 To mintNumberOfColumns - 1
            mobjColumnDetails(lintCount) = New ColumnDetail()
            mobjColumnDetails(lintCount).Name = mobjRecordHelper.getField(1, lintCount)
            mobjColumnDetails(lintCount).SetType(mobjRecordHelper.getField(2, lintCount))
            mobjColumnDetails(lintCount).Length = Convert.ToInt16(mobjRecordHelper.getField(3, lintCount))
            mobjColumnDetails(lintCount).Position = Convert.ToInt16(mobjRecordHelper.getField(4, lintCount))
            ' A column whose Visible value is "H" keeps a header but gets Length 0, which
            ' AutoAdjustColumns mode 3 turns back into width 0 after content sizing.
            If mobjColumnDetails(lintCount).Visible = "H" Then
                mobjColumnDetails(lintCount).Length = 0
            End If
            If mobjColumnDetails(lintCount).Visible <> "H" Then
                ' Alignment "L" gives left-aligned text; any other value, blank included,
                ' right-aligns.
                If ((mobjColumnDetails(lintCount).Alignment = "L")) Then
                    ' The position value from record 4 becomes the header's ColumnId, which colour
                    ' rules can match instead of the header text.
                    Dim lobjColHeader As New MyColumnHeader(mobjColumnDetails(lintCount).Name, mobjColumnDetails(lintCount).Position)
                    lobjColHeader.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lobjColHeader.TextAlign = HorizontalAlignment.Left
                    Columns.Add(lobjColHeader)
                Else
                    Dim lobjColHeader As New MyColumnHeader(mobjColumnDetails(lintCount).Name, mobjColumnDetails(lintCount).Position)
                    lobjColHeader.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lobjColHeader.TextAlign = HorizontalAlignment.Right
                    Columns.Add(lobjColHeader)
                End If
            Else
                ' Hidden columns get width 0 so they take no space but still hold their cell,
                ' keeping row values lined up with headers.
                Dim lobjColHeader As New MyColumnHeader(mobjColumnDetails(lintCount).Name, mobjColumnDetails(lintCount).Position)
                lobjColHeader.Width = 0
                lobjColHeader.TextAlign = HorizontalAlignment.Right
                Columns.Add(lobjColHeader)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one row from a pipe-delimited string, e.g. "ABC|10|5.5" gives three cells. A string
    ''' with more fields than there are columns is dropped with no message; fewer fields are
    ''' accepted.
    ''' </summary>
    Public Sub AddRow(ByVal pstrRowString As String)
        Try
            Dim larrstrSubItems As String() = pstrRowString.Split(New [Char]() {"|"c})
            If larrstrSubItems.Length <= Columns.Count Then
                Items.Add(New ListViewItem(larrstrSubItems))
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in AddRow : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends rows from a further record set without clearing the list, using the columns and
    ''' column count set by the last SetMessage.
    ''' </summary>
    Public Sub AddListViewRows(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Me.SuspendLayout()
        BeginUpdate()
        ShowListViewColumns(pobjRecordHelper)
        EndUpdate()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Record 0 field 2 gives the row count N and the last N records become rows, so with 8 records
    ''' and N of 3 records 5, 6 and 7 are added. Cell 0 comes from field 0 and cells 1 to column
    ''' count-1 from the matching fields, trailing spaces removed. Colour rules run at the end even
    ''' when rows were skipped or an error was caught.
    ''' </summary>
    Private Sub ShowListViewColumns(Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lintRow As Integer
        Dim lintCol As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        If pobjRecordHelper Is Nothing Then
            lobjRecordHelper = mobjRecordHelper
        Else
            lobjRecordHelper = pobjRecordHelper
        End If
        ' The sorter is cleared first so new rows keep the order received instead of being sorted
        ' as they are added.
        ListViewItemSorter = Nothing
        Try
            ' Exit Try leaves the block but still reaches ApplyColorToListView below.
            If lobjRecordHelper Is Nothing OrElse lobjRecordHelper.numberOfRecords <= 0 Then
                Exit Try
            End If

            If lobjRecordHelper.getRecord(0).Length > 2 AndAlso lobjRecordHelper.getField(0, 2).Trim.Length > 0 AndAlso CType(lobjRecordHelper.getField(0, 2).Trim, Double) > 0 Then
                ' If the stated row count exceeds the records present, no rows are added, since
                ' the start index would be negative.
                If lobjRecordHelper.numberOfRecords < lobjRecordHelper.getField(0, 2) Then
                    Exit Try
                End If
                For lintRow = Convert.ToInt32(lobjRecordHelper.numberOfRecords - lobjRecordHelper.getField(0, 2)) To lobjRecordHelper.numberOfRecords - 1
                    If lobjRecordHelper.getRecord(lintRow).Length > 0 Then
                        Items.Add(lobjRecordHelper.getField(lintRow, 0).TrimEnd)
                    End If

                    ' Cells beyond the first are filled only if the list has at least as many
                    ' headers as the record set's column count; otherwise rows keep only their
                    ' first cell.
                    If mintNumberOfColumns <= Columns.Count Then
                        ' Starts at 1 because field 0 already became the item's text.
                        For lintCol = 1 To mintNumberOfColumns - 1
                            If lobjRecordHelper.getField(lintRow, lintCol).Trim.Length > 0 Then
                                Items(Items.Count - 1).SubItems.Add(lobjRecordHelper.getField(lintRow, lintCol).TrimEnd)
                            Else
                                Items(Items.Count - 1).SubItems.Add("")
                            End If
                            '  Be Bold any 'total' and 'sub total (column) written to the blotter.
                            If mblnTotalIncluded AndAlso Items.Count - 1 = mintRowIndexOfTotals AndAlso Items(Items.Count - 1).SubItems(lintCol).Text <> "" Then

                                ' UseItemStyleForSubItems must be False for a cell's own font to
                                ' be drawn; only non-empty cells of the totals row turn bold, and
                                ' its first cell never does since the loop starts at column 1.
                                Items(Items.Count - 1).UseItemStyleForSubItems = False
                                Items(Items.Count - 1).SubItems(lintCol).Font = New Font(Items(Items.Count - 1).SubItems(lintCol).Font, FontStyle.Bold)
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in ShowListViewColumns : " & ex.Message)
            System.Diagnostics.Debug.WriteLine("Error in ShowListViewColumns : " & ex.StackTrace)
        End Try
        ApplyColorToListView()
    End Sub
#Region "Column Headers"
    ''' <summary>
    ''' Splits the helper's raw text on "~" and returns the part at index 1 split on "|"; returns
    ''' Nothing when there is no helper or fewer than two parts.
    ''' </summary>
    Public Function GetColumnHeaders() As String()
        If Not mobjRecordHelper Is Nothing Then
            Dim lstrActualData As String
            Dim lstrSplitData() As String
            lstrActualData = mobjRecordHelper.GetActualData()
            lstrSplitData = lstrActualData.Split("~")
            If lstrSplitData IsNot Nothing AndAlso lstrSplitData.Length > 1 Then
                Return lstrSplitData(1).Split("|")
            Else
                System.Diagnostics.Debug.WriteLine("Error in GetColumnHeaders; most probably the data returned is improper")
                Return Nothing
            End If

        Else
            System.Diagnostics.Debug.WriteLine("Error in GetColumnHeaders; LastRecordHelper is nothing ")
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Joins parts 1 to 4 of the raw text, split on "~", back with "~", so "h~a~b~c~d~rows" gives
    ''' "a~b~c~d". Without a helper it returns Nothing; fewer than five parts raise
    ''' IndexOutOfRangeException to the caller.
    ''' </summary>
    Public Function GetHeaderString() As String
        Dim lobjBuilder As New StringBuilder()
        If Not mobjRecordHelper Is Nothing Then
            Dim lstrActualData As String
            Dim lstrSplitData() As String
            lstrActualData = mobjRecordHelper.GetActualData()
            lstrSplitData = lstrActualData.Split("~")
            lobjBuilder.Append(lstrSplitData(1))
            lobjBuilder.Append("~")
            lobjBuilder.Append(lstrSplitData(2))
            lobjBuilder.Append("~")
            lobjBuilder.Append(lstrSplitData(3))
            lobjBuilder.Append("~")
            lobjBuilder.Append(lstrSplitData(4))
            Return lobjBuilder.ToString()
        End If
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Total of all header widths; hidden width-0 columns add nothing.
    ''' </summary>
    Private Function SumColumnWidths() As Integer
        Dim lintCount As Integer
        Dim lintSum As Integer
        lintSum = 0
        For lintCount = 0 To Columns.Count - 1
            lintSum += Columns(lintCount).Width
        Next
        Return lintSum
    End Function

    ''' <summary>
    ''' Resizes the control to show every row: width is the column widths plus 20, height is one row
    ''' per item plus one for the header plus 10, using the first row's height. With 5 items of
    ''' height 17 that gives 5*17+17+10 = 112. An empty list keeps its size.
    ''' </summary>
    Public Sub SizeToFitGrid()
        Try
            If Items.Count > 0 Then
                Dim lrecFirstItemBounds As Rectangle
                lrecFirstItemBounds = Items(0).GetBounds(0)   ' Current position of first row
                lrecFirstItemBounds.Width = SumColumnWidths() + 20

                lrecFirstItemBounds.Height = (Items.Count * lrecFirstItemBounds.Height) + lrecFirstItemBounds.Height + 10
                ' resize object
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, lrecFirstItemBounds.Width, lrecFirstItemBounds.Height)
            Else
                ' nothing to do
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in SizeToFitGrid : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sizing mode from the AutoAdjust setting: 1 sets width -2 (fit the header), 2 sets width -1
    ''' (fit the longest cell), 3 fits the longest cell but no narrower than the configured length;
    ''' 0 or any other value leaves widths alone.
    ''' </summary>
    Private mintAutoAdjust As Integer = 0
    ''' <summary>
    ''' Column 0 is never touched by any mode because every loop starts at 1.
    ''' </summary>
    Private Sub AutoAdjustColumns()
        If mintAutoAdjust <> 0 Then
            If mintAutoAdjust = 3 Then
                Dim lintCount As Integer
                Dim lintCount1 As Integer
                For lintCount = 1 To Columns.Count - 1
                    Columns(lintCount).Width = -1
                Next
                For lintCount1 = 1 To Columns.Count - 1
                    ' Mode 3 example: content needs 40 pixels and Length is 60, so the width
                    ' becomes 60; content needing 90 keeps 90; a Length of 0 (hidden) forces width
                    ' 0. Details are read by header index, so this relies on one detail per
                    ' header.
                    If mobjColumnDetails(lintCount1).Length <> 0 Then
                        If Columns(lintCount1).Width < mobjColumnDetails(lintCount1).Length Then
                            Columns(lintCount1).Width = mobjColumnDetails(lintCount1).Length
                        End If
                    Else
                        Columns(lintCount1).Width = 0
                    End If
                Next

            ElseIf mintAutoAdjust = 1 Then

                Dim lintCount As Integer
                For lintCount = 1 To Columns.Count - 1
                    Columns(lintCount).Width = -2
                Next
            ElseIf mintAutoAdjust = 2 Then

                Dim lintCount As Integer
                For lintCount = 1 To Columns.Count - 1
                    Columns(lintCount).Width = -1
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each header click builds a fresh SortClass for that column, picks numeric, date or text
    ''' comparison from the column's type code and assigns it as ListViewItemSorter, which sorts the
    ''' rows at once. Clicking the same header twice in a row reverses the order; numeric and date
    ''' columns start descending, text columns ascending.
    ''' </summary>
    Private Sub InheritedList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles MyBase.ColumnClick
        Try
            mobjMySortClass = New SortClass
            mobjMySortClass.column = e.Column

            ' ###This is used to control  the BOLD font  Total row of the grid
            mobjMySortClass.TotalIncluded = mblnTotalIncluded
            mobjMySortClass.RowIndexOfTotals = mintRowIndexOfTotals
            ' The totals item is captured by reference before sorting so Compare can recognise it
            ' wherever it moves; an out-of-range index leaves it unset.
            If mblnTotalIncluded AndAlso mintRowIndexOfTotals >= 0 AndAlso mintRowIndexOfTotals < Items.Count Then
                mobjMySortClass.TotalsItem = Items(mintRowIndexOfTotals)
            End If

            If mintPrevSelectedCol = e.Column Then
                mobjMySortClass.AltSort = True
                mintPrevSelectedCol = -1
            Else
                mintPrevSelectedCol = e.Column
            End If

            Dim lstrDataType As String
            If Not mobjColumnDetails Is Nothing Then
                ' Type code "N" sorts as numbers, "D" as dates, and "A" or any other code as plain
                ' text.
                lstrDataType = mobjColumnDetails(e.Column).DataType

                '  Be able to sort 'number'.
                '  Handle different sorting type.
                If lstrDataType = "N" Then
                    mobjMySortClass.Numeric = True
                ElseIf lstrDataType = "A" Then
                    '  Be able to sort characters.
                ElseIf lstrDataType = "D" Then
                    ' Sort by date
                    mobjMySortClass.Dates = True
                End If
            End If
            ListViewItemSorter = mobjMySortClass
            ' After the sort the totals row has a new index, and mintRowIndexOfTotals follows it
            ' so bolding, colouring and the check block still find it.
            If mobjMySortClass.TotalsItem IsNot Nothing Then
                mintRowIndexOfTotals = mobjMySortClass.TotalsItem.Index
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in ColumnClick : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the totals row unchecked, then, when CheckBoxes is on and MultiSelect is off, clears
    ''' every other item's check so at most one item stays checked.
    ''' </summary>
    Private Sub InheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles MyBase.ItemCheck
        If mblnTotalIncluded Then
            If e.Index = mintRowIndexOfTotals Then
                e.NewValue = Windows.Forms.CheckState.Unchecked
            End If
        End If
        Dim lobjLVI As ListViewItem
        If Not MultiSelect AndAlso CheckBoxes Then
            If Items.Count > 0 Then
                For Each lobjLVI In Items
                    If e.Index <> lobjLVI.Index Then
                        lobjLVI.Checked = False
                    Else
                        ' do nothing
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Persists the current column layout through a hidden frmScreenFields: a GetColumnProperties
    ''' handler can supply its own header collection, otherwise this list's Columns are saved, and
    ''' the reply is shown in a message box.
    ''' </summary>
    Private Sub mntSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click

        Dim lobjColumnHeaderColl As ListView.ColumnHeaderCollection

        Dim lobjFrmSescreenFields As frmScreenFields = New frmScreenFields
        lobjFrmSescreenFields.Visible = False
        lobjFrmSescreenFields.ScreenId = mstrScreenId
        lobjFrmSescreenFields.DataForStocks = mobjGetDataForStocks
        lobjFrmSescreenFields.SetLocalDatabaseConnections(mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)

        lobjFrmSescreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        lobjFrmSescreenFields.Visible = False
        ' The user id is passed only when it is positive or no data object exists; otherwise
        ' UserId is not assigned.
        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then
            lobjFrmSescreenFields.UserId = mlngUserId
        End If

        Dim lstrReturnVal As String

        ' Handlers may set the ByRef argument; if none does it stays Nothing and the Else branch
        ' saves this list's own Columns.
        RaiseEvent GetColumnProperties(lobjColumnHeaderColl)

        If Not lobjColumnHeaderColl Is Nothing Then
            lstrReturnVal = lobjFrmSescreenFields.PersistInformation(lobjColumnHeaderColl)
            Dim lobjRec As New RecordSplitter.RecordHelper(lstrReturnVal)

            ' When the host supplies the columns, the result is parsed as a record; it is the
            ' reply's message text already, which holds no "|", so field 0 of record 0 is shown.
            MessageBox.Show(lobjRec.getField(0, 0), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lstrReturnVal = lobjFrmSescreenFields.PersistInformation(Columns)
            MessageBox.Show(lstrReturnVal, "Columns Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lobjFrmSescreenFields = Nothing
        ' ColumnResizePositionComplete is raised for any non-empty reply, including the text NULL.
        If lstrReturnVal <> "" Or lstrReturnVal = "NULL" Then
            RaiseEvent ColumnResizePositionComplete()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmScreenFields modally for choosing columns, hiding the parent container meanwhile,
    ''' then shows the parent again and raises ColumnResizePositionComplete so the host can rebuild
    ''' the list.
    ''' </summary>
    Private Sub mntSelectColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click
        Dim lobjFrmSescreenFields As New frmScreenFields
        lobjFrmSescreenFields.ScreenId = mstrScreenId
        lobjFrmSescreenFields.DataForStocks = mobjGetDataForStocks
        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then
            lobjFrmSescreenFields.UserId = mlngUserId
        End If
        lobjFrmSescreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        ' Me.Parent must be set here; the parent stays hidden until ShowDialog returns.
        Me.Parent.Visible = False
        ' Only for screen id 86 does the form receive this list's current headers.
        If mstrScreenId = 86 Then
            lobjFrmSescreenFields.ColumnsForNetPosition = Columns
        End If
        lobjFrmSescreenFields.ShowDialog(Me)
        lobjFrmSescreenFields.Dispose()
        Me.Parent.Visible = True
        RaiseEvent ColumnResizePositionComplete()
    End Sub

    ''' <summary>
    ''' Checks every item; each change fires ItemCheck, which still keeps the totals row unchecked.
    ''' </summary>
    Private Sub mntSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click
        If (Items.Count > 0) Then
            Dim lobjLVI As ListViewItem
            For Each lobjLVI In Items
                lobjLVI.Checked = True
            Next lobjLVI
        End If
    End Sub

    ''' <summary>
    ''' Clears the check on every item; an empty list is left as it is.
    ''' </summary>
    Private Sub mntDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click
        If (Items.Count > 0) Then
            Dim lobjLVI As ListViewItem
            For Each lobjLVI In Items
                lobjLVI.Checked = False
            Next lobjLVI
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the context menu each time it opens. Without DisableRightClick, each item's
    ''' visibility comes from the Show flags, save settings and select columns are disabled until
    ''' there are columns, and select all and deselect all appear only with checkboxes, MultiSelect
    ''' and at least one item.
    ''' </summary>
    Private Sub cmPersistInfo_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Popup
        Dim lblnVisible As Boolean = mblnDisableRightClick
        mntSaveSettings.Visible = Not lblnVisible
        mntSelectColumns.Visible = Not lblnVisible
        mntGetColumnsWidth.Visible = Not lblnVisible
        mntSaveSettings.Visible = Not lblnVisible
        mntSaveToTextFile.Visible = Not lblnVisible
        mntMenuItemSeperator1.Visible = Not lblnVisible
        mntSelectAll.Visible = Not lblnVisible
        mntDeSelectAll.Visible = Not lblnVisible
        ' The second separator and the checkbox toggle stay hidden in every case.
        mntMenuItemSeperator2.Visible = False
        mntToggleCheckBox.Visible = False
        If lblnVisible Then
            Exit Sub
        End If

        If Columns.Count > 0 Then
            mntSaveSettings.Enabled = True
            mntSelectColumns.Enabled = True
        Else
            mntSaveSettings.Enabled = False
            mntSelectColumns.Enabled = False
        End If

        '12Aug2007: Seperator 1
        mntSaveSettings.Visible = mblnSaveSettings
        mntSelectColumns.Visible = mblnSelectColumns
        mntGetColumnsWidth.Visible = mblnGetColumnsWidth
        mntSaveSettings.Visible = mblnSaveSettings
        mntSaveToTextFile.Visible = mblnSaveToTextFile
        mntCopy.Visible = True

        Dim lblnVisible1 As Boolean
        lblnVisible1 = False
        If Not CheckBoxes Then
            lblnVisible1 = False
        ElseIf CheckBoxes AndAlso MultiSelect AndAlso Items.Count > 0 Then
            lblnVisible1 = True
        End If

        mntMenuItemSeperator1.Visible = lblnVisible1
        mntSelectAll.Visible = lblnVisible1
        mntDeSelectAll.Visible = lblnVisible1
        ' Clearing before re-adding the fixed items in a set order also drops separators and form
        ' items merged on an earlier popup, so the form's items are not added twice.
        ContextMenu.MenuItems.Clear()
        ContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntSaveSettings, Me.mntSelectColumns, mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntCopy, Me.mntMenuItemSeperator1, Me.mntSelectAll, Me.mntDeSelectAll, Me.mntMenuItemSeperator2, Me.mntToggleCheckBox})
        If CheckBoxes Then
            mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            mntToggleCheckBox.Text = "Show CheckBoxes"
        End If
        ' The form's own context-menu items, if it has any, are merged after this list's items
        ' between two separators.
        If Not Me.FindForm Is Nothing Then
            If Not ContextMenu Is Nothing AndAlso
               Not FindForm.ContextMenu Is Nothing AndAlso
               FindForm.ContextMenu.MenuItems.Count > 0 Then
                ContextMenu.MenuItems.Add("-")
                ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
                ContextMenu.MenuItems.Add("-")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected rows as text: each visible cell (width above 0) is followed by a comma
    ''' and each row ends with CRLF, so cells A and B give "A,B," and a line break. Nothing is
    ''' copied from an empty list, and any error is ignored.
    ''' </summary>
    Private Sub copySelitemsToClipboard()
        Try
            If Items.Count > 0 Then
                Dim lsb As New System.Text.StringBuilder
                Dim lobjLVItem As System.Windows.Forms.ListViewItem
                Dim lintCount As Short
                For Each lobjLVItem In SelectedItems
                    For lintCount = 0 To lobjLVItem.SubItems.Count - 1
                        ' Columns(n) is matched to cell n by index, so this relies on one header
                        ' per cell.
                        If Columns(lintCount).Width > 0 Then
                            lsb.Append(lobjLVItem.SubItems(lintCount).Text + ",")
                        End If
                    Next
                    lsb.Append(vbCrLf)
                Next
                ' The second argument keeps the data on the clipboard after the application exits.
                Clipboard.SetDataObject(lsb.ToString, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a file name and writes a header line and one line per item, comma-separated,
    ''' skipping width-0 columns and, when CheckBoxes is on and SaveCheckBoxColumn is False, column
    ''' 0. Cells go through FormatCsvField; header texts do not. On success it reports the path and
    ''' opens .csv files in Excel (Notepad if that launch throws) and .txt files in Notepad.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)
        Dim lSw As System.IO.StreamWriter
        RaiseEvent RefreshListView()
        Dim lobjSave As New SaveFileDialog
        Dim lstrFileString As String
        Dim lSb As New System.Text.StringBuilder
        Try
            lobjSave.AddExtension = True
            lobjSave.DefaultExt = "*.csv"
            lobjSave.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lobjSave.InitialDirectory = System.Windows.Forms.Application.StartupPath
            ' Cancelling returns before anything is written.
            If lobjSave.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try
            ' CheckPathExists is a dialog setting, True by default, so this block normally runs
            ' once a file name was chosen.
            If lobjSave.CheckPathExists Then
                If lobjSave.CheckFileExists Then
                End If
                Cursor = Cursors.WaitCursor
                lstrFileString = lobjSave.FileName
                ' Passing False for append means an existing file is overwritten.
                lSw = New System.IO.StreamWriter(lstrFileString, False)
                If pblnSkipHeader = False Then
                    'Saving to text file, only ColumnHeaders and items
                    Dim lobjCol As ColumnHeader
                    For Each lobjCol In Columns
                        If lobjCol.Width > 0 Then
                            If lSb.Length > 0 Then
                                lSb.Append(",")
                            End If
                            ' With checkboxes on and SaveCheckBoxColumn False, column 0 adds
                            ' neither text nor comma, since the builder is still empty when it is
                            ' reached.
                            If CheckBoxes AndAlso mblnSaveCheckBoxColumn = False AndAlso lobjCol.Index = 0 Then
                            Else
                                lSb.Append(lobjCol.Text)
                            End If
                        End If
                    Next
                    lSw.WriteLine(lSb.ToString)
                End If
                lSb.Remove(0, lSb.Length)
                Dim lintCnt As Integer
                Dim lobjLVI As ListViewItem
                For Each lobjLVI In Items
                    For lintCnt = 0 To lobjLVI.SubItems.Count - 1
                        If Columns(lintCnt).Width > 0 Then
                            ' Same rule as the header: column 0 is left out when checkboxes are
                            ' shown and the checkbox column is not being saved.
                            If lintCnt = 0 AndAlso CheckBoxes AndAlso mblnSaveCheckBoxColumn = False Then
                            Else
                                If lSb.Length > 0 Then
                                    lSb.Append(",")
                                End If
                                ' Values that contain a comma, quote or line break are quoted.
                                lSb.Append(FormatCsvField(lobjLVI.SubItems(lintCnt).Text))
                            End If
                        End If
                    Next
                    lSw.WriteLine(lSb.ToString)
                    lSb.Remove(0, lSb.Length)
                Next

                lSb = Nothing
                lSw.Flush()
                lSw.Close()
                lSw = Nothing
                Cursor = Cursors.Default
                MessageBox.Show("Data Successfully stored to " & lstrFileString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor = Cursors.WaitCursor
                ' The last three characters of the path pick the viewer, ignoring case:
                ' "Report.CSV" opens in Excel, "a.txt" in Notepad, and other endings open nothing.
                If Mid(lstrFileString, lstrFileString.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        ' Shell throws when the program cannot be started, and the Catch then
                        ' falls back to Notepad.
                        Shell("Excel """ & lstrFileString & """", AppWinStyle.MaximizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & lstrFileString & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(lstrFileString, lstrFileString.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & lstrFileString & """", AppWinStyle.NormalFocus)
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While Saving the File " & vbCrLf & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally restores the cursor and closes the writer even after an error; after a
            ' successful save lSw is already Nothing, so it is not closed twice.
            Cursor = Cursors.Default
            If Not lSw Is Nothing Then
                lSw.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Quotes a value when it holds a comma, double quote, CR or LF and doubles inner quotes: a,b
    ''' becomes "a,b" and 5"x becomes "5""x"; other values are returned unchanged.
    ''' </summary>
    Private Function FormatCsvField(ByVal pstrValue As String) As String
        If pstrValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & pstrValue.Replace("""", """""") & """"
        End If
        Return pstrValue
    End Function

    Private Sub mntSaveToTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click
        SaveToTextFile()
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        copySelitemsToClipboard()
    End Sub

    Private Sub mntGetColumnsWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGetColumnsWidth.Click
        Dim lsb As New System.Text.StringBuilder
        Dim lobjColumn As ColumnHeader
        System.Diagnostics.Debug.WriteLine("COLUMN WIDTH")
        System.Diagnostics.Debug.WriteLine("----------------------")
        For Each lobjColumn In Columns
            lsb.Append(lobjColumn.Text & " = " & lobjColumn.Width)
            System.Diagnostics.Debug.WriteLine(lobjColumn.Text & " = " & lobjColumn.Width)
        Next
        System.Diagnostics.Debug.WriteLine("----------------------")
        MessageBox.Show(lsb.ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Cancels every label edit, so item text cannot be edited in place even when LabelEdit is
    ''' True.
    ''' </summary>
    Private Sub InheritedList_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles MyBase.BeforeLabelEdit
        e.CancelEdit = True
    End Sub

#Region "Message Signature: C"

    '/***************************************************************************** 
    '     Description:
    '         Used to set backcolor,forecolor and font of all the colums of a
    '         particular listviewitem. 
    '     Arguments:    
    '         ByVal rowNum As Integer: Index of the listviewitem whose columns
    '                                  properties are set.
    '         ByVal Color: 
    '              i)pobjBackColor: New value of background color for all
    '                               columns of the listviewitem
    '              ii)pobjForeColor:New value of forecolor for all
    '                               columns of the listviewitem
    '         ByVal pobjFont As Font: New value for font of all
    '                                 columns of the listviewitem
    '     Return Value: 
    '         None.
    '******************************************************************************

    Public Sub CustomizeInheritedListRow(ByVal rowNum As Integer, _
                                        ByVal pobjBackColor As Color, _
                                        ByVal pobjForeColor As Color, _
                                        ByVal pobjFont As Font)

        ' Sets the colours and font on every cell of one row. ApplyColorToListView calls it when
        ' there is no totals row; errors such as a bad row index are logged and ignored.
        Dim lintColCounter As Integer = 0
        Try
            If rowNum <= Items.Count() Then
                While lintColCounter < Items(rowNum).SubItems.Count
                    ' A fore colour of Color.Empty or ARGB 0 (a rule with no fore colour) and a
                    ' Nothing font leave that attribute unchanged. Equals(Nothing) is False for
                    ' any Color, so the back colour is always set.
                    If Not pobjBackColor.Equals(Nothing) Then
                        Items(rowNum).SubItems(lintColCounter).BackColor = pobjBackColor
                    End If

                    If pobjForeColor.ToArgb <> 0 Then
                        Items(rowNum).SubItems(lintColCounter).ForeColor = pobjForeColor
                    End If

                    If Not pobjFont Is Nothing Then
                        Items(rowNum).SubItems(lintColCounter).Font = pobjFont
                    End If

                    lintColCounter += 1
                End While
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in CustomizeInheritedListRow : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Message Signature: J"

    '************************************************************************
    'Name:    setRowColor
    'Purpose: Sets BackColor of the nth row provided by rowNum and colr
    'Input:   rowNum,colr
    '**************************************************************************

    Public Sub setRowColor(ByVal rowNum As Integer, ByVal colr As Color)
        ' Colours every cell of the row, but only when the row index is odd: rows 1 and 3 change,
        ' rows 0 and 2 keep their colour. An out-of-range row index throws to the caller.
        Dim lintColCounter As Integer = 0
        While lintColCounter < Items(rowNum).SubItems.Count
            If rowNum Mod 2 <> 0 Then
                Items(rowNum).SubItems(lintColCounter).BackColor = colr

            End If
            lintColCounter += 1
        End While
    End Sub
#End Region

#Region "Message Signature: K"

    '************************************************************************
    'Name:    setColColor
    'Purpose: Sets BackColor of the nth column,in the nth row provided by rowNum,colNum
    '         and colr
    'Input:   rowNum,colNum,colr
    '**************************************************************************

    Public Sub setColColor(ByVal rowNum As Integer, ByVal colNum As Integer, _
                           ByVal colr As Color)
        ' Odd rows take the given colour and even rows a fixed one, e.g. row 3 takes colr and row
        ' 4 the fixed colour; column 0 then overrides both back and fore colour with its own fixed
        ' pair, whatever the row.
        If rowNum Mod 2 <> 0 Then
            Items(rowNum).SubItems(colNum).BackColor = colr
        Else
            Items(rowNum).SubItems(colNum).BackColor = _
                    Color.FromArgb(248, 248, 248)
        End If
        If colNum = 0 Then
            Items(rowNum).SubItems(colNum).ForeColor = _
            Color.FromArgb(128, 0, 64)
            Items(rowNum).SubItems(colNum).BackColor = _
            Color.FromArgb(197, 197, 182)

        Else
            Items(rowNum).SubItems(colNum).ForeColor = _
            Color.FromArgb(20, 20, 20)
        End If
    End Sub
#End Region

#Region "Message Signature: L "

    '************************************************************************
    'Name:    setColColorHL
    'Purpose: Sets BackColor and forecolor of the nth column,in the nth row provided by 
    '         rowNum,colNum and colr because of Highlighting.
    'Input:   rowNum,colNum,colr
    '**************************************************************************
    Public Sub setColColorHL(ByVal rowNum As Integer, ByVal colNum As Integer, _
                           ByVal colr As Color)

        ' Highlighting ignores the odd and even rule: any cell gets the given back colour and
        ' white text.
        Items(rowNum).SubItems(colNum).BackColor = colr
        Items(rowNum).SubItems(colNum).ForeColor = _
                 Color.FromArgb(255, 255, 255)       'Color.White

    End Sub
#End Region

#End Region ' METHODS 
    '  Be able to populate dialogues automatically by highlighting a row in a listbox.
    ' Return the text of the selected row, for the selected column
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        ' A single checked item, when checkboxes are on, takes precedence; otherwise exactly one
        ' selected item is needed. Headers match trimmed and ignoring case, so " price " finds
        ' "Price". Returns Nothing with no match, zero or several items, a Nothing header, or any
        ' error.
        Try
            If Not pstrColumnHeader Is Nothing Then
                If CheckBoxes Then
                    If CheckedItems.Count = 1 Then
                        For Each lobjColumnHeader As ColumnHeader In Columns
                            If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                                Return CheckedItems(0).SubItems(lobjColumnHeader.Index).Text
                            End If
                        Next
                    End If
                End If
                If SelectedItems.Count = 1 Then
                    For Each lobjColumnHeader As ColumnHeader In Me.Columns
                        If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            Return SelectedItems(0).SubItems(lobjColumnHeader.Index).Text
                        End If
                    Next
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the index of the first header matching either name, trimmed and ignoring case, or
    ''' -999 when none does. If an exception is raised, for example with a Nothing name, the Catch
    ''' falls through and the Integer default 0 is returned.
    ''' </summary>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Integer
        Try
            Dim lintSelectedColumnIndex As Integer = -999
            '  Be able to populate selected values in dialogues.
            For Each lobjColumnHeader As ColumnHeader In Me.Columns
                If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse lobjColumnHeader.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lintSelectedColumnIndex = lobjColumnHeader.Index
                    Exit For
                End If
            Next

            Return lintSelectedColumnIndex
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same search with one name: -999 means not found, and an exception leaves the function
    ''' returning 0.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        Try
            Dim lintSelectedColumnIndex As Integer = -999
            '  Be able to populate selected values in dialogues.
            For Each lobjColumnHeader As ColumnHeader In Me.Columns
                If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                    lintSelectedColumnIndex = lobjColumnHeader.Index
                    Exit For
                End If
            Next

            Return lintSelectedColumnIndex
        Catch ex As Exception

        End Try
    End Function

    '  Be able to populate selected values in dialogues.
    ' Return the text of all the rows, for the selected column
    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        ' One slot per item, e.g. 4 items give indexes 0 to 3; when the header is Nothing or not
        ' found every slot stays Nothing. An empty list gives an empty array.
        Dim lstrValues(Items.Count - 1) As String
        Dim lintSelectedColumnIndex As Integer = -999
        Try
            If Not pstrColumnHeader Is Nothing Then
                For Each lobjColumnHeader As ColumnHeader In Me.Columns
                    If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                        lintSelectedColumnIndex = lobjColumnHeader.Index
                        Exit For
                    End If
                Next
                If lintSelectedColumnIndex <> -999 Then
                    For lintRowIndex As Integer = 0 To Items.Count - 1
                        lstrValues(lintRowIndex) = Items(lintRowIndex).SubItems(lintSelectedColumnIndex).Text
                    Next
                End If
            End If
            Return lstrValues
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#Region "Color Configuration"
    ''' <summary>
    ''' Shared source of colour rules for every list; while USE_COLORS is True it must be set before
    ''' rows are shown, otherwise the GetInfo call throws and colouring is skipped after the error
    ''' is logged.
    ''' </summary>
    Private Shared mobjColorController As MyColorConfiguration.ColorController

    Public Shared Property ListColorController() As MyColorConfiguration.ColorController
        Get
            Return mobjColorController
        End Get
        Set(ByVal value As MyColorConfiguration.ColorController)
            mobjColorController = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the hosting form's colour rules to all rows, or only to pintRowNum when it is 0 or
    ''' more. Rules are placed in a priority-ordered array and applied from the highest slot down,
    ''' so where rules overlap the one with the lowest priority number runs last and wins.
    ''' </summary>
    Public Sub ApplyColorToListView(Optional ByVal pintRowNum As Int16 = -1)
        Try
            If USE_COLORS Then

                Dim i As Integer
                Dim lintColumnIndex As Integer
                Dim lintColCount As Integer
                Dim lobjColorProp As MyColorConfiguration.ColorInfo
                Dim lstrFormName As String
                Dim lobjColorInfoColl As MyColorConfiguration.ColorInfoCollection
                Dim lobjQueue As Queue
                Dim larrTempColorArray() As MyColorConfiguration.ColorInfo
                ' The form name keys the rules; GetContainerControl must return a Form, or the
                ' cast throws and the method only logs.
                lstrFormName = CType(GetContainerControl(), Form).Name
                ' frmOrdTrdSummary shares the colour rules of frmListOrders.
                If lstrFormName = "frmOrdTrdSummary" Then
                    lstrFormName = "frmListOrders"
                End If
                lobjColorInfoColl = mobjColorController.GetInfo(lstrFormName)
                If lobjColorInfoColl IsNot Nothing AndAlso lobjColorInfoColl.Count > 0 Then
                    lintColCount = lobjColorInfoColl.Count
                    ' The array has count+2 slots, indexes 0 to count+1; 3 rules give indexes 0 to
                    ' 4.
                    ReDim larrTempColorArray(lintColCount + 1)
                    For Each lobjColor As MyColorConfiguration.ColorInfo In lobjColorInfoColl
                        ' A rule goes into the slot equal to its priority when that slot is in
                        ' range and free; duplicates and out-of-range priorities wait in the
                        ' queue.
                        If lobjColor.Priority >= 0 AndAlso lobjColor.Priority < larrTempColorArray.Length AndAlso larrTempColorArray(lobjColor.Priority) Is Nothing Then
                            larrTempColorArray(lobjColor.Priority) = lobjColor
                        Else
                            If lobjQueue Is Nothing Then
                                lobjQueue = New Queue
                            End If
                            lobjQueue.Enqueue(lobjColor)
                        End If
                    Next
                    If lobjQueue IsNot Nothing Then
                        ' Queued rules fill empty slots from 1 upward in arrival order; slot 0 is
                        ' never filled from the queue. With priorities 1, 1 and 5 and five slots,
                        ' the first rule sits in slot 1, the second priority 1 goes to slot 2 and
                        ' the priority 5 to slot 3.
                        For lintPriority As Integer = 1 To lintColCount + 1
                            If larrTempColorArray(lintPriority) Is Nothing Then
                                If lobjQueue.Count > 0 Then
                                    larrTempColorArray(lintPriority) = CType(lobjQueue.Dequeue, MyColorConfiguration.ColorInfo)
                                End If
                            End If
                        Next
                    End If
                    ' After reversing, rules run from the top slot down to 0; in the example the
                    ' priority-5 rule runs first, then the second priority-1 rule, then the first,
                    ' whose colours remain where they overlap.
                    Array.Reverse(larrTempColorArray)
                    For Each lobjColorProp In larrTempColorArray
                        If lobjColorProp IsNot Nothing Then
                            ' A True ColumnId flag matches a header's ColumnId, False matches its
                            ' text; rules naming no existing column are skipped.
                            lintColumnIndex = GetColumnIndex(lobjColorProp.ColumnIdentifier, lobjColorProp.ColumnId)
                            If lintColumnIndex >= 0 Then
                                If pintRowNum = -1 Then
                                    'Itreate thru the list
                                    If mblnTotalIncluded Then
                                        ' With a totals row, rows 0 to count-2 are tested, leaving
                                        ' out the last of mintNumberOfRecords rows, and colours go
                                        ' on the whole item; without one every row is tested and
                                        ' colours go on each cell. An exception from
                                        ' CompareValues, such as non-integer text with ">",
                                        ' reaches the outer Catch and ends colouring for all
                                        ' remaining rules.
                                        For i = 0 To mintNumberOfRecords - 2
                                            If CompareValues(lobjColorProp.ComparisonCondition, Items(i).SubItems(lintColumnIndex).Text.ToString, lobjColorProp.CompareValue) = True Then
                                                Try

                                                    If Not lobjColorProp.BackColor.Equals(Nothing) Then
                                                        Items(i).BackColor = lobjColorProp.BackColor
                                                    End If

                                                    If lobjColorProp.ForeColor.ToArgb <> 0 Then
                                                        Items(i).ForeColor = lobjColorProp.ForeColor
                                                    End If

                                                    If Not lobjColorProp.Font Is Nothing Then
                                                        Items(i).Font = lobjColorProp.Font
                                                    End If

                                                Catch ex As Exception
                                                    System.Diagnostics.Debug.WriteLine("Error in ApplyColorToListView while setting color: " & ex.Message)
                                                End Try
                                            End If
                                        Next
                                    Else
                                        For i = 0 To mintNumberOfRecords - 1
                                            If CompareValues(lobjColorProp.ComparisonCondition, Items(i).SubItems(lintColumnIndex).Text.ToString, lobjColorProp.CompareValue) = True Then
                                                CustomizeInheritedListRow(i, lobjColorProp.BackColor, lobjColorProp.ForeColor, lobjColorProp.Font)
                                            End If
                                        Next
                                    End If
                                Else
                                    ' Single-row mode: the same test on one row, colouring the
                                    ' whole item.
                                    If CompareValues(lobjColorProp.ComparisonCondition, Items(pintRowNum).SubItems(lintColumnIndex).Text.ToString, lobjColorProp.CompareValue) = True Then
                                        Try
                                            If Not lobjColorProp.BackColor.Equals(Nothing) Then
                                                Items(pintRowNum).BackColor = lobjColorProp.BackColor
                                            End If

                                            If lobjColorProp.ForeColor.ToArgb <> 0 Then
                                                Items(pintRowNum).ForeColor = lobjColorProp.ForeColor
                                            End If

                                            If Not lobjColorProp.Font Is Nothing Then
                                                Items(pintRowNum).Font = lobjColorProp.Font
                                            End If
                                        Catch ex As Exception
                                            System.Diagnostics.Debug.WriteLine("Error in ApplyColorToListView while setting color: " & ex.Message)
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in ApplyColorToListView : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the header matching a rule by ColumnId or by text, or -1 when none
    ''' matches. In ColumnId mode the identifier must be numeric and within Int16 range, or
    ''' Convert.ToInt16 throws to the caller.
    ''' </summary>
    Private Function GetColumnIndex(ByVal pstrColumnIdentifier As String, ByVal pblnIsColumnId As Boolean) As Integer
        Dim i As Integer
        Dim j As Integer
        If pblnIsColumnId Then
            For i = 0 To Columns.Count - 1
                ' Headers created by FillListViewColumns are all MyColumnHeader instances, which
                ' this cast needs.
                If CType(Columns(i), MyColumnHeader).ColumnId = Convert.ToInt16(pstrColumnIdentifier) Then
                    Return Columns(i).Index
                End If
            Next
        Else
            For j = 0 To Columns.Count - 1
                If Columns(j).Text.Trim.ToUpper = pstrColumnIdentifier.Trim.ToUpper Then
                    Return Columns(j).Index
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' "=" compares two non-numeric texts trimmed and ignoring case, but if either is numeric it
    ''' needs an exact string match, so "5" does not equal "5.0". The relational operators convert
    ''' both sides to Int32, treating a blank cell as 0, so "12" &gt; "9" is True. Any other
    ''' operator gives False.
    ''' </summary>
    Private Function CompareValues(ByVal pstrCompareCondition As String, ByVal pstrLHSValue As String, ByVal pstrRHSValue As String) As Boolean
        Select Case pstrCompareCondition
            Case "="
                If Not IsNumeric(pstrLHSValue) AndAlso Not IsNumeric(pstrRHSValue) Then
                    ' String.Compare returns 0 for equal texts; 0 converts to False, so Not gives
                    ' True for a match and False otherwise.
                    Return Not CType(String.Compare(pstrLHSValue.Trim, pstrRHSValue.Trim, True), Boolean)
                Else
                    Return (pstrLHSValue = pstrRHSValue)
                End If
            Case ">"
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToInt32(pstrLHSValue) > Convert.ToInt32(pstrRHSValue))
            Case "<"
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToInt32(pstrLHSValue) < Convert.ToInt32(pstrRHSValue))
            Case "<="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToInt32(pstrLHSValue) <= Convert.ToInt32(pstrRHSValue))
            Case ">="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToInt32(pstrLHSValue) >= Convert.ToInt32(pstrRHSValue))
            Case Else
                Return False
        End Select
    End Function
#End Region

    ''' <summary>
    ''' Row comparer installed by the column-click handler. It places the totals item after every
    ''' other row, then compares the chosen column as numbers, as date text or as plain text, with
    ''' AltSort reversing the direction.
    ''' </summary>
    Public Class SortClass
        Implements System.Collections.IComparer

        Private mColumn As Integer
        Private mNumeric As Boolean
        Private mDates As Boolean
        Private m_bAltSort As Boolean

        ' ###This is used to control  the BOLD font  Total row of the grid
        Private mblnTotalIncluded As Boolean
        Private mintRowIndexOfTotals As Integer
        ''' <summary>
        ''' Set by the click handler before the sorter is assigned; comparisons test this reference
        ''' because row indexes change while sorting.
        ''' </summary>
        Private mobjTotalsItem As ListViewItem

        ''' <summary>
        ''' The totals row itself, so it can be recognised while items move during the sort.
        ''' </summary>
        Friend Property TotalsItem() As ListViewItem
            Get
                Return mobjTotalsItem
            End Get
            Set(ByVal Value As ListViewItem)
                mobjTotalsItem = Value
            End Set
        End Property

        Public Property column() As Integer
            Get
                Return mColumn
            End Get

            Set(ByVal Value As Integer)
                mColumn = Value
            End Set
        End Property

        '  Be able to sort 'number'.
        '  Handle different sorting type.
        Public Property Numeric() As Boolean
            Get
                Return mNumeric
            End Get

            Set(ByVal Value As Boolean)
                mNumeric = Value
            End Set
        End Property

        Public Property Dates() As Boolean
            Get
                Return mDates
            End Get

            Set(ByVal Value As Boolean)
                mDates = Value
            End Set
        End Property


        Public Property AltSort() As Boolean

            Get
                Return m_bAltSort
            End Get

            Set(ByVal Value As Boolean)
                m_bAltSort = value
            End Set
        End Property

        ' ###This is used to control  the BOLD font  Total row of the grid
        Public Property TotalIncluded() As Boolean
            Get
                Return mblnTotalIncluded
            End Get

            Set(ByVal Value As Boolean)
                mblnTotalIncluded = value
            End Set
        End Property

        Public Property RowIndexOfTotals() As Integer
            Get
                Return mintRowIndexOfTotals
            End Get

            Set(ByVal Value As Integer)
                mintRowIndexOfTotals = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a negative value when x should come before y. Empty cells in numeric or date
        ''' mode compare as equal because RetVal stays 0, and any conversion error, such as "abc" in
        ''' a numeric column, is logged and also yields 0.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim RetVal As Integer
            Dim lobjListViewItemX As ListViewItem = CType(x, ListViewItem)
            Dim lobjListViewItemY As ListViewItem = CType(y, ListViewItem)
            ' ###This is used to control  the BOLD font  Total row of the grid
            If mblnTotalIncluded AndAlso mobjTotalsItem IsNot Nothing Then
                ' The totals row sorts after every other item. It is found by reference,
                ' taken from RowIndexOfTotals before sorting.
                If lobjListViewItemX Is mobjTotalsItem Then
                    If lobjListViewItemY Is mobjTotalsItem Then
                        Return 0
                    End If
                    Return 1
                End If
                If lobjListViewItemY Is mobjTotalsItem Then
                    Return -1
                End If
            End If
            Try
                ' Without AltSort the larger number comes first: for x 3 and y 7, y > x returns 1,
                ' so 7 sorts above 3; AltSort returns -1 there, giving ascending order.
                If mNumeric Then
                    '  Be able to sort 'number'.
                    '  Handle different sorting type.
                    If lobjListViewItemY.SubItems(mColumn).Text = "" Or lobjListViewItemY.SubItems(mColumn).Text Is Nothing Or lobjListViewItemX.SubItems(mColumn).Text = "" _
                      Or lobjListViewItemX.SubItems(mColumn).Text Is Nothing Then
                        Return RetVal
                    Else
                        If (m_bAltSort) Then
                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) = Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return 0
                            End If

                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) > Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return -1
                            End If

                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) < Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return 1
                            End If
                        Else
                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) = Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return 0
                            End If

                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) > Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return 1
                            End If

                            If (Convert.ToDouble(lobjListViewItemY.SubItems(mColumn).Text) < Convert.ToDouble(lobjListViewItemX.SubItems(mColumn).Text)) Then
                                Return -1
                            End If
                        End If
                    End If
                Else
                    ' Date columns are compared as text, not parsed, so the order follows the
                    ' characters of the stored format; without AltSort it is descending.
                    If mDates Then
                        If lobjListViewItemY.SubItems(mColumn).Text = "" Or lobjListViewItemY.SubItems(mColumn).Text Is Nothing Or lobjListViewItemX.SubItems(mColumn).Text = "" _
                        Or lobjListViewItemX.SubItems(mColumn).Text Is Nothing Then
                            Return RetVal
                        Else
                            If (m_bAltSort) Then
                                Return String.Compare(lobjListViewItemX.SubItems(mColumn).Text, lobjListViewItemY.SubItems(mColumn).Text)
                            Else
                                Return String.Compare(lobjListViewItemY.SubItems(mColumn).Text, lobjListViewItemX.SubItems(mColumn).Text)
                            End If
                        End If
                    Else
                        ' Plain text sorts ascending by default and descending with AltSort, the
                        ' opposite of the numeric and date cases.
                        If (m_bAltSort) Then
                            Return String.Compare(lobjListViewItemY.SubItems(mColumn).Text, lobjListViewItemX.SubItems(mColumn).Text)
                        Else
                            Return String.Compare(lobjListViewItemX.SubItems(mColumn).Text, lobjListViewItemY.SubItems(mColumn).Text)
                        End If
                    End If
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("Error in Compare " & ex.Message)
                System.Diagnostics.Debug.WriteLine("Error MBP ")
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Column header carrying a numeric id beside its text, so colour rules can address a column by
    ''' id.
    ''' </summary>
    Private Class MyColumnHeader
        Inherits ColumnHeader

        Private mintColumnId As Integer = -1
        ReadOnly Property ColumnId() As Integer
            Get
                Return mintColumnId
            End Get
        End Property
        ''' <summary>
        ''' The id is taken only when the text is numeric; Nothing, blank or non-numeric input
        ''' leaves -1.
        ''' </summary>
        Sub New(ByVal pstrName As String, ByVal pstrColumnId As String)
            MyBase.New()
            MyBase.Text = pstrName
            If Not pstrColumnId Is Nothing AndAlso pstrColumnId.Trim.Length > 0 AndAlso IsNumeric(pstrColumnId) Then
                mintColumnId = CInt(pstrColumnId)
            End If
        End Sub
    End Class
#Region " Additions "
    ''' <summary>
    ''' When the list is placed on a form, the form's context-menu items are merged into this list's
    ''' menu between separators, so they are offered inside the list as well.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If Not FindForm() Is Nothing Then
            If Not ContextMenu Is Nothing AndAlso _
               Not FindForm.ContextMenu Is Nothing AndAlso _
               FindForm.ContextMenu.MenuItems.Count > 0 Then
                ContextMenu.MenuItems.Add("-")
                ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
                ContextMenu.MenuItems.Add("-")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches checkboxes on or off for the whole list.
    ''' </summary>
    Private Sub mntToggleCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Click
        CheckBoxes = Not CheckBoxes
    End Sub

    Private Sub mntToggleCheckBox_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Popup
        If CheckBoxes Then
            Text = "Hide CheckBoxes"
        Else
            Text = "Show CheckBoxes"
        End If
    End Sub
#End Region
End Class
