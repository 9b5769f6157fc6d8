' Draws a scrollable quote grid directly onto a Windows Forms user control with GDI+, and uses one
' Label per column as a clickable, draggable and resizable header. The grid's state is three
' arrays kept in step: column definitions (MWColumn), per-row metadata such as leg keys (MWRow),
' and a jagged cell array (MWData) indexed as row then column. A host sets the font, columns, rows
' and cells through properties and then calls ShowMW or FillData. FillData sizes the scrollbars on
' a first pass and then calls RePaintCell for the cells inside the viewport. Mouse, keyboard,
' wheel, drag-drop and scroll handlers change the current cell, the pixel offsets or the array
' order and then repaint through one cached Graphics, with drawing bracketed by GetGraphics and
' ReleaseGraphics on a named mutex. Sorts, row and column moves and deletes raise events to the
' host, and a painting pass of FillData copies the visible columns into a worksheet object when
' one has been supplied.
Imports System.Configuration

Public Class MultiLegMW
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Win32 GetInputState returns nonzero when mouse or keyboard input is waiting in the thread's
    ''' queue. OnItemClicked uses it to call Application.DoEvents only when there is input to
    ''' process.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer

    ''' <summary>
    ''' RowsShuffled passes the whole row array after a row move or a sort, so the host can resync
    ''' its own order. GridRowShifted carries the moved row's leg keys together with its old and new
    ''' indices.
    ''' </summary>
    Public Event RowsShuffled(ByVal Rows() As MWRow)
    Public Event GridColumnClicked(ByVal ColumnPosition As Integer)
    Public Event GridColumnReSized(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event RowMoved(ByVal pintNewPosition As Integer)
    Public Event GridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event GridMouseButtonDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short)
    Public Event GridItemClicked(ByVal Row As Integer, ByVal col As Integer)
    Public Event GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer)
    Public Event GridRowShifted(ByVal RowKey() As String, ByVal OldPosition As Integer, ByVal NewPosition As Integer)
    Public Event GridColumnDblClick(ByVal ColumnPosition As Integer)

    ''' <summary>
    ''' Covers the square at the bottom-right corner where the two scrollbars meet. FillData shows
    ''' it, places it and gives it the grid background colour only when both bars are visible.
    ''' </summary>
    Dim lblScrollPatch As New Label()
    ''' <summary>
    ''' Header labels whose indices match mobjMWColumns. RefreshHeader builds them, and FillHeader,
    ''' HandleHScroll and FillData move them by the horizontal offset. ShowHeader and HeaderVisible
    ''' act through their heights.
    ''' </summary>
    Dim mobjButtons() As Label
    Dim mobjButtonImage As Image

    ''' <summary>
    ''' Column index that AutoShort passes to OnColumnDblClick. While it is not -1, OnColumnDblClick
    ''' sorts the column but does not store the new SortDirection. Repeated timer sorts therefore
    ''' keep sorting in the same direction instead of toggling.
    ''' </summary>
    Public mintSortableColumn As Short = -1
    Private mlbnUsedForIndices As Boolean = False
    ''' <summary>
    ''' Late-bound worksheet object set through setExcelWorkSheet. ReSetExcel rewrites its Cells and
    ''' autofits its UsedRange after each painting pass of FillData.
    ''' </summary>
    Public mSheet As Object
    ''' <summary>
    ''' Default-state brushes and pens. The fields named FG...PenColor are SolidBrushes, not Pens,
    ''' and GetCellFGBorderColor returns them as Brush.
    ''' </summary>
    Private mobjGridBGColor As SolidBrush
    Private mobjGridBGPenColor As Pen
    Private mobjGridFGColor As SolidBrush
    Private mobjGridFGPenColor As SolidBrush

    ''' <summary>
    ''' The Up, Down and Nochange sets below mirror the default set. GetCellBGFillColor,
    ''' GetCellFGFillColor, GetCellFGFontColor, GetCellFGBorderColor and GetCellBGBorderColor pick
    ''' from them by the cell's State.
    ''' </summary>
    Private mobjCellUpBGColor As SolidBrush
    Private mobjCellUpBGPenColor As Pen
    Private mobjCellUpFGColor As SolidBrush
    Private mobjCellUpFGPenColor As SolidBrush
    Private mobjCellUpFGFontColor As SolidBrush

    Private mobjCellDownBGColor As SolidBrush
    Private mobjCellDownBGPenColor As Pen
    Private mobjCellDownFGColor As SolidBrush
    Private mobjCellDownFGPenColor As SolidBrush
    Private mobjCellDownFGFontColor As SolidBrush

    Private mobjCellNochangeBGColor As SolidBrush
    Private mobjCellNochangeBGPenColor As Pen
    Private mobjCellNochangeFGColor As SolidBrush
    Private mobjCellNochangeFGPenColor As SolidBrush
    Private mobjCellNoChangeFGFontColor As SolidBrush

    ''' <summary>
    ''' The row pen outlines the whole current row in SelectRow and RePaintCell, and the cell pen
    ''' outlines the current cell in SelectCell and at the end of RePaintCell. Both are yellow after
    ''' Load.
    ''' </summary>
    Dim mobjGridRowSelectBGPenColor As Pen
    Dim mobjGridCellSelectBGPenColor As Pen
    Private mobjColumnBGColor As Color = Color.LightGray
    Private mobjColumnFGColor As Color = Color.White
    Private mblnColumnHeaderImage As Boolean = True

    ''' <summary>
    ''' Cell outline colour. DeselectRow and DeSelectCell also redraw old selection rectangles with
    ''' it, which is how a selection is erased without repainting the cells.
    ''' </summary>
    Private mobjGridLinesPenColor As Pen = New Pen(Color.LightGray, 1)

    ''' <summary>
    ''' When true, SetAlternateColor overwrites mobjGridBGColor itself before a row is painted. Even
    ''' rows (row 4) get color1 and odd rows (row 5) get color2, so the field holds the brush of the
    ''' last row processed.
    ''' </summary>
    Private mblnAlternateColors As Boolean
    Private mobjGridBGAlternateColor1 As SolidBrush
    Private mobjGridBGAlternateColor2 As SolidBrush

    ''' <summary>
    ''' Count of trailing characters of a split currency value that are drawn in mobjSuffixFont.
    ''' With 2, "1,234.5675" is drawn as "1,234.56" in the grid font followed by "75" in the larger
    ''' font.
    ''' </summary>
    Private mintHighlightedDecimal As Integer = 2

    ''' <summary>
    ''' GridFont must be set before Load and before MW_Columns_Array, because Load, RefreshHeader
    ''' and ShowHeader read mobjFont.FontFamily and Size. The suffix font is derived from it in the
    ''' GridFont setter as bold and 2 points larger.
    ''' </summary>
    Private mobjFont As Font
    Private mobjSuffixFont As Font

    ''' <summary>
    ''' Lower bound in pixels that OnColumnResize applies to a dragged column width.
    ''' </summary>
    Private Const MINIMUM_HEADER_WIDTH As Integer = 40

    ''' <summary>
    ''' When a flag is set, the matching GetCell* function returns the default grid brush or pen
    ''' whatever the cell's State is, so up and down colouring stops. StopAllChangeEffect sets all
    ''' of them at once.
    ''' </summary>
    Private mblnStopAllFills As Boolean
    Private mblnStopBGFill As Boolean
    Private mblnStopFGFill As Boolean
    Private mblnStopFGFont As Boolean
    Private mblnStopFGBorder As Boolean
    Private mblnStopBGBorder As Boolean

    ''' <summary>
    ''' Row i of mobjCellData and mobjMWRows(i) describe the same line. Column j of every row
    ''' matches mobjMWColumns(j) and mobjButtons(j). ShuffleRows, ShuffleColumns, DeleteRow and the
    ''' sorts move these entries together.
    ''' </summary>
    Private mobjMWColumns() As MWColumn
    Private mobjCellData()() As MWData
    Private mobjMWRows() As MWRow

    ''' <summary>
    ''' Created in Load and hidden until FillData decides they are needed. Their Value is kept equal
    ''' to the matching pixel offset below.
    ''' </summary>
    Private mobjHScroll As HScrollBar
    Private mobjVScroll As VScrollBar
    Private HEIGHT_OF_HSCROLL As Integer = 20
    Private WIDTH_OF_VSCROLL As Integer = 20
    ''' <summary>
    ''' Scroll offsets in pixels of content space. A row r appears on screen at r * mintRowHeight -
    ''' mlngYOffset + mlngHeaderHeight. With row height 16, header 33 and Y offset 32, row 3 is
    ''' drawn at y = 49.
    ''' </summary>
    Private mlngYOffset As Long
    Private mlngXOffset As Long
    ''' <summary>
    ''' Latches set when a scroll reaches its limit. A second request for the same limit then
    ''' returns before calling FillData again.
    ''' </summary>
    Private mblnStopHScroll As Boolean
    Private mblnStopVScroll As Boolean
    Private mintRowMargin As Integer = 3
    ''' <summary>
    ''' Height of the header labels. Row drawing starts below it, and ShowHeader(False) sets it to 0
    ''' so rows start at y = 0.
    ''' </summary>
    Private mlngHeaderHeight As Long
    Private mintHeaderSpacing As Integer = 20
    Private mintCurRow As Integer
    Private mintCurCol As Integer
    ''' <summary>
    ''' Set to mintRowMargin plus the grid font height, for example 3 + 13 = 16. Mouse and drop
    ''' positions become rows as floor((y + mlngYOffset - mlngHeaderHeight) / mintRowHeight).
    ''' </summary>
    Private mintRowHeight As Integer
    ''' <summary>
    ''' Viewport size excluding visible scrollbars, computed on the first pass of FillData. PageUp
    ''' and PageDown, RePaintCell's visibility test and the scroll helpers read these values.
    ''' </summary>
    Private mintAvailableRows As Integer
    Private mlngAvailableHeight, mlngAvailableWidth As Long
    ''' <summary>
    ''' True while a column resize is in progress. ColumnButtonMouseDown sets it when the cursor is
    ''' VSplit, and OnColumnResize or the Escape key clears it.
    ''' </summary>
    Private mblnResize As Boolean
    Private mintCellLeftPadding As Integer = 1
    Private mintCellRightPadding As Integer = 1
    ''' <summary>
    ''' Width in pixels of the zone at a header label's right edge where ColumnButtonMouseMove shows
    ''' the resize cursor.
    ''' </summary>
    Private mintCellResizePadding As Integer = 10
    ''' <summary>
    ''' A single Graphics from CreateGraphics that all drawing uses, including RePaintCell when it
    ''' is called from Paint, instead of e.Graphics. Load and ReArrangeControl create it.
    ''' </summary>
    Private mobjGraphics As Graphics
    ''' <summary>
    ''' While true, the next FillData recomputes scrollbar visibility, ranges and viewport size
    ''' before painting. Column assignment, DeleteRow, ReArrangeControl and ForceScrollBarCheck set
    ''' it.
    ''' </summary>
    Private mblnFirstTime As Boolean
    ''' <summary>
    ''' BorderStyleFill fills the cell with the state brush and draws the text with the state's FG
    ''' fill brush. FontStyleFill fills with the grid background and colours only the text by state.
    ''' </summary>
    Private menmFillStyle As Constant.GridConstants.FillStyleBorder
    ''' <summary>
    ''' Index of the column whose header edge was grabbed for resizing. It is read by
    ''' OnColumnResize.
    ''' </summary>
    Private mlngSourceButton As Long
    Private mblnCommaInMWValues As Boolean


    ''' <summary>
    ''' Named after the parent form's caption. A named Mutex is system-wide, so controls whose forms
    ''' have the same caption share it. The mutex is re-entrant for its owning thread, which lets
    ''' nested GetGraphics calls proceed. mintMutexCount tracks the depth.
    ''' </summary>
    Private mobjMutex As System.Threading.Mutex
    Private mintMutexCount As Integer

    ''' <summary>
    ''' mstrSearchColumnName picks the column that type-ahead searches. mstrSearchKeyPressed holds
    ''' the prefix built from quickly typed keys.
    ''' </summary>
    Private mstrSearchColumnName As String
    Private mstrSearchKeyPressed As String
    Private mdtmKeyDuration As Date = Now()
    ''' <summary>
    ''' Milliseconds within which consecutive keys extend the search prefix. It is shared by all
    ''' instances. Because Locatekeyword also requires zero whole seconds and Milliseconds is below
    ''' 1000, any value of 1000 or more accepts every gap under one second.
    ''' </summary>
    Private Shared mintScripSearchDuration As Integer = 300
    ''' <summary>
    ''' Guards the one-time setup in Load. Resize and Paint do nothing until it is set.
    ''' </summary>
    Private mblnControlLoaded As Boolean
    ''' <summary>
    ''' While true, grid mouse-down and header mouse-down and mouse-move handling return at once,
    ''' which blocks clicks, drags and resizes.
    ''' </summary>
    Private mblnDisallowEvents As Boolean
    ''' <summary>
    ''' Set by a ThumbPosition event and consumed by the following EndScroll. HandleVScroll then
    ''' treats the thumb drag as an increment or a decrement by comparing the new value with
    ''' mlngYOffset.
    ''' </summary>
    Private mblnVScrollThumbPosition As Boolean
    ''' <summary>
    ''' Time of the previous search keystroke, built from day, hour, minute, second and millisecond
    ''' in Locatekeyword.
    ''' </summary>
    Private mobjPreviousTimeSpan As TimeSpan

    ''' <summary>
    ''' When true, RePaintCell fills and draws text for rows whose KeysTEM is Nothing. When false,
    ''' such rows get only grid lines.
    ''' </summary>
    Public WriteOnly Property UsedForIndices() As Boolean
        Set(ByVal Value As Boolean)
            mlbnUsedForIndices = Value
        End Set
    End Property
    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return MWRef.ShowSymbolColor
        End Get
        Set(ByVal Value As Boolean)
            MWRef.ShowSymbolColor = Value
        End Set
    End Property

    Public Shared Property ScripSearchDuration() As Integer
        Get
            Return mintScripSearchDuration
        End Get
        Set(ByVal Value As Integer)
            mintScripSearchDuration = Value
        End Set
    End Property
    ''' <summary>
    ''' Only flags are set here. Setup that needs ParentForm and mobjFont waits for Load.
    ''' mblnFirstTime makes the first FillData size the scrollbars.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        mblnFirstTime = True
        mlngYOffset = 0
    End Sub

    ''' <summary>
    ''' The three header text colour components come from application settings. A missing key or a
    ''' non-integer throws inside the Try and leaves the components not yet read at -1. The colour
    ''' changes only when all three are non-negative.
    ''' </summary>
    Private Sub MarketWatchControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lintRed As Integer = -1
        Dim lintGreen As Integer = -1
        Dim lintBlue As Integer = -1
        Dim objAppReader As AppSettingsReader
        objAppReader = New AppSettingsReader()
        Try
            lintRed = -1
            lintGreen = -1
            lintBlue = -1
            lintRed = CType(objAppReader.GetValue("ImageMenuColorR", GetType(System.String)), Integer)
            lintGreen = CType(objAppReader.GetValue("ImageMenuColorG", GetType(System.String)), Integer)
            lintBlue = CType(objAppReader.GetValue("ImageMenuColorB", GetType(System.String)), Integer)
        Catch objException As Exception
        End Try

        If lintRed >= 0 AndAlso lintGreen >= 0 AndAlso lintBlue >= 0 Then
            mobjColumnFGColor = Color.FromArgb(CType(lintRed, Byte), CType(lintGreen, Byte), CType(lintBlue, Byte))
        End If
        ' After the first Load, a later Load only rebuilds the cached Graphics and keeps the
        ' existing scrollbars, colours and mutex.
        If mblnControlLoaded Then
            GetGraphics(5)
            mobjGraphics = Me.CreateGraphics
            ReleaseGraphics(5)
            Return
        End If
        ' ParentForm must be non-null here. The mutex has to exist before the first GetGraphics
        ' below.
        mobjMutex = New System.Threading.Mutex(False, Me.ParentForm.Text)
        ' Header height is the height of a bold font 2 points smaller than the grid font, plus
        ' mintHeaderSpacing. For example 13 + 20 = 33. This is the same font RefreshHeader gives
        ' the labels.
        mlngHeaderHeight = CType(New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Point), Font).Height + mintHeaderSpacing
        'Test if the needed image for the column header is present
        If System.IO.File.Exists(Application.StartupPath + "\ColumnHeader.gif") = True Then
            mobjButtonImage = Image.FromFile(Application.StartupPath + "\ColumnHeader.gif")
        Else
            mobjButtonImage = Nothing
        End If
        GetGraphics(1)
        mobjGraphics = Me.CreateGraphics
        ReleaseGraphics(1)
        ' Row height is recomputed here in case GridFont was assigned before mintRowMargin took
        ' effect. Example: 3 + 13 = 16.
        mintRowHeight = mintRowMargin + mobjFont.Height
        mobjGridBGColor = CType(Brushes.DarkRed, SolidBrush)
        mobjGridBGPenColor = Pens.Black
        mobjGridFGColor = CType(Brushes.White, SolidBrush)
        mobjGridFGPenColor = CType(Brushes.White, SolidBrush)

        mobjCellUpBGColor = CType(Brushes.LightSeaGreen, SolidBrush)
        mobjCellUpBGPenColor = Pens.Lime
        mobjCellUpFGColor = CType(Brushes.White, SolidBrush)
        mobjCellUpFGPenColor = CType(Brushes.White, SolidBrush)
        mobjCellUpFGFontColor = CType(Brushes.Green, SolidBrush)

        mobjCellDownBGColor = CType(Brushes.Salmon, SolidBrush)
        mobjCellDownBGPenColor = Pens.Red
        mobjCellDownFGColor = CType(Brushes.White, SolidBrush)
        mobjCellDownFGPenColor = CType(Brushes.White, SolidBrush)
        mobjCellDownFGFontColor = CType(Brushes.Red, SolidBrush)

        mobjCellNochangeBGColor = CType(Brushes.Black, SolidBrush)
        mobjCellNochangeBGPenColor = Pens.Black
        mobjCellNochangeFGColor = CType(Brushes.White, SolidBrush)
        mobjCellNochangeFGPenColor = CType(Brushes.White, SolidBrush)
        mobjCellNoChangeFGFontColor = CType(Brushes.White, SolidBrush)

        mobjGridRowSelectBGPenColor = Pens.Yellow
        mobjGridCellSelectBGPenColor = Pens.Yellow
        mobjGridLinesPenColor = Pens.WhiteSmoke
        mblnAlternateColors = False
        mobjGridBGAlternateColor1 = CType(Brushes.White, SolidBrush)
        mobjGridBGAlternateColor2 = CType(Brushes.WhiteSmoke, SolidBrush)

        menmFillStyle = Constant.GridConstants.FillStyleBorder.BorderStyleFill

        ' The scrollbars start hidden. FillData sets their size, range and visibility. Both route
        ' scroll events to HandleHScroll and HandleVScroll, which FillData and the keyboard
        ' helpers also call directly.
        mobjHScroll = New HScrollBar
        mobjHScroll.Name = "Horizontal ScrollBar"
        AddHandler mobjHScroll.Scroll, AddressOf HandleHScroll
        mobjHScroll.TabStop = False
        mobjHScroll.Visible = False
        Me.Controls.Add(mobjHScroll)

        mobjVScroll = New VScrollBar
        mobjVScroll.Name = "Vertical ScrollBar"
        AddHandler mobjVScroll.Scroll, AddressOf HandleVScroll
        mobjVScroll.Visible = False
        Me.Controls.Add(mobjVScroll)
        ' The corner patch is parented once. Its Parent check stops a second Load from adding it
        ' twice.
        If lblScrollPatch.Parent Is Nothing Then
            Me.Controls.Add(lblScrollPatch)
            lblScrollPatch.Visible = False
        End If
        mblnControlLoaded = True
    End Sub

    ''' <summary>
    ''' Letters and digits without modifiers feed the type-ahead search. Navigation keys go through
    ''' OnItemClicked, which ignores targets outside the grid, so Right on the last column does
    ''' nothing. GridKeyDown is raised for every key except Tab, which exits early.
    ''' </summary>
    Private Sub MarketWatchControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If IsAlphNumaric(e) Then
            If Not e.Alt AndAlso Not e.Shift AndAlso Not e.Control Then
                Locatekeyword(Chr(e.KeyCode))
            End If
        Else
            ' The second clause already covers Tab with Control, so Tab moves focus forward with
            ' or without Control. e.Handled stays False.
            If (e.KeyCode = Keys.Tab And e.Control) Or (e.KeyCode = Keys.Tab) Then
                Me.ProcessTabKey(True)
                e.Handled = False
                Exit Sub
            End If
            Select Case e.KeyCode
                Case Keys.Escape
                    mblnResize = False
                    Me.Cursor = Cursors.Default
                    mstrSearchKeyPressed = ""
                Case Keys.Home
                    If e.Control = False Then
                        OnItemClicked(0, mintCurCol)
                    Else
                        OnItemClicked(0, 0)
                    End If
                Case Keys.End
                    If e.Control = False Then
                        OnItemClicked(MaxRow - 1, mintCurCol)
                    Else
                        OnItemClicked(MaxRow - 1, MaxCol - 1)
                    End If
                Case Keys.Right
                    OnItemClicked(mintCurRow, mintCurCol + 1)
                Case Keys.Left
                    OnItemClicked(mintCurRow, mintCurCol - 1)
                Case Keys.Down
                    OnItemClicked(mintCurRow + 1, mintCurCol)
                Case Keys.Up
                    OnItemClicked(mintCurRow - 1, mintCurCol)
                Case Keys.PageUp
                    ' PageUp and PageDown move by the number of fully visible rows and clamp at
                    ' the ends. With current row 5 and 10 visible rows, PageUp goes to row 0.
                    If mintCurRow - mintAvailableRows < 0 Then
                        OnItemClicked(0, mintCurCol)
                    Else
                        OnItemClicked(mintCurRow - mintAvailableRows, mintCurCol)
                    End If
                Case Keys.PageDown
                    If mintCurRow + mintAvailableRows > mobjCellData.Length - 1 Then
                        OnItemClicked(mobjCellData.Length - 1, mintCurCol)
                    Else
                        OnItemClicked(mintCurRow + mintAvailableRows, mintCurCol)
                    End If
                Case Keys.Delete
                    ' DeleteRow removes the current row from both arrays and repaints. GridKeyDown
                    ' is still raised afterwards.
                    DeleteRow(mintCurRow)
            End Select
        End If

        RaiseEvent GridKeyDown(Me, e)
    End Sub

    ''' <summary>
    ''' Chr of the key code turns A to Z (65 to 90) into letters and D0 to D9 into digit characters
    ''' that IsNumeric accepts. Key code 38 (Keys.Up) maps to "&amp;" and is rejected first, so the
    ''' Up arrow reaches the navigation Select.
    ''' </summary>
    Private Shared Function IsAlphNumaric(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If Chr(e.KeyCode) = "&" Then
            Return False
        End If
        Return ((e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) OrElse IsNumeric(Chr(e.KeyCode)))
    End Function

    ''' <summary>
    ''' Does programmatically what a row drag does, plus the RowMoved event. ShuffleRows throws
    ''' ArgumentOutOfRangeException before any change if either index lies outside 0 to MaxRow - 1.
    ''' </summary>
    Public Sub MoveRow(ByVal pintOldPosion As Integer, ByVal pintNewPosition As Integer)
        OnRowShifted(pintOldPosion, pintNewPosition)
        DeselectRow(pintOldPosion)
        SelectRow(pintNewPosition)
        RaiseEvent RowMoved(pintNewPosition)
    End Sub

    ''' <summary>
    ''' The loop overwrites the result for every label, so the returned value reflects the last
    ''' header label's height.
    ''' </summary>
    Public Function HeaderVisible() As Boolean
        Dim lintCounter As Integer
        For lintCounter = 0 To mobjButtons.Length - 1
            If mobjButtons(lintCounter).Height > 0 Then
                HeaderVisible = True
            ElseIf mobjButtons(lintCounter).Height = 0 Then
                HeaderVisible = False
            End If
        Next
    End Function

    ''' <summary>
    ''' Hiding sets the label heights and mlngHeaderHeight to 0, so rows are then laid out from the
    ''' top edge. Showing recomputes the height the same way Load does. Nothing happens until
    ''' RefreshHeader has created labels.
    ''' </summary>
    Public Sub ShowHeader(ByVal pblnShowHeader As Boolean)
        Dim lintCounter As Integer
        If Not mobjButtons Is Nothing Then
            If Not pblnShowHeader Then
                For lintCounter = 0 To mobjButtons.Length - 1
                    mobjButtons(lintCounter).Height = 0
                    mlngHeaderHeight = 0
                Next
            Else
                mlngHeaderHeight = CType(New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Point), Font).Height + mintHeaderSpacing
                For lintCounter = 0 To mobjButtons.Length - 1
                    mobjButtons(lintCounter).Height = mlngHeaderHeight
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The click point is turned into a cell. With y = 50, Y offset 32, header 33 and row height
    ''' 16, the row is floor(49 / 16) = 3. A click in the header gives a negative row that
    ''' OnItemClicked ignores. A left single click then starts a drag whose data is the row index as
    ''' text.
    ''' </summary>
    Private Sub MarketWatchControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim rowIndex As Short
        Dim colIndex As Integer
        If mblnDisallowEvents Then
            Return
        End If
        ' During a resize, a press over the header band ends it through OnColumnResize's
        ' grid-surface branch. The grid Control is the sender there, not a Label.
        If mblnResize Then
            If e.Y < mlngHeaderHeight Then
                OnColumnResize(sender, e)
            End If
        Else
            If Not CheckData() Then
                Return
            End If
            rowIndex = CType(Math.Floor((e.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight), Short)
            colIndex = GetColNoFromPixelPosition(e.X + mlngXOffset)
            If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Right Then
                OnItemClicked(rowIndex, colIndex)
            End If
            RaiseEvent GridMouseButtonDown(sender, e)
            ' A double click raises its event and returns before DoDragDrop, so it never starts a
            ' row drag.
            If e.Clicks = 2 Then
                RaiseEvent GridItemDoubleClicked(rowIndex, colIndex)
                Return
            End If
            If e.Button = MouseButtons.Left Then
                DoDragDrop(rowIndex.ToString(), DragDropEffects.Move)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any drag over the grid is accepted. The DragDrop handler itself rejects data that is not a
    ''' row index.
    ''' </summary>
    Private Sub MarketWatchControl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        e.Effect = DragDropEffects.Scroll Or DragDropEffects.Copy Or DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Screen coordinates are converted to client coordinates, and the target row is computed as in
    ''' MouseDown. Text that does not parse as an integer, such as a column name dragged from a
    ''' header, is ignored. The move happens only when both rows exist and differ.
    ''' </summary>
    Private Sub MarketWatchControl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim lintOldPosition As Integer
        Dim lintNewPosition As Integer
        Dim pntPoint, lpntConvertedPoint As Point
        pntPoint.X = e.X
        pntPoint.Y = e.Y
        lpntConvertedPoint = Me.PointToClient(pntPoint)
        If Not Integer.TryParse(CStr(e.Data.GetData(DataFormats.Text)), lintOldPosition) Then
            Return
        End If
        lintNewPosition = CType(Math.Floor((lpntConvertedPoint.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight), Integer)

        If Not lintOldPosition = lintNewPosition Then
            If lintOldPosition >= 0 AndAlso lintOldPosition <= mobjMWRows.Length - 1 AndAlso lintNewPosition >= 0 AndAlso lintNewPosition <= mobjMWRows.Length - 1 Then
                OnRowShifted(lintOldPosition, lintNewPosition)
                DeselectRow(lintOldPosition)
                SelectRow(lintNewPosition)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A negative delta (wheel toward the user) scrolls down by SmallChange, clamped to the bar's
    ''' range. The LargeIncrement or LargeDecrement type makes HandleVScroll take its downward or
    ''' upward branch.
    ''' </summary>
    Private Sub MarketWatchControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim lintValue As Integer
        If Not mobjVScroll Is Nothing AndAlso mobjVScroll.Visible Then
            If e.Delta < 0 Then
                lintValue = mobjVScroll.Value + mobjVScroll.SmallChange
                If lintValue < mobjVScroll.Minimum Then
                    lintValue = mobjVScroll.Minimum
                End If
                If lintValue > mobjVScroll.Maximum Then
                    lintValue = mobjVScroll.Maximum
                End If
                mobjVScroll.Value = lintValue
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, lintValue))
            Else
                lintValue = mobjVScroll.Value - mobjVScroll.SmallChange
                If lintValue < mobjVScroll.Minimum Then
                    lintValue = mobjVScroll.Minimum
                End If
                If lintValue > mobjVScroll.Maximum Then
                    lintValue = mobjVScroll.Maximum
                End If
                mobjVScroll.Value = lintValue
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, lintValue))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only after Load and once cell data exists. ReArrangeControl rebuilds the Graphics and
    ''' scroll layout and repaints, then the current row is outlined again.
    ''' </summary>
    Private Sub MarketWatchControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Not (mblnControlLoaded And Not (mobjCellData Is Nothing)) Then
            Return
        End If
        ReArrangeControl()
        SelectRow(mintCurRow)
    End Sub

    ''' <summary>
    ''' The key-down message and message 260 have their ids set to 0 before the base class sees
    ''' them. No return value is assigned, so the function returns False.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As Message) As Boolean
        'This method is called each time the message loop obtains a message. 
        'This value is a value from the Msg enumeration.
        Select Case msg.Msg
            Case 256 ' WM_KEYDOWN 
                ' Notice the msg.Msg has changed to 0 in this event.        
                '--------------------------------------------
                'Intercept the message         
                msg.Msg = 0
                Debug.WriteLine("MSG:=" + msg.Msg.ToString() + " W:=" + _
                           msg.WParam.ToString() + "L:=" + msg.LParam.ToString())
                Exit Select
            Case 260
                'Intercept the message         
                msg.Msg = 0
                Exit Select
        End Select
        MyBase.PreProcessMessage(msg)
    End Function

    ''' <summary>
    ''' The clip rectangle is turned into row and column ranges and clamped to the data. Cells are
    ''' redrawn through RePaintCell on the cached Graphics. Example: clip top 0, height 200, offset
    ''' 0, header 33, row 16 gives start floor(-33 / 16) = -3, clamped to 0, and end ceil(167 / 16)
    ''' = 11.
    ''' </summary>
    Private Sub MarketWatchControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Not mblnControlLoaded Then
            Return
        End If
        If e.ClipRectangle.Left = 0 And e.ClipRectangle.Right = 0 And e.ClipRectangle.Top = 0 And e.ClipRectangle.Bottom = 0 Then
            Return
        End If
        Dim lintStartCol, lintEndCol As Integer
        Dim lintStartRow, lintEndRow As Short
        Dim lintXVar, lintyvar As Integer
        If Not CheckData() Then
            Return
        End If

        ' SuspendLayout is done while holding the drawing mutex. RePaintCell takes the mutex again
        ' for each cell.
        GetGraphics(2)
        Me.SuspendLayout()
        ReleaseGraphics(2)

        lintStartRow = CType(Math.Floor((mlngYOffset + e.ClipRectangle.Top - mlngHeaderHeight) / (mintRowHeight)), Short)
        lintStartCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left)
        ' When the horizontal bar is showing, its height is taken off the bottom so rows under it
        ' are not counted.
        If mobjHScroll.Visible = False Then
            lintEndRow = CType(Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight) / mintRowHeight), Short)
        Else
            lintEndRow = CType(Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight), Short)
        End If

        If mobjVScroll.Visible = False Then
            lintEndCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
        Else
            lintEndCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
        End If

        If lintStartRow < 0 Then
            lintStartRow = 0
        End If
        If lintStartCol < 0 Then
            lintStartCol = 0
        End If
        If lintEndRow > mobjMWRows.Length - 1 Then
            lintEndRow = CType(mobjMWRows.Length - 1, Short)
        End If
        If lintEndCol > mobjMWColumns.Length - 1 Then
            lintEndCol = mobjMWColumns.Length - 1
        End If
        For lintyvar = lintStartRow To lintEndRow
            For lintXVar = lintStartCol To lintEndCol
                RePaintCell(lintyvar, lintXVar)
            Next
        Next
        ' Cell repaints cover the selection outline, so it is redrawn once after the loop.
        SelectRow(mintCurRow)
        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' The drag data is the dragged column's name and the sender is the header it was dropped on.
    ''' Both are turned into indices by a case-insensitive name lookup, so column names must be
    ''' unique for the move to hit the intended columns.
    ''' </summary>
    Private Sub ColumnButtonDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        OnColumnShifted(e.Data.GetData(DataFormats.Text).ToString(), GetColumnIndexFromName(e.Data.GetData(DataFormats.Text).ToString()), GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub

    Private Sub ColumnButtonDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub ColumnButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The VSplit cursor, set by ColumnButtonMouseMove near a label's right edge, turns the press
    ''' into the start of a resize and records the source column. Otherwise a single click starts
    ''' dragging the column name for reordering.
    ''' </summary>
    Private Sub ColumnButtonMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If mblnDisallowEvents Then
            Return
        End If
        If Me.Cursor.Equals(Cursors.VSplit) Then
            mblnResize = True
            ' This is where the cursor resize begins.
            mlngSourceButton = GetColumnIndexFromName((CType(sender, Label).Text))
        Else
            If e.Clicks = 1 Then
                CType(sender, Label).DoDragDrop(CType(sender, Label).Text, DragDropEffects.Move)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Windows Forms sends the MouseUp to the label that received the MouseDown. So sender is
    ''' normally the source column and e.X is measured from its left edge, which makes the new width
    ''' equal e.X, clamped to at least 40.
    ''' </summary>
    Private Sub ColumnButtonMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not mblnResize Then Return
        OnColumnResize(sender, e)
        RaiseEvent GridColumnReSized(sender, e)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' With a label 80 wide and padding 10, the resize cursor appears once e.X is greater than 70.
    ''' Leaving that zone restores the default cursor unless a resize is already under way.
    ''' </summary>
    Private Sub ColumnButtonMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnDisallowEvents Then
            Return
        End If
        If e.X > CInt(CType(sender, Label).Width - mintCellResizePadding) Then
            Me.Cursor = Cursors.VSplit
        Else
            If Not mblnResize Then
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub ColumnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' A header double click sorts by that column through OnColumnDblClick.
    ''' </summary>
    Private Sub ColumnDblClick(ByVal sender As Object, ByVal e As EventArgs)
        OnColumnDblClick(GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub

    ''' <summary>
    ''' Column widths are summed left to right, and the first column with positive width whose right
    ''' edge passes x is returned. With widths 50, 0, 80 and x = 60, column 0 ends at 50, column 1
    ''' is skipped, and column 2 ends at 130, so the result is 2. Positions past every column give
    ''' the last index.
    ''' </summary>
    Function GetColNoFromPixelPosition(ByVal pintXPos As Integer) As Integer
        Dim lintCounter, lintNewXPos As Integer
        lintNewXPos = 0
        For lintCounter = 0 To mobjMWColumns.GetLength(0) - 1
            lintNewXPos += mobjMWColumns(lintCounter).Width
            If mobjMWColumns(lintCounter).Width > 0 Then
                If lintNewXPos > pintXPos Then
                    Return lintCounter
                End If
            End If
        Next
        If lintNewXPos < pintXPos Then
            Return mobjMWColumns.GetLength(0) - 1
        End If
    End Function

    ''' <summary>
    ''' StartingPosition is in content coordinates. Callers subtract mlngXOffset to get the
    ''' on-screen x.
    ''' </summary>
    Function GetColPixelPositionFromNo(ByVal pintPos As Integer) As Integer
        Return CType(mobjMWColumns(pintPos).StartingPosition, Integer)
    End Function

    Function GetBGColor() As SolidBrush
        Return mobjGridBGColor
    End Function

    ''' <summary>
    ''' Picks the fill brush by cell State. The default state first lets SetAlternateColor swap the
    ''' grid brush for the row. StopBackGroundFill forces the (possibly alternated) grid background.
    ''' </summary>
    Public Function GetCellBGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.CELL_DEFAULT_CELL
                SetAlternateColor(pintRowPos)
                GetCellBGFillColor = mobjGridBGColor
            Case Constant.GridConstants.CellState.CELL_NOCHANGE
                GetCellBGFillColor = mobjCellNochangeBGColor
            Case Constant.GridConstants.CellState.CELL_UP
                GetCellBGFillColor = mobjCellUpBGColor
            Case Constant.GridConstants.CellState.CELL_DOWN
                GetCellBGFillColor = mobjCellDownBGColor
        End Select
        If mblnStopBGFill Then
            SetAlternateColor(pintRowPos)
            GetCellBGFillColor = mobjGridBGColor
        End If
    End Function
    ''' <summary>
    ''' This changes the shared mobjGridBGColor, so any later use of the grid background brush,
    ''' including FontStyleFill cells and gap clearing, uses the colour of the last row passed here.
    ''' </summary>
    Private Sub SetAlternateColor(ByVal pintRow As Integer)
        If Me.mblnAlternateColors Then
            If (pintRow Mod 2) = 0 Then
                Me.mobjGridBGColor = mobjGridBGAlternateColor1
            Else
                Me.mobjGridBGColor = mobjGridBGAlternateColor2
            End If
        End If
    End Sub

    Function GetCellFGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.CELL_DEFAULT_CELL
                GetCellFGFillColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CELL_NOCHANGE
                GetCellFGFillColor = mobjCellNochangeFGColor
            Case Constant.GridConstants.CellState.CELL_UP
                GetCellFGFillColor = mobjCellUpFGColor
            Case Constant.GridConstants.CellState.CELL_DOWN
                GetCellFGFillColor = mobjCellDownFGColor
        End Select
        If mblnStopFGFill Then
            GetCellFGFillColor = mobjGridFGColor
        End If
    End Function

    ''' <summary>
    ''' Text colour used by FontStyleFill, where the background stays the grid colour and only the
    ''' digits turn green, red or white by State.
    ''' </summary>
    Function GetCellFGFontColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.CELL_DEFAULT_CELL
                GetCellFGFontColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CELL_NOCHANGE
                GetCellFGFontColor = mobjCellNoChangeFGFontColor
            Case Constant.GridConstants.CellState.CELL_UP
                GetCellFGFontColor = mobjCellUpFGFontColor
            Case Constant.GridConstants.CellState.CELL_DOWN
                GetCellFGFontColor = mobjCellDownFGFontColor
        End Select
        If mblnStopFGFont Then
            GetCellFGFontColor = mobjGridFGColor
        End If
    End Function

    Function GetCellFGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.CELL_DEFAULT_CELL
                GetCellFGBorderColor = mobjGridFGPenColor
            Case Constant.GridConstants.CellState.CELL_NOCHANGE
                GetCellFGBorderColor = mobjCellNochangeFGPenColor
            Case Constant.GridConstants.CellState.CELL_UP
                GetCellFGBorderColor = mobjCellUpFGPenColor
            Case Constant.GridConstants.CellState.CELL_DOWN
                GetCellFGBorderColor = mobjCellDownFGPenColor
        End Select
        If mblnStopFGBorder Then
            GetCellFGBorderColor = mobjGridFGPenColor
        End If
    End Function

    ''' <summary>
    ''' Cell border pen by State. The default state uses mobjGridBGPenColor, which GridBGColor also
    ''' sets.
    ''' </summary>
    Function GetCellBGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Pen
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.CELL_DEFAULT_CELL
                GetCellBGBorderColor = mobjGridBGPenColor
            Case Constant.GridConstants.CellState.CELL_NOCHANGE
                GetCellBGBorderColor = mobjCellNochangeBGPenColor
            Case Constant.GridConstants.CellState.CELL_UP
                GetCellBGBorderColor = mobjCellUpBGPenColor
            Case Constant.GridConstants.CellState.CELL_DOWN
                GetCellBGBorderColor = mobjCellDownBGPenColor
        End Select
        If mblnStopBGBorder Then
            GetCellBGBorderColor = mobjGridBGPenColor
        End If
    End Function

    ''' <summary>
    ''' Draws one cell and returns False when the column has no width or the cell lies outside the
    ''' viewport. It formats numeric text, chooses alignment and fill by State and FillStyle, then
    ''' draws grid lines and the selection borders. The drawing mutex is held from the first draw to
    ''' the end.
    ''' </summary>
    Public Function RePaintCell(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Dim lintLeft, lintTop, lintWidth, lintHeight As Integer
        Dim lstrTmp As String
        Dim lintLeftAfterFormat As Integer

        Dim lobjStringSize As SizeF
        Dim lrect As RectangleF
        Dim lstrDecimalPlace As String
        Dim lstrDecimalNumber As String
        Dim lobjDecimalStringSize As SizeF
        Dim lobjDecimalPlaceSize As SizeF
        Dim lintNumericPointHighliteFontSize As Integer
        Dim lobjDecimalPlaceRect As RectangleF, lobjDecimalNumberRect As RectangleF

        lintLeft = CType(mobjMWColumns(pintCol).StartingPosition, Integer)
        lintWidth = CType(mobjMWColumns(pintCol).Width, Integer)
        If lintWidth <= 0 Then
            Return False
        End If

        ' A column is visible when the X offset falls inside it or its left edge falls inside the
        ' viewport. With offset 100 and width 400, a column at 80 wide 50 is drawn, while one
        ' starting at 600 is not.
        If Not (((mlngXOffset >= lintLeft) And (mlngXOffset <= lintLeft + lintWidth) _
                 OrElse (lintLeft >= mlngXOffset) And (lintLeft <= mlngXOffset + mlngAvailableWidth))) Then
            Return False
        End If

        ' The same overlap test for rows, in content pixels without the header. A row at 48 to 64
        ' is drawn when mlngYOffset is 50.
        If Not (((mlngYOffset >= (pintRow * mintRowHeight)) And _
                 (mlngYOffset <= (pintRow * mintRowHeight) + mintRowHeight)) _
                OrElse ((pintRow * mintRowHeight) >= mlngYOffset) And _
                ((pintRow * mintRowHeight) <= mlngYOffset + mlngAvailableHeight)) Then
            Return False
        End If

        GetGraphics(3)

        lstrTmp = mobjCellData(pintRow)(pintCol).Value
        ' This is the number of decimals passed to FormatNumber. It is 4 when the row's market id
        ' for the column's leg equals MKT_CURRENCY_VALUE and the column is not "CHANGE %", and 2
        ' otherwise.
        lintNumericPointHighliteFontSize = 2

        If Not (mobjMWRows Is Nothing) AndAlso Not mobjMWRows(pintRow).KeysTEM Is Nothing Then
            If mobjMWRows(pintRow).GetMarketId(mobjMWColumns(pintCol).LegID) = CType(Constants.General.MKT_CURRENCY_VALUE, Double) Then
                If UCase(mobjMWColumns(pintCol).Name) <> "CHANGE %" Then
                    lintNumericPointHighliteFontSize = 4
                End If
            Else
                lintNumericPointHighliteFontSize = 2
            End If
        End If
        ' A cell value of Nothing is drawn as an empty string.
        If lstrTmp Is Nothing Then
            lstrTmp = ""
        End If


        ' Numeric text is reformatted with a leading zero. With en-US settings, "1234.5" at 2
        ' decimals becomes "1,234.50", and without ReqCommaInMWValues the commas are removed,
        ' giving "1234.50".
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.INTEGERS_AND_FLOATS Then
            If lstrTmp.Trim.Length > 0 AndAlso IsNumeric(lstrTmp) Then
                If ReqCommaInMWValues Then
                    lstrTmp = FormatNumber(lstrTmp, lintNumericPointHighliteFontSize, TriState.True, TriState.UseDefault, TriState.UseDefault)
                Else
                    lstrTmp = FormatNumber(lstrTmp, lintNumericPointHighliteFontSize, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                End If

            End If
        End If


        ' Rows with leg keys, and keyless rows when UsedForIndices is set, go on to be filled and
        ' drawn. Other keyless rows only get their position set and jump to the grid lines, so
        ' nothing inside them is drawn.
        If Not mobjMWRows Is Nothing AndAlso Not mobjMWRows(pintRow).KeysTEM Is Nothing Then

        ElseIf Not mlbnUsedForIndices Then
            lintTop = (pintRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight
            lintHeight = mintRowHeight
            GoTo DrawGridLines
        End If

        ' Only 4-decimal currency values containing a dot are split. The last
        ' mintHighlightedDecimal characters are drawn in the larger bold suffix font, for example
        ' "82.4575" as "82.45" and "75".
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.INTEGERS_AND_FLOATS AndAlso _
           lintNumericPointHighliteFontSize = 4 AndAlso _
           mobjMWRows(pintRow).GetMarketId(mobjMWColumns(pintCol).LegID) = CType(Constants.General.MKT_CURRENCY_VALUE, Double) AndAlso _
           lstrTmp.Trim.Length > 0 AndAlso _
           lstrTmp.IndexOf(".") > -1 Then
            lstrDecimalNumber = lstrTmp.Substring(0, lstrTmp.Length - mintHighlightedDecimal)
            lstrDecimalPlace = lstrTmp.Substring(lstrTmp.Length - mintHighlightedDecimal, mintHighlightedDecimal)

            lobjDecimalStringSize = mobjGraphics.MeasureString(lstrDecimalNumber, mobjFont)
            lobjDecimalPlaceSize = mobjGraphics.MeasureString(lstrDecimalPlace, mobjSuffixFont)
            lobjStringSize.Height = lobjDecimalPlaceSize.Height
            lobjStringSize.Width = lobjDecimalStringSize.Width + lobjDecimalPlaceSize.Width
            ' When the split text does not fit, its width becomes the column's MinWidth, which
            ' OnColumnResize will not let a numeric column shrink below, and the text is
            ' left-aligned.
            If lobjStringSize.Width >= lintWidth Then
                mobjMWColumns(pintCol).MinWidth = lobjStringSize.Width
                lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + mintCellLeftPadding
            Else
                Select Case mobjMWColumns(pintCol).Alignment
                    Case Constant.GridConstants.TextAlignment.LeftAlign
                        lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + mintCellLeftPadding
                    Case Constant.GridConstants.TextAlignment.CenterAlign
                        ' Centring: column left + ceil(width / 2) - floor(text width / 2). A width
                        ' of 80 and text of 31.4 give an inset of 40 - 15 = 25 pixels.
                        lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + CInt((Math.Ceiling(lintWidth / 2) - Math.Floor(lobjStringSize.Width / 2)))
                    Case Constant.GridConstants.TextAlignment.RightAlign
                        ' Right alignment places the text's right edge mintCellRightPadding pixels
                        ' inside the column's right edge.
                        lintLeftAfterFormat = CInt(GetColPixelPositionFromNo(pintCol) - mlngXOffset + ((lintWidth) - lobjStringSize.Width) - mintCellRightPadding)
                End Select

            End If
            lintTop = (pintRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight
            lintHeight = mintRowHeight
            ' The integral part is drawn 5 pixels right of and 1 pixel below the aligned position.
            ' The suffix starts at the aligned position plus the measured integral width, on the
            ' row's top line.
            lrect = New RectangleF(lintLeftAfterFormat + 5, lintTop + 1, lobjDecimalStringSize.Width, lintHeight)
            lobjDecimalNumberRect = lrect
            lrect = New RectangleF(lintLeftAfterFormat + lobjDecimalStringSize.Width, lintTop, lobjDecimalPlaceSize.Width, lintHeight)
            lobjDecimalPlaceRect = lrect
            Select Case menmFillStyle
                Case Constant.GridConstants.FillStyleBorder.BorderStyleFill
                    ' The whole cell rectangle is filled before drawing, which erases the previous
                    ' value's digits.
                    mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(lintWidth, Single), CType(lintHeight, Single))
                    mobjGraphics.DrawString(lstrDecimalNumber, mobjFont, GetCellFGFillColor(pintRow, pintCol), lobjDecimalNumberRect)
                    mobjGraphics.DrawString(lstrDecimalPlace, mobjSuffixFont, GetCellFGFillColor(pintRow, pintCol), lobjDecimalPlaceRect)
                Case Constant.GridConstants.FillStyleBorder.FontStyleFill
                    mobjGraphics.FillRectangle(mobjGridBGColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(lintWidth, Single), CType(lintHeight, Single))
                    mobjGraphics.DrawString(lstrDecimalNumber, mobjFont, GetCellFGFontColor(pintRow, pintCol), lobjDecimalNumberRect)
                    mobjGraphics.DrawString(lstrDecimalPlace, mobjSuffixFont, GetCellFGFontColor(pintRow, pintCol), lobjDecimalPlaceRect)
            End Select
            lstrDecimalNumber = Nothing
            lstrDecimalPlace = Nothing
            lobjDecimalStringSize = Nothing
            lobjDecimalPlaceSize = Nothing
            lobjDecimalNumberRect = Nothing
            lobjDecimalPlaceRect = Nothing
        Else
            ' Unsplit text is measured in the grid font only. Text wider than the column is
            ' left-aligned and clipped by the layout rectangle.
            lobjStringSize = mobjGraphics.MeasureString(lstrTmp, mobjFont)
            If lobjStringSize.Width >= lintWidth Then
                lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + mintCellLeftPadding
            Else
                Select Case mobjMWColumns(pintCol).Alignment
                    Case Constant.GridConstants.TextAlignment.LeftAlign
                        lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + mintCellLeftPadding
                    Case Constant.GridConstants.TextAlignment.CenterAlign
                        lintLeftAfterFormat = GetColPixelPositionFromNo(pintCol) - mlngXOffset + CInt((Math.Ceiling(lintWidth / 2) - Math.Floor(lobjStringSize.Width / 2)))
                    Case Constant.GridConstants.TextAlignment.RightAlign
                        lintLeftAfterFormat = CInt(GetColPixelPositionFromNo(pintCol) - mlngXOffset + ((lintWidth) - lobjStringSize.Width) - mintCellRightPadding)
                End Select

            End If
            lintTop = (pintRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight
            lintHeight = mintRowHeight
            lrect = New RectangleF(lintLeftAfterFormat, lintTop, lintWidth, lintHeight)
            Select Case menmFillStyle
                Case Constant.GridConstants.FillStyleBorder.BorderStyleFill
                    mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(lintWidth, Single), CType(lintHeight, Single))
                    mobjGraphics.DrawString(lstrTmp, mobjFont, GetCellFGFillColor(pintRow, pintCol), lrect)

                Case Constant.GridConstants.FillStyleBorder.FontStyleFill
                    mobjGraphics.FillRectangle(mobjGridBGColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(lintWidth, Single), CType(lintHeight, Single))
                    mobjGraphics.DrawString(lstrTmp, mobjFont, GetCellFGFontColor(pintRow, pintCol), lrect)
            End Select
        End If

' Every path, including skipped keyless rows, ends here. The cell is outlined in the grid-line
' colour. The current row's top and bottom edges are drawn in the selection colour, and the rows
' just above and below redraw the edge they share with it, so repainting a neighbour does not
' erase the selection border. The current cell is then outlined again.
DrawGridLines:
        mobjGraphics.DrawRectangle(mobjGridLinesPenColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(lintWidth, Single), CType(lintHeight, Single))
        If pintRow = mintCurRow Then
            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset + lintWidth, Single), CType(lintTop, Single))
            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop + lintHeight, Single), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset + lintWidth, Single), CType(lintTop + lintHeight, Single))
        Else
            If pintRow + 1 = mintCurRow Then
                mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop + lintHeight, Single), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset + lintWidth, Single), CType(lintTop + lintHeight, Single))
            End If
            If pintRow - 1 = mintCurRow Then
                mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset, Single), CType(lintTop, Single), CType(GetColPixelPositionFromNo(pintCol) - mlngXOffset + lintWidth, Single), CType(lintTop, Single))
            End If
        End If

        mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, CType(mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, Single), CType(mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Single), CType(mobjMWColumns(mintCurCol).Width, Single), CType(mintRowHeight, Single))
        lrect = Nothing
        lstrTmp = Nothing
        ReleaseGraphics(3)
        Return True
    End Function

    ''' <summary>
    ''' Calls RePaintCell for every cell of the row. RePaintCell itself skips hidden or off-screen
    ''' columns.
    ''' </summary>
    Public Function RePaintRow(ByVal pintrow As Integer) As Integer
        Dim lintCounter As Integer
        For lintCounter = 0 To mobjCellData(pintrow).Length - 1
            RePaintCell(pintrow, lintCounter)
        Next
    End Function
    ''' <summary>
    ''' The setter sets all five individual flags, but the getter reports only the combined flag.
    ''' Setting an individual flag later does not change what this getter returns.
    ''' </summary>
    Public Property StopAllChangeEffect() As Boolean
        Get
            Return mblnStopAllFills
        End Get
        Set(ByVal Value As Boolean)
            mblnStopAllFills = Value
            mblnStopBGFill = Value
            mblnStopFGFill = Value
            mblnStopFGFont = Value
            mblnStopFGBorder = Value
            mblnStopBGBorder = Value
        End Set
    End Property

    Public Property StopBackGroundFill() As Boolean
        Get
            Return mblnStopBGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGFill = Value
        End Set
    End Property

    Public Property StopForeGroundFill() As Boolean
        Get
            Return mblnStopFGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFill = Value
        End Set
    End Property

    Public Property StopForeGroundFontFill() As Boolean
        Get
            Return mblnStopFGFont
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFont = Value
        End Set
    End Property

    Public Property StopForeGroundBorederFill() As Boolean
        Get
            Return mblnStopFGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGBorder = Value
        End Set
    End Property

    Public Property StopBackGroundBorderFill() As Boolean
        Get
            Return mblnStopBGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGBorder = Value
        End Set
    End Property

    Public Property DisallowEventsOnControl() As Boolean
        Get
            Return mblnDisallowEvents
        End Get
        Set(ByVal Value As Boolean)
            mblnDisallowEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Each colour setter below builds a new brush or pen. Cells already on screen keep the old
    ''' colour until RePaintCell runs for them again. The "Border FG" setters create brushes,
    ''' matching their fields.
    ''' </summary>
    Public WriteOnly Property CellUpFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property CellDownBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGPenColor = New Pen(Value)
        End Set
    End Property
    Public WriteOnly Property CellDownFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property CellNochangeBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGPenColor = New Pen(Value)
        End Set
    End Property
    Public WriteOnly Property CellNochangeFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property CellNochangeBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNoChangeFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellNoChangeFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' Sets both the grid fill brush and the default-state border pen. With AlternateColor on,
    ''' SetAlternateColor replaces the fill brush per row at the next paint.
    ''' </summary>
    Public WriteOnly Property GridBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridBGColor = New SolidBrush(Value)
            mobjGridBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property GridFGColor() As Color
        Set(ByVal Value As Color)
            mobjGridFGColor = New SolidBrush(Value)
            mobjGridFGPenColor = New SolidBrush(Value)
        End Set
    End Property
    ''' <summary>
    ''' RowSelectBGColor colours the current row's outline. CellSelectBGColor colours the current
    ''' cell's outline.
    ''' </summary>
    Public WriteOnly Property RowSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridRowSelectBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridCellSelectBGPenColor = New Pen(Value)
        End Set
    End Property
    ''' <summary>
    ''' The same pen is used to erase old selections, so it should match the colour the cell
    ''' outlines were drawn with.
    ''' </summary>
    Public WriteOnly Property GridLinesColor() As Color
        Set(ByVal Value As Color)
            mobjGridLinesPenColor = New Pen(Value)
        End Set
    End Property
    Public WriteOnly Property AlternateColor() As Boolean
        Set(ByVal Value As Boolean)
            mblnAlternateColors = Value
        End Set
    End Property

    Public WriteOnly Property GridBGAlternateColor1() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor1 = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property GridBGAlternateColor2() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor2 = New SolidBrush(Value)
        End Set
    End Property
    ''' <summary>
    ''' Counts characters taken from the end of the formatted text. A value larger than that text's
    ''' length makes Substring throw in RePaintCell.
    ''' </summary>
    Public WriteOnly Property HighlightedDecimal() As Integer
        Set(ByVal Value As Integer)
            mintHighlightedDecimal = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only when the header height is recomputed, in Load, ShowHeader(True) and the GridFont
    ''' setter. Changing it alone does not resize existing labels.
    ''' </summary>
    Public Property ColumnHeaderSpacing() As Integer
        Get
            Return mintHeaderSpacing
        End Get
        Set(ByVal value As Integer)
            mintHeaderSpacing = value
        End Set
    End Property

    Public Property ColumnHeaderBGColor() As Color
        Get
            Return mobjColumnBGColor
        End Get
        Set(ByVal value As Color)
            mobjColumnBGColor = value
        End Set
    End Property

    Public Property ColumnHeaderFGColor() As Color
        Get
            Return mobjColumnFGColor
        End Get
        Set(ByVal value As Color)
            mobjColumnFGColor = value
        End Set
    End Property

    ''' <summary>
    ''' The setter restyles existing labels at once. False gives solid colours, and True gives the
    ''' image when ColumnHeader.gif was loaded, otherwise the background colour.
    ''' </summary>
    Public Property ColumnHeaderImage() As Boolean
        Get
            Return mblnColumnHeaderImage
        End Get
        Set(ByVal value As Boolean)
            mblnColumnHeaderImage = value
            Call ChangeColumnHeaderColors(Not value)
        End Set
    End Property

    ''' <summary>
    ''' pblnColor True clears any image and applies both header colours. Otherwise the image is used
    ''' when enabled and available, else the colours.
    ''' </summary>
    Private Sub ChangeColumnHeaderColors(ByVal pblnColor As Boolean)
        Dim intCounter As Integer

        If Not mobjButtons Is Nothing Then
            If mobjButtons.Length > 0 Then
                For intCounter = 0 To mobjButtons.Length - 1
                    If pblnColor Then
                        mobjButtons(intCounter).BackgroundImage = Nothing
                        mobjButtons(intCounter).BackColor = mobjColumnBGColor
                        mobjButtons(intCounter).ForeColor = mobjColumnFGColor
                    Else
                        If mblnColumnHeaderImage = True Then
                            If Not mobjButtonImage Is Nothing Then
                                mobjButtons(intCounter).BackgroundImage = mobjButtonImage
                            Else
                                mobjButtons(intCounter).BackColor = mobjColumnBGColor
                            End If
                        Else
                            mobjButtons(intCounter).BackColor = mobjColumnBGColor
                            mobjButtons(intCounter).ForeColor = mobjColumnFGColor
                        End If
                    End If
                Next
            End If
        End If
    End Sub
    Public Property FillStyle() As Constant.GridConstants.FillStyleBorder
        Get
            Return menmFillStyle
        End Get
        Set(ByVal Value As Constant.GridConstants.FillStyleBorder)
            menmFillStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' The array is held by reference, so in-place moves and sorts show through the caller's
    ''' variable. DeleteRow's ReDim Preserve replaces it with a new array that only this getter
    ''' returns. Assigning does not repaint or recompute the scrollbars, so use FillData(True) or
    ''' ForceScrollBarCheck when the row count changes.
    ''' </summary>
    Public Property MWData_2D_Array() As MWData()()
        Get
            Return mobjCellData
        End Get
        Set(ByVal Value As MWData()())
            mobjCellData = Value
        End Set
    End Property
    Public Property MW_Rows_Array() As MWRow()
        Get
            Return mobjMWRows
        End Get
        Set(ByVal Value As MWRow())
            mobjMWRows = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning rebuilds the header labels and their start positions at once. It needs GridFont to
    ''' have been set first, and it forces scrollbar recalculation on the next FillData.
    ''' </summary>
    Public Property MW_Columns_Array() As MWColumn()
        Get
            Return mobjMWColumns
        End Get
        Set(ByVal Value As MWColumn())
            mblnFirstTime = True
            mobjMWColumns = Value
            RefreshHeader()
            FillHeader()
        End Set
    End Property

    ''' <summary>
    ''' Row height becomes margin plus font height, and header height becomes font height plus
    ''' spacing. Example: 13 gives 16 and 33. Existing header labels are found by type and restyled
    ''' through late binding. mintAvailableRows is an estimate until the next first-pass FillData
    ''' recomputes it.
    ''' </summary>
    Public Property GridFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal Value As Font)
            Dim obj As Object
            mobjFont = Value
            mobjSuffixFont = New Font(mobjFont.FontFamily, mobjFont.Size + 2, FontStyle.Bold, GraphicsUnit.Point)
            mintRowHeight = mintRowMargin + mobjFont.Height
            mlngHeaderHeight = mobjFont.Height + mintHeaderSpacing
            For Each obj In Me.Controls
                If obj.GetType Is GetType(Label) Then
                    obj.Font = New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Point)
                    obj.Height = mlngHeaderHeight
                End If
            Next
            mintAvailableRows = CType(Math.Floor((Me.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / (mintRowHeight)), Integer)
        End Set
    End Property

    ''' <summary>
    ''' With a Key, the row is the first one whose legs contain that key (case-insensitive), and
    ''' pintRow is ignored. An unknown key changes nothing. pblnChangeColor False forces the
    ''' NOCHANGE state, while True leaves State as the caller set it. The cell is repainted at once.
    ''' </summary>
    Public Sub SetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer, ByVal NewValue As String, Optional ByVal Key As String = "", Optional ByVal pblnChangeColor As Boolean = True)
        If Key <> "" Then
            Dim lintPos As Integer = GetRowPositionOfKey(Key, 1)
            If lintPos <> -1 Then
                mobjCellData(lintPos)(pintCol).Value = NewValue
                If pblnChangeColor = False Then mobjCellData(lintPos)(pintCol).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                RePaintCell(lintPos, pintCol)
            End If
        Else
            mobjCellData(pintRow)(pintCol).Value = NewValue
            If pblnChangeColor = False Then mobjCellData(pintRow)(pintCol).State = Constant.GridConstants.CellState.CELL_NOCHANGE
            RePaintCell(pintRow, pintCol)
        End If
    End Sub

    Public Function GetColumnInfo(ByVal pintCol As Integer) As MWColumn
        Return mobjMWColumns(pintCol)
    End Function

    Public Function GetCurrentColumnInfo() As MWColumn
        Return mobjMWColumns(CurCol)
    End Function

    Public Function GetCurrentRowInfo() As MWRow
        Return mobjMWRows(CurRow)
    End Function

    Public Function GetRowInfo(ByVal pintRow As Integer) As MWRow
        Return mobjMWRows(pintRow)
    End Function

    ''' <summary>
    ''' Returns the current row's key for the leg that the current column belongs to.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Return GetKeys(mintCurRow, mobjMWColumns(CurCol).LegID)
    End Function

    Public Function GetCurrentKeys() As String
        Return GetKeys(mintCurRow, -1)
    End Function

    ''' <summary>
    ''' With row -1, the keys of every row are joined with "~" into one flat string, for example
    ''' rows ["A","B"] and ["C"] give "A~B~C". A leg number picks that leg from each row. With a
    ''' row, only that row is used. Nothing comes back when there are no rows.
    ''' </summary>
    Public Function GetKeys(Optional ByVal lintRowNo As Integer = -1, Optional ByVal lintLegNo As Integer = -1) As String
        If mobjMWRows Is Nothing OrElse mobjMWRows.Length = 0 Then
            Return Nothing
        End If
        Dim lstrBuff As String = ""
        Dim lstrSep As String = ""

        Dim i As Integer
        Dim lstrTemp() As String

        If lintRowNo = -1 Then
            For i = 0 To mobjMWRows.Length - 1
                lstrTemp = mobjMWRows(i).KeysTEM
                If lintLegNo = -1 Then
                    lstrBuff += lstrSep + Join(lstrTemp, "~")
                    If lstrSep = "" Then
                        lstrSep = "~"
                    End If
                Else
                    lstrBuff += lstrSep + lstrTemp(lintLegNo)
                    If lstrSep = "" Then
                        lstrSep = "~"
                    End If
                End If
            Next
        Else
            If mobjMWRows.Length = 0 Then
                Return Nothing
            End If
            lstrTemp = mobjMWRows(lintRowNo).KeysTEM
            If lintLegNo = -1 Then
                lstrBuff = Join(lstrTemp, "~")
            Else
                lstrBuff = lstrTemp(lintLegNo)
            End If
        End If
        Return lstrBuff
    End Function

    ''' <summary>
    ''' Scans the rows in order and compares every leg key case-insensitively. Rows without keys are
    ''' skipped, and -1 means no match.
    ''' </summary>
    Public Function GetRowPositionOfKey(ByVal Key As String, Optional ByVal Noofleg As Integer = 1) As Integer
        If mobjMWRows Is Nothing Then
            Return -1
        End If
        If mobjMWRows.Length > 0 Then
            Dim lintCounter As Integer
            Dim i As Integer
            Dim lstrKeys() As String
            For lintCounter = 0 To mobjMWRows.Length - 1
                lstrKeys = mobjMWRows(lintCounter).KeysTEM
                If lstrKeys Is Nothing Then Continue For
                For i = 0 To lstrKeys.Length - 1
                    If lstrKeys(i).ToUpper = Key.ToUpper Then
                        Return lintCounter
                    End If
                Next
            Next
        End If
        Return -1
    End Function

    Public ReadOnly Property CurRow() As Integer
        Get
            Return mintCurRow
        End Get
    End Property

    Public ReadOnly Property CurCol() As Integer
        Get
            Return mintCurCol
        End Get
    End Property

    Public ReadOnly Property CurColName() As String
        Get
            Return mobjMWColumns(mintCurCol).Name
        End Get
    End Property

    ''' <summary>
    ''' Counts MWRow entries, not cell rows. The End key and the search use it as the row count, so
    ''' both arrays must have the same length.
    ''' </summary>
    Public ReadOnly Property MaxRow() As Integer
        Get
            Try
                If mobjMWRows Is Nothing Then
                    Return 0
                Else
                    Return mobjMWRows.Length
                End If
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    Public ReadOnly Property MaxCol() As Integer
        Get
            Try
                If mobjMWColumns Is Nothing Then
                    Return 0
                Else
                    Return mobjMWColumns.Length
                End If
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Returns the first column whose name matches case-insensitively, or -1 for Nothing or no
    ''' match. Header drag and resize handlers depend on this lookup.
    ''' </summary>
    Public Function GetColumnIndexFromName(ByVal pstrName As String) As Integer
        If pstrName Is Nothing Then
            Return -1
        End If
        Dim lintCount As Integer
        For lintCount = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(lintCount).Name.ToUpper = pstrName.ToUpper Then
                Return lintCount
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Finds a column by its Position. Without an exchange, the first match wins. With one, a
    ''' column with the same Position and Exchange (compared as text) wins, otherwise the last
    ''' Position match with another exchange, or -1. ShuffleColumns renumbers Position to the
    ''' on-screen index.
    ''' </summary>
    Public Function GetColumnIndexFromBroadcastPosition(ByVal pintBroadcastPosition As Integer, Optional ByVal pintExchange As Integer = -1) As Integer
        Dim lintDefault As Integer = -1
        Dim lintCounter As Integer
        For lintCounter = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(lintCounter).Position = pintBroadcastPosition Then
                If pintExchange = -1 Then
                    Return lintCounter
                Else
                    If pintExchange.ToString() = mobjMWColumns(lintCounter).Exchange.ToString Then
                        Return lintCounter
                    Else
                        If pintExchange.ToString() = mobjMWColumns(lintCounter).Exchange.ToString() Then
                            Return lintCounter
                        End If
                        lintDefault = lintCounter
                    End If
                End If
            End If
        Next
        Return lintDefault
    End Function

    Public Function GetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer) As String
        Return mobjCellData(pintRow)(pintCol).Value
    End Function

    Public Property SearchColumn() As String
        Get
            Return mstrSearchColumnName
        End Get
        Set(ByVal Value As String)
            mstrSearchColumnName = Value
        End Set
    End Property

    ''' <summary>
    ''' The single path for moving the selection; coordinates outside the grid are ignored. The
    ''' scroll helpers run before mintCurCol and mintCurRow change, because they compare the target
    ''' with the old position to tell the direction. SelectRow then sets mintCurRow and outlines the
    ''' new row and cell.
    ''' </summary>
    Public Sub OnItemClicked(ByVal pintRow As Integer, ByVal pintCol As Integer)
        Dim lintOldRow As Integer
        If pintRow > mobjCellData.Length - 1 Then
            Return
        End If
        If pintRow < 0 Then
            Return
        End If
        If pintCol > mobjMWColumns.Length - 1 Then
            Return
        End If
        If pintCol < 0 Then
            Return
        End If
        lintOldRow = mintCurRow
        DeSelectCell(lintOldRow, mintCurCol)
        VerticalScrollMovement(pintRow)
        HorizontalScrollMovement(pintCol)
        mintCurCol = pintCol
        DeselectRow(lintOldRow)
        SelectRow(pintRow)
        RaiseEvent GridItemClicked(pintRow, pintCol)

        Me.Focus()
        If GetInputState() Then
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' A Label sender (header MouseUp) sets the width from the target label's start minus the
    ''' source's start plus e.X. Example: source at 100, release 70 pixels into the same label, old
    ''' width 90, gives width 70 and 20 freed pixels. Afterwards the start positions are recomputed,
    ''' the grid is relaid out, and the freed strip right of the last column is painted with the
    ''' background.
    ''' </summary>
    Private Sub OnColumnResize(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim lintSource, lintTarget, lintExtra As Integer
        lintSource = 0
        lintExtra = 0
        If sender.GetType().ToString() = "System.Windows.Forms.Label" Then
            Dim lstrText As String
            Dim lintNewWidth As Integer
            lstrText = CType(sender, Label).Text
            lintSource = CType(mlngSourceButton, Integer)
            lintTarget = GetColumnIndexFromName(lstrText)
            ' A release over a column left of the one being resized cancels the resize.
            If lintSource > lintTarget Then
                mblnResize = False
                Return
            End If
            lintNewWidth = CType(mobjMWColumns(lintTarget).StartingPosition - mobjMWColumns(lintSource).StartingPosition + e.X, Integer)
            If lintNewWidth <= MINIMUM_HEADER_WIDTH Then
                lintNewWidth = MINIMUM_HEADER_WIDTH
            End If
            ' Numeric columns cannot be made narrower than the MinWidth that RePaintCell recorded
            ' for split currency values, and such a resize is cancelled. Other types are simply
            ' narrowed.
            If lintNewWidth < mobjMWColumns(lintSource).MinWidth Then
                If mobjMWColumns(lintSource).Type = Constant.GridConstants.DataType.INTEGERS_AND_FLOATS Then
                    mblnResize = False
                    Return
                End If
            End If
            If lintNewWidth < mobjMWColumns(lintSource).Width Then
                lintExtra = mobjMWColumns(lintSource).Width - lintNewWidth
            End If
            mobjMWColumns(lintSource).Width = lintNewWidth
        Else
            lintSource = mlngSourceButton
            ' From the grid surface, the width is the content x-position (e.X plus the horizontal
            ' offset) minus the source column's starting position.
            mobjMWColumns(lintSource).Width = e.X + mlngXOffset - mobjMWColumns(lintSource).StartingPosition
            If mobjMWColumns(lintSource).Width < MINIMUM_HEADER_WIDTH Then
                mobjMWColumns(lintSource).Width = MINIMUM_HEADER_WIDTH
            End If
        End If
        FillHeader()
        ReArrangeControl()
        If lintExtra > 0 Then
            Dim lintLeft As Integer
            lintLeft = mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width
            If lintLeft < (mlngXOffset + mlngAvailableWidth) Then
                GetGraphics(13)
                mobjGraphics.FillRectangle(mobjGridBGColor, CType(lintLeft, Single), CType(mlngHeaderHeight, Single), CType(lintExtra + 1, Single), CType(mlngAvailableHeight, Single))
                ReleaseGraphics(13)
            End If
        End If
        Me.Cursor = Cursors.Default
        mblnResize = False
    End Sub

    ''' <summary>
    ''' Defaults to the current row. Later rows move up one place in both arrays, both arrays shrink
    ''' by one, and PositionOnScreen is renumbered. Returns the deleted row's first-column value, or
    ''' "-1" when there are no rows. Example: deleting row 4 of 5 leaves 4 rows and the cursor on
    ''' row 3.
    ''' </summary>
    Public Function DeleteRow(Optional ByVal pintRow As Integer = -1) As String
        Dim lintCounter As Integer
        Dim i As Integer
        If pintRow <= -1 Then
            pintRow = mintCurRow
        End If
        If mobjMWRows.Length <= 0 Then
            Return "-1"
        End If
        Dim lstrPrimaryKey As String
        Dim lintLastRowPosition As Integer
        lintLastRowPosition = mobjMWRows.Length - 2
        lstrPrimaryKey = mobjCellData(pintRow)(0).Value
        If Not mobjCellData(pintRow) Is Nothing Then
            For lintCounter = pintRow To lintLastRowPosition
                For i = 0 To mobjMWColumns.Length - 1
                    mobjCellData(lintCounter)(i) = mobjCellData(lintCounter + 1)(i)
                Next
                mobjMWRows(lintCounter) = mobjMWRows(lintCounter + 1)
            Next
            ' ReDim Preserve to length - 1. Deleting the only row leaves zero-length arrays, and
            ' the cursor is then left unchanged.
            ReDim Preserve mobjCellData(mobjCellData.Length - 2)
            ReDim Preserve mobjMWRows(mobjMWRows.Length - 2)
            If mobjMWRows.Length > 0 Then
                Dim lintCounter1 As Short
                For lintCounter1 = 0 To CType(mobjMWRows.Length - 1, Short)
                    mobjMWRows(lintCounter1).PositionOnScreen = lintCounter1
                Next
                If mobjCellData.Length = pintRow Then
                    ' Justify cursor position when deleting last row 
                    mintCurRow = pintRow - 1
                Else
                    mintCurRow = pintRow
                End If
            End If
        End If
        ' The row count changed, so the scrollbars and viewport are recomputed before repainting.
        mblnFirstTime = True
        FillData()
        ' When the rows now end above the viewport bottom, a band of background is painted near
        ' the old last row's position to cover what it left on screen.
        If (mobjMWRows.Length * mintRowHeight - mlngYOffset) < (mlngYOffset + mlngAvailableHeight) Then
            mobjGraphics.FillRectangle(mobjGridBGColor, 0, CType((mobjMWRows.Length + 2) * mintRowHeight - mlngYOffset - 10, Single), CType(mlngAvailableWidth, Single), CType(mintRowHeight + 8, Single))
        End If
        Me.Invalidate()
        SelectRow(mintCurRow)
        Return lstrPrimaryKey
    End Function

    ''' <summary>
    ''' Outlines the row across the full content width starting at x = 0. mintCurRow is set only
    ''' after drawing, and SelectCell then outlines the current column in that row.
    ''' </summary>
    Private Sub SelectRow(ByVal pintRow As Integer)
        GetGraphics(4)
        mobjGraphics.DrawRectangle(mobjGridRowSelectBGPenColor, 0, CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Single), CType(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, Single), CType(mintRowHeight, Single))
        ReleaseGraphics(4)

        mintCurRow = pintRow
        SelectCell()
    End Sub
    ''' <summary>
    ''' Redraws the row outline in the grid-line colour, which hides the selection border without
    ''' repainting cell contents.
    ''' </summary>
    Private Sub DeselectRow(ByVal pintRow As Integer)
        GetGraphics(6)
        mobjGraphics.DrawRectangle(mobjGridLinesPenColor, 0, CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Single), CType(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, Single), CType(mintRowHeight, Single))
        ReleaseGraphics(6)
        DeSelectCell(pintRow, mintCurCol)
    End Sub

    Private Sub SelectCell()
        GetGraphics(4)
        mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, CType(mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, Single), CType(mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Single), CType(mobjMWColumns(mintCurCol).Width, Single), CType(mintRowHeight, Single))
        ReleaseGraphics(4)
    End Sub

    ''' <summary>
    ''' A column of -1 draws nothing. Otherwise the cell outline is redrawn in the grid-line colour
    ''' at the current row's position.
    ''' </summary>
    Private Sub DeSelectCell(ByVal pintRow As Integer, Optional ByVal pintColumn As Integer = -1)
        GetGraphics(6)
        If pintColumn > -1 Then
            mobjGraphics.DrawRectangle(mobjGridLinesPenColor, CType(mobjMWColumns(pintColumn).StartingPosition - mlngXOffset, Single), CType(mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Single), CType(mobjMWColumns(pintColumn).Width, Single), CType(mintRowHeight, Single))
        End If
        ReleaseGraphics(6)
    End Sub

    ''' <summary>
    ''' Moving down past the viewport bottom by one row scrolls one row. A longer jump puts the
    ''' target on the last visible row, at value = row height * (row - (visible rows - 1)); for
    ''' example 16 * (25 - 9) = 256, clamped to Maximum. Moving up past the top steps back one row
    ''' or puts the target on top. Returns True when it scrolled.
    ''' </summary>
    Private Function VerticalScrollMovement(ByVal pintRow As Integer) As Boolean
        Dim lintTmp As Integer
        If pintRow > mintCurRow Then
            If ((pintRow + 1) * mintRowHeight - mlngYOffset) > mlngAvailableHeight Then
                If Math.Abs(pintRow - mintCurRow) = 1 Then
                    lintTmp = CType(mlngYOffset + (mintRowHeight * (pintRow - mintCurRow)), Integer)
                    If lintTmp < 0 Then
                        lintTmp = 0
                    End If
                    If lintTmp > mobjVScroll.Maximum Then
                        lintTmp = mobjVScroll.Maximum
                    End If
                    mobjVScroll.Value = lintTmp
                Else
                    lintTmp = CType(mintRowHeight * (pintRow - (mintAvailableRows - 1)), Integer)
                    If lintTmp > mobjVScroll.Maximum Then
                        lintTmp = mobjVScroll.Maximum
                    End If
                    mobjVScroll.Value = lintTmp
                End If
                ' The increment type routes HandleVScroll into its downward branch, which rounds
                ' the offset to whole rows and repaints.
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, mobjVScroll.Value))
                Return True
            Else
                mblnStopVScroll = False
            End If
        Else
            If (pintRow * mintRowHeight - mlngYOffset) < 0 Then
                If Math.Abs(pintRow - mintCurRow) = 1 Then
                    lintTmp = CType(mlngYOffset - (mintRowHeight * (mintCurRow - pintRow)), Integer)
                    If lintTmp < mobjVScroll.Minimum Then
                        lintTmp = mobjVScroll.Minimum
                    End If
                    If lintTmp > mobjVScroll.Maximum Then
                        lintTmp = mobjVScroll.Maximum
                    End If
                    mobjVScroll.Value = lintTmp
                Else
                    mobjVScroll.Value = mintRowHeight * pintRow
                End If
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, mobjVScroll.Value))
                Return True
            Else
                mblnStopVScroll = False
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Moving right past the viewport puts the target column flush with the right edge, at offset =
    ''' its right edge - visible width; for example 300 + 100 - 350 = 50. Moving left past it puts
    ''' the column's start at the left edge. EndScroll is used because HandleHScroll ignores other
    ''' event types.
    ''' </summary>
    Private Function HorizontalScrollMovement(ByVal pintCol As Integer) As Boolean
        Dim lintMoveTo As Integer
        If pintCol > mintCurCol Then
            If mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngXOffset > mlngAvailableWidth Then
                lintMoveTo = CType(mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngAvailableWidth, Integer)
                If lintMoveTo > mobjHScroll.Maximum Then
                    lintMoveTo = mobjHScroll.Maximum
                End If
                mobjHScroll.Value = lintMoveTo
                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If
        Else
            If mobjMWColumns(pintCol).StartingPosition - mlngXOffset < 0 Then
                lintMoveTo = CType(mobjMWColumns(pintCol).StartingPosition, Integer)
                If lintMoveTo < 0 Then
                    lintMoveTo = mobjHScroll.Minimum
                End If
                mobjHScroll.Value = lintMoveTo
                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Acts only on EndScroll, so dragging the thumb updates when it is released. A repeat of the
    ''' same value is let through once and then stopped by mblnStopHScroll. The cells are repainted,
    ''' the header labels are shifted left by the offset, and errors only go to debug output.
    ''' </summary>
    Private Sub HandleHScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        Dim lintCounter As Integer
        Dim llngX As Long
        Try
            If e.Type = ScrollEventType.EndScroll Then
                If mlngXOffset = e.NewValue And mblnStopHScroll Then
                    Return
                End If
                If mlngXOffset = e.NewValue Then
                    mblnStopHScroll = True
                Else
                    mblnStopHScroll = False
                End If
                mlngXOffset = e.NewValue
                FillData()
                llngX = 0
                Me.SuspendLayout()
                For lintCounter = 0 To mobjButtons.Length - 1
                    mobjButtons(lintCounter).Left = CType(llngX - mlngXOffset, Integer)
                    llngX = llngX + mobjMWColumns(lintCounter).Width
                Next
                Me.ResumeLayout(True)
                Application.DoEvents()
                Me.Focus()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in HandleHScroll : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns scroll events into a row-aligned Y offset and repaints. ThumbTrack events and an
    ''' EndScroll not preceded by ThumbPosition change nothing. Errors only go to debug output.
    ''' </summary>
    Private Sub HandleVScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        Dim llngOld As Long

        Try
            If e.Type = ScrollEventType.ThumbPosition Then
                mblnVScrollThumbPosition = True
            End If

            If e.Type = ScrollEventType.Last Or e.Type = ScrollEventType.SmallIncrement Or e.Type = ScrollEventType.LargeIncrement Or (mblnVScrollThumbPosition = True And e.NewValue > mlngYOffset And e.Type = ScrollEventType.EndScroll) Then
                ' The new offset is rounded up to a whole row: ceil(value / row height) * row
                ' height. For example ceil(37 / 16) * 16 = 48, so the top row is never shown
                ' partly.
                llngOld = CType(Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight, Long)
                If mblnVScrollThumbPosition = False Then
                    ' Near the bottom (offset + LargeChange reaching Maximum), the first request
                    ' latches mblnStopVScroll and a repeated one returns early. A thumb drag
                    ' clears the latch instead.
                    If (llngOld + mobjVScroll.LargeChange) >= mobjVScroll.Maximum And mblnStopVScroll = True Then
                        Return
                    End If
                    If (llngOld + mobjVScroll.LargeChange) >= mobjVScroll.Maximum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If
                Else
                    If mblnStopVScroll = True Then
                        mblnStopVScroll = False
                    End If
                End If
                If mblnVScrollThumbPosition = True Then mblnVScrollThumbPosition = False

                mlngYOffset = llngOld
                FillData()
                ' At the bottom, one row of background is painted just below the last row to cover
                ' rows that scrolled away.
                If mblnStopVScroll = True Or (mlngYOffset + mobjVScroll.LargeChange) >= mobjVScroll.Maximum Then
                    GetGraphics(12)
                    Dim llngY As Long
                    llngY = CType(mobjMWRows.Length * mintRowHeight - mlngYOffset + mlngHeaderHeight, Long)
                    mobjGraphics.FillRectangle(mobjGridBGColor, 0, CType(llngY, Single), CType(mlngAvailableWidth, Single), CType(mintRowHeight, Single))
                    ReleaseGraphics(12)
                End If

                Return
            End If
            If e.Type = ScrollEventType.First Or e.Type = ScrollEventType.SmallDecrement Or e.Type = ScrollEventType.LargeDecrement Or (mblnVScrollThumbPosition = True And e.NewValue < mlngYOffset And e.Type = ScrollEventType.EndScroll) Then

                ' A value of 0 goes straight to the top without rounding and clears the latch.
                If e.NewValue = 0 Then
                    llngOld = 0
                    mblnStopVScroll = False
                    mlngYOffset = llngOld
                    FillData()
                    Return
                End If

                llngOld = CType(Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight, Long)

                If Me.mblnVScrollThumbPosition = False Then
                    ' At or below Minimum, the first upward request latches and a repeat returns
                    ' without refilling.
                    If llngOld <= mobjVScroll.Minimum And mblnStopVScroll = True Then
                        Return
                    End If
                    If llngOld <= mobjVScroll.Minimum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If
                Else
                    If mblnStopVScroll = True Then
                        mblnStopVScroll = False
                    End If
                End If
                If mblnVScrollThumbPosition = True Then mblnVScrollThumbPosition = False
                mlngYOffset = llngOld
                FillData()
                Return
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in HandleVScroll : " + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Replaces the cached Graphics, hides both bars and forces a first pass, so FillData decides
    ''' their visibility again for the new size before repainting.
    ''' </summary>
    Private Sub ReArrangeControl()
        GetGraphics(11)
        If Not mobjGraphics Is Nothing Then mobjGraphics.Dispose()
        mobjGraphics = Me.CreateGraphics
        ReleaseGraphics(11)
        mobjHScroll.Visible = False
        mobjVScroll.Visible = False
        mblnFirstTime = True
        FillData()
    End Sub

    ''' <summary>
    ''' Each GetGraphics must be paired with ReleaseGraphics on the same thread, because
    ''' ReleaseMutex throws for a thread that does not own the mutex. WaitOne blocks while another
    ''' thread or process holds the same named mutex.
    ''' </summary>
    Private Sub GetGraphics(ByVal pintLocation As Integer)
        mobjMutex.WaitOne()
        mintMutexCount += 1
    End Sub

    Private Sub ReleaseGraphics(ByVal pintLocation As Integer)
        mintMutexCount -= 1
        mobjMutex.ReleaseMutex()
    End Sub

    Public Sub OnRowShifted(ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer)
        ShuffleRows(CType(pintOldPosition, Short), CType(pintNewPosition, Short))
        ' The keys are read after ShuffleRows from the new position, where the moved row now sits.
        RaiseEvent GridRowShifted(mobjMWRows(pintNewPosition).KeysTEM, pintOldPosition, pintNewPosition)
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub

    ''' <summary>
    ''' The range is checked before the Try, so bad indices throw to the caller, while later errors
    ''' are swallowed. The moved row's cells and MWRow are saved, the rows in between shift one
    ''' place toward the old index, and the saved row goes into the gap. A B C D E with 1 moved to 4
    ''' becomes A C D E B, and with 4 moved to 1 becomes A E B C D.
    ''' </summary>
    Private Sub ShuffleRows(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        Dim lintCounter, lintCounter1 As Integer
        Dim lshtCounter, i As Short
        Dim tmp() As MWData
        If pintOldPosition < 0 OrElse pintOldPosition > MaxRow - 1 OrElse pintNewPosition < 0 OrElse pintNewPosition > MaxRow - 1 Then
            Throw New ArgumentOutOfRangeException("pintNewPosition")
        End If
        Try
            tmp = New MWData(MaxCol - 1) {}
            For lintCounter = 0 To MaxCol - 1
                tmp(lintCounter) = mobjCellData(pintOldPosition)(lintCounter)
            Next
            Dim ltmpRow As MWRow
            ltmpRow = mobjMWRows(pintOldPosition)
            If Not pintNewPosition = pintOldPosition Then
                If pintNewPosition < pintOldPosition Then
                    For lshtCounter = pintOldPosition To pintNewPosition + 1 Step -1
                        For lintCounter = 0 To MaxCol - 1
                            mobjCellData(lshtCounter)(lintCounter) = mobjCellData(lshtCounter - 1)(lintCounter)
                        Next
                        mobjMWRows(lshtCounter) = mobjMWRows(lshtCounter - 1)
                    Next
                Else
                    For i = pintOldPosition To pintNewPosition - 1
                        For lintCounter1 = 0 To MaxCol - 1
                            mobjCellData(i)(lintCounter1) = mobjCellData(i + 1)(lintCounter1)
                        Next
                        mobjMWRows(i) = mobjMWRows(i + 1)
                    Next
                End If
                For lintCounter1 = 0 To MaxCol - 1
                    mobjCellData(pintNewPosition)(lintCounter1) = tmp(lintCounter1)
                Next
                mobjMWRows(pintNewPosition) = ltmpRow
                For lshtCounter = 0 To CType(mobjMWRows.Length - 1, Short)
                    mobjMWRows(lshtCounter).PositionOnScreen = lshtCounter
                Next
                FillData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reorders columns and cells first, then tells the host the column's name and its old and new
    ''' indices.
    ''' </summary>
    Private Sub OnColumnShifted(ByVal pstrColName As String, ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        ShuffleColumns(pintOldPosition, pintNewPosition)
        RaiseEvent GridColumnShifted(pstrColName, pintOldPosition, pintNewPosition)
    End Sub

    ''' <summary>
    ''' Rewrites the worksheet from the grid. It clears the sheet, writes visible column names in
    ''' row 1 with the header colour, then writes each data row from row 2 as bold white-on-black
    ''' text. Zero-width columns are left out, so sheet columns are packed. Number format "@" keeps
    ''' values as text. Errors are swallowed, and nothing happens when no sheet is set.
    ''' </summary>
    Private Sub ReSetExcel()
        Dim lshtst As Short
        Dim lTmpDataArray() As MWData
        Dim lTempColin As MWColumn
        Try
            If Me.getExcelWorkSheet Is Nothing Then
                Exit Sub
            End If
            Dim lshtRow As Short = 3
            lshtst = 0
            Dim lobjUsedRange As Object
            getExcelWorkSheet.Cells.Clear()
            For Each lTempColin In Me.MW_Columns_Array
                If lTempColin.Width > 0 Then
                    getExcelWorkSheet.Cells(1, lshtst + 1).Value = lTempColin.Name
                    getExcelWorkSheet.Cells(1, lshtst + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(ColumnHeaderBGColor)
                    getExcelWorkSheet.Cells(1, lshtst + 1).Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Black)
                    getExcelWorkSheet.Cells(1, lshtst + 1).Font.Size = 10
                    getExcelWorkSheet.Cells(1, lshtst + 1).Font.Bold = True
                    lshtst += 1
                End If
            Next
            lshtRow = 2
            lshtst = 1
            For Each lTmpDataArray In Me.MWData_2D_Array
                For lincounter As Integer = 0 To lTmpDataArray.Length - 1
                    lTempColin = Me.MW_Columns_Array(lincounter)
                    If lTempColin.Width > 0 Then
                        getExcelWorkSheet.Cells(lshtRow, lshtst).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.Black)
                        getExcelWorkSheet.Cells(lshtRow, lshtst).Font.Color = System.Drawing.ColorTranslator.ToOle(Color.White)
                        getExcelWorkSheet.Cells(lshtRow, lshtst).Font.Size = 10
                        getExcelWorkSheet.Cells(lshtRow, lshtst).Font.Bold = True
                        getExcelWorkSheet.Cells(lshtRow, lshtst).NumberFormat = "@"
                        getExcelWorkSheet.Cells(lshtRow, lshtst).Value = lTmpDataArray(lincounter).Value
                        lshtst += 1
                    End If
                Next lincounter
                lshtRow += 1
                lshtst = 1
            Next lTmpDataArray
            lobjUsedRange = getExcelWorkSheet.UsedRange
            lobjUsedRange.EntireColumn.AutoFit()
            Me.setExcelWorkSheet(getExcelWorkSheet())
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Moves one column definition and the matching cell in every row, shifting the columns in
    ''' between by one. A B C D with 0 moved to 2 becomes B C A D. Position is then renumbered to
    ''' the new index, and FillHeader relabels the existing labels instead of moving them.
    ''' </summary>
    Private Sub ShuffleColumns(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        If pintNewPosition = pintOldPosition Then
            Exit Sub
        End If
        Dim lstCounter, lsthCounter, lstiCounter, lstjCounter, lstkCounter As Short
        Dim lTempColin As MWColumn
        Dim ltmp As MWData
        If pintNewPosition < pintOldPosition Then
            lTempColin = mobjMWColumns(pintOldPosition)
            For lstCounter = pintOldPosition To pintNewPosition + 1 Step -1
                mobjMWColumns(lstCounter) = mobjMWColumns(lstCounter - 1)
            Next
            mobjMWColumns(pintNewPosition) = lTempColin

            For lstiCounter = 0 To CType(mobjMWRows.Length - 1, Short)
                ltmp = mobjCellData(lstiCounter)(pintOldPosition)
                For lstjCounter = pintOldPosition To pintNewPosition + 1 Step -1
                    mobjCellData(lstiCounter)(lstjCounter) = mobjCellData(lstiCounter)(lstjCounter - 1)
                Next
                mobjCellData(lstiCounter)(pintNewPosition) = ltmp
            Next
        Else
            lTempColin = mobjMWColumns(pintOldPosition)
            For lsthCounter = pintOldPosition To pintNewPosition - 1
                mobjMWColumns(lsthCounter) = mobjMWColumns(lsthCounter + 1)
            Next
            mobjMWColumns(pintNewPosition) = lTempColin

            For lstiCounter = 0 To CType(mobjMWRows.Length - 1, Short)
                ltmp = mobjCellData(lstiCounter)(pintOldPosition)
                For lstjCounter = pintOldPosition To pintNewPosition - 1
                    mobjCellData(lstiCounter)(lstjCounter) = mobjCellData(lstiCounter)(lstjCounter + 1)
                Next
                mobjCellData(lstiCounter)(pintNewPosition) = ltmp
            Next
        End If
        For lstkCounter = 0 To CType(mobjMWColumns.Length - 1, Short)
            mobjMWColumns(lstkCounter).Position = lstkCounter
        Next
        FillHeader()
        FillData(False)
    End Sub

    ''' <summary>
    ''' Recomputes start positions as running sums of widths: widths 60, 80, 50 give starts 0, 60,
    ''' 140. Each label is placed at its start minus the X offset and given its column's name and
    ''' width. It assumes there are as many labels as columns.
    ''' </summary>
    Public Sub FillHeader()
        Dim lintCounter As Integer
        Dim lngLeft As Long
        Me.SuspendLayout()
        If Not mobjMWColumns Is Nothing AndAlso mobjMWColumns.Length > 0 Then
            If Not mobjButtons Is Nothing AndAlso mobjButtons.Length > 0 Then
                For lintCounter = 0 To mobjMWColumns.Length - 1
                    If lintCounter = 0 Then
                        mobjMWColumns(lintCounter).StartingPosition = 0
                    Else
                        mobjMWColumns(lintCounter).StartingPosition = mobjMWColumns(lintCounter - 1).StartingPosition + mobjMWColumns(lintCounter - 1).Width
                    End If
                    mobjButtons(lintCounter).Left = CType(lngLeft - mlngXOffset, Integer)
                    lngLeft = lngLeft + mobjMWColumns(lintCounter).Width
                    mobjButtons(lintCounter).Text = mobjMWColumns(lintCounter).Name
                    mobjButtons(lintCounter).Width = CType(mobjMWColumns(lintCounter).Width, Integer)
                Next
            End If
        End If
        Me.ResumeLayout(True)
    End Sub


    ''' <summary>
    ''' Members take values 0, 1, 2 and so on in declaration order, so SIZE equals the number of
    ''' members before it.
    ''' </summary>
    Enum BROADCAST_MSG_NEW
        MessageIdentifier
        LogTime
        Source
        Market
        Token
        NorvevoToken
        BseToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        OpenInterest
        UnderlyingLTP
        LastUpdatedTime
        Symbol
        Series
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        ISINNumber
        BSEGroup
        BSESymbol
        BoardLot
        DaysToExpiry
        ExchangeName
        MarketName
        Multiplier
        PQFactor
        TradingUnit
        ExpiryDateDisplay
        OpenInterest2
        OpenInterestHigh
        OpenInterestLow
        SecurityKey_MW_EMT_Token
        SIZE
    End Enum

    ''' <summary>
    ''' Sorts again by mintSortableColumn. AutoSortTimer_Tick calls it on every tick.
    ''' </summary>
    Public Sub AutoShort()
        OnColumnDblClick(mintSortableColumn)
    End Sub

    ''' <summary>
    ''' Cycles the sort: NOSORT or ASCENDING sorts descending, and DESCENDING sorts ascending. The
    ''' direction is stored only while mintSortableColumn is -1. Sorting another column resets the
    ''' search column to NOSORT, which changes how Locatekeyword scans. Then the grid repaints and
    ''' the host gets the new row order.
    ''' </summary>
    Private Sub OnColumnDblClick(ByVal pintColumnPosition As Integer)
        Select Case mobjMWColumns(pintColumnPosition).SortDirection
            Case Constant.GridConstants.SortDirection.NOSORT
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.DESCENDING
                End If

            Case Constant.GridConstants.SortDirection.ASCENDING
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.DESCENDING
                End If

            Case Constant.GridConstants.SortDirection.DESCENDING
                SortAsending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.ASCENDING
                End If

        End Select
        Dim lintSearchColumnIndex As Integer
        lintSearchColumnIndex = GetColumnIndexFromName(mstrSearchColumnName)
        If lintSearchColumnIndex > -1 And pintColumnPosition <> lintSearchColumnIndex Then
            mobjMWColumns(lintSearchColumnIndex).SortDirection = Constant.GridConstants.SortDirection.NOSORT
        End If
        FillData()
        RaiseEvent GridColumnDblClick(pintColumnPosition)
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub

    Private Sub OnColumnClicked(ByVal pintColumnPosition As Integer)
        RaiseEvent GridColumnClicked(pintColumnPosition)
    End Sub

    ''' <summary>
    ''' Exchange sort in O(n²) time. Each row is compared with every later row, and the two swap
    ''' cells and MWRow together when the later value is smaller. Values 30, 10, 20 become 10, 30,
    ''' 20 and then 10, 20, 30. Rows whose value is Nothing or blank are never compared and keep
    ''' their positions. A numeric or date value that CDec or CDate cannot convert throws.
    ''' </summary>
    Private Sub SortAsending(ByVal pintCol As Integer)
        Dim lintiCounter, lintjCounter, lintkCounter, tst, lintCounter, lintCounter1 As Integer
        Dim ljshtCounter As Short
        Dim tmp() As MWData
        Dim ltmpRow As MWRow = New MWRow()
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.TEXT_DATA_TYPE Then
            For lintCounter = 0 To mobjCellData.Length - 1
                For lintCounter1 = lintCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(lintCounter1)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(lintCounter1)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintCounter)(pintCol).Value.Trim = "" Then
                                    If mobjCellData(lintCounter1)(pintCol).Value < mobjCellData(lintCounter)(pintCol).Value Then
                                        tmp = CType(mobjCellData(lintCounter1).Clone(), MWData())
                                        mobjCellData(lintCounter1) = CType(mobjCellData(lintCounter).Clone(), MWData())
                                        mobjCellData(lintCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(lintCounter1)
                                        mobjMWRows(lintCounter1) = mobjMWRows(lintCounter)
                                        mobjMWRows(lintCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.INTEGERS_AND_FLOATS Or mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.NUMBERIC_DATA_TYPE Then
            For lintiCounter = 0 To mobjCellData.Length - 1
                For lintjCounter = lintiCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(lintjCounter)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(lintjCounter)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintiCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintiCounter)(pintCol).Value.Trim = "" Then
                                    If CDec(mobjCellData(lintjCounter)(pintCol).Value) < CDec(mobjCellData(lintiCounter)(pintCol).Value) Then
                                        tmp = CType(mobjCellData(lintjCounter).Clone(), MWData())
                                        mobjCellData(lintjCounter) = CType(mobjCellData(lintiCounter).Clone(), MWData())
                                        mobjCellData(lintiCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(lintjCounter)
                                        mobjMWRows(lintjCounter) = mobjMWRows(lintiCounter)
                                        mobjMWRows(lintiCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.DATE_DATA_TYPE Then
            For lintkCounter = 0 To mobjCellData.Length - 1
                For tst = lintkCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(tst)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(tst)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintkCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintkCounter)(pintCol).Value.Trim = "" Then
                                    If CDate(mobjCellData(tst)(pintCol).Value) < CDate(mobjCellData(lintkCounter)(pintCol).Value) Then

                                        tmp = CType(mobjCellData(tst).Clone(), MWData())
                                        mobjCellData(tst) = CType(mobjCellData(lintkCounter).Clone(), MWData())
                                        mobjCellData(lintkCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(tst)
                                        mobjMWRows(tst) = mobjMWRows(lintkCounter)
                                        mobjMWRows(lintkCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        For ljshtCounter = 0 To CType(mobjMWRows.Length - 1, Short)
            mobjMWRows(ljshtCounter).PositionOnScreen = ljshtCounter
        Next
    End Sub
    ''' <summary>
    ''' The same exchange sort with the comparisons reversed, so larger values and later dates come
    ''' first. Blank and Nothing values again stay in place, and PositionOnScreen is renumbered at
    ''' the end.
    ''' </summary>
    Private Sub SortDesending(ByVal pintCol As Integer)
        Dim lintiCounter, lintjCounter, lintkCounter, tst, lintCounter, lintCounter1 As Integer
        Dim ljshtCounter As Short
        Dim tmp() As MWData
        Dim ltmpRow As MWRow = New MWRow()
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.TEXT_DATA_TYPE Then
            For lintCounter = 0 To mobjCellData.Length - 1
                For lintCounter1 = lintCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(lintCounter1)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(lintCounter1)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintCounter)(pintCol).Value.Trim = "" Then
                                    If mobjCellData(lintCounter1)(pintCol).Value > mobjCellData(lintCounter)(pintCol).Value Then
                                        tmp = CType(mobjCellData(lintCounter1).Clone(), MWData())
                                        mobjCellData(lintCounter1) = CType(mobjCellData(lintCounter).Clone(), MWData())
                                        mobjCellData(lintCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(lintCounter1)
                                        mobjMWRows(lintCounter1) = mobjMWRows(lintCounter)
                                        mobjMWRows(lintCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.NUMBERIC_DATA_TYPE Or mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.INTEGERS_AND_FLOATS Then
            For lintiCounter = 0 To mobjCellData.Length - 1
                For lintjCounter = lintiCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(lintjCounter)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(lintjCounter)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintiCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintiCounter)(pintCol).Value.Trim = "" Then
                                    If CDec(mobjCellData(lintjCounter)(pintCol).Value) > CDec(mobjCellData(lintiCounter)(pintCol).Value) Then
                                        tmp = CType(mobjCellData(lintjCounter).Clone(), MWData())
                                        mobjCellData(lintjCounter) = CType(mobjCellData(lintiCounter).Clone(), MWData())
                                        mobjCellData(lintiCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(lintjCounter)
                                        mobjMWRows(lintjCounter) = mobjMWRows(lintiCounter)
                                        mobjMWRows(lintiCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.DATE_DATA_TYPE Then
            For lintkCounter = 0 To mobjCellData.Length - 1
                For tst = lintkCounter + 1 To mobjCellData.Length - 1
                    If Not mobjCellData(tst)(pintCol).Value Is Nothing Then
                        If Not mobjCellData(tst)(pintCol).Value.Trim = "" Then
                            If Not mobjCellData(lintkCounter)(pintCol).Value Is Nothing Then
                                If Not mobjCellData(lintkCounter)(pintCol).Value.Trim = "" Then
                                    If CDate(mobjCellData(tst)(pintCol).Value) > CDate(mobjCellData(lintkCounter)(pintCol).Value) Then
                                        tmp = CType(mobjCellData(tst).Clone(), MWData())
                                        mobjCellData(tst) = CType(mobjCellData(lintkCounter).Clone(), MWData())
                                        mobjCellData(lintkCounter) = CType(tmp.Clone(), MWData())

                                        ltmpRow = mobjMWRows(tst)
                                        mobjMWRows(tst) = mobjMWRows(lintkCounter)
                                        mobjMWRows(lintkCounter) = ltmpRow
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If

        For ljshtCounter = 0 To CType(mobjMWRows.Length - 1, Short)
            mobjMWRows(ljshtCounter).PositionOnScreen = ljshtCounter
        Next
    End Sub

    ''' <summary>
    ''' A key typed within mintScripSearchDuration of the last one extends the prefix and searches
    ''' from the current row, so that row can still match the longer prefix. Otherwise a new prefix
    ''' starts from the next row. Example: "R" then "E" 150 ms later searches "RE". Matching is a
    ''' case-insensitive prefix test on the search column, and the scan wraps around.
    ''' </summary>
    Private Sub Locatekeyword(ByVal pstrKey As String)
        Dim lintCurrentColumn As Integer
        Dim lintRowCheck As Integer
        Dim ltspCurrentTime As TimeSpan
        Dim ltspDuration As TimeSpan
        Dim I, J, K, k1, k2, k4 As Integer
        Dim lblnFound As Boolean
        ltspCurrentTime = New TimeSpan(Now.Day, Now.Hour, Now.Minute, Now.Second, Now.Millisecond)
        ltspDuration = ltspCurrentTime.Subtract(mobjPreviousTimeSpan)
        If ltspDuration.Seconds = 0 AndAlso ltspDuration.Milliseconds < mintScripSearchDuration Then
            mstrSearchKeyPressed = mstrSearchKeyPressed + pstrKey
            lintRowCheck = 0
        Else
            mstrSearchKeyPressed = pstrKey
            lintRowCheck = 1
        End If
        lintCurrentColumn = GetColumnIndexFromName(mstrSearchColumnName)
        If lintCurrentColumn = -1 Then
            Return
        End If
        mblnStopVScroll = False
        Select Case mobjMWColumns(lintCurrentColumn).SortDirection
            Case Constant.GridConstants.SortDirection.ASCENDING
                For I = mintCurRow + lintRowCheck To MaxRow - 1
                    If mobjCellData(I)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                        OnItemClicked(I, lintCurrentColumn)
                        lblnFound = True
                        Exit For
                    End If
                Next I
                If lblnFound = False Then
                    For J = 0 To mintCurRow
                        If mobjCellData(J)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                            OnItemClicked(J, lintCurrentColumn)
                            Exit For
                        End If
                    Next
                End If
            ' For a descending column the scan runs from the last row down to the current row,
            ' then from the current row down to 0 as a fallback.
            Case Constant.GridConstants.SortDirection.DESCENDING
                For K = MaxRow - 1 To Math.Max(0, mintCurRow - lintRowCheck) Step -1
                    If mobjCellData(K)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                        OnItemClicked(K, lintCurrentColumn)
                        lblnFound = True
                        Exit For
                    End If
                Next K
                If lblnFound = False Then
                    For k4 = mintCurRow To 0 Step -1
                        If mobjCellData(k4)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                            OnItemClicked(k4, lintCurrentColumn)
                            Exit For
                        End If
                    Next
                End If
            Case Constant.GridConstants.SortDirection.NOSORT
                For k1 = mintCurRow + lintRowCheck To MaxRow - 1
                    If mobjCellData(k1)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                        OnItemClicked(k1, lintCurrentColumn)
                        lblnFound = True
                        Exit For
                    End If
                Next k1
                If lblnFound = False Then
                    For k2 = 0 To mintCurRow
                        If mobjCellData(k2)(lintCurrentColumn).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) = True Then
                            OnItemClicked(k2, lintCurrentColumn)
                            Exit For
                        End If
                    Next
                End If
        End Select
        ' The timestamp is updated only after a search has run. When no search column is set, the
        ' method returns before this line.
        mobjPreviousTimeSpan = New TimeSpan(Now.Day, Now.Hour, Now.Minute, Now.Second, Now.Millisecond)
    End Sub

    ''' <summary>
    ''' On a first pass, every Label child is removed, but only current header labels are disposed.
    ''' The offsets are reset to 0 and the surface is cleared to the background colour.
    ''' RefreshHeader then rebuilds the headers and FillData repaints.
    ''' </summary>
    Public Sub ShowMW()
        Dim lintCounter As Integer = 0
        If mobjMWColumns Is Nothing Then
            Return
        End If
        If mblnFirstTime Then
            For lintCounter = Me.Controls.Count - 1 To 0 Step -1
                If Me.Controls(lintCounter).GetType Is GetType(Label) Then
                    Dim lobjRemoved As Label = CType(Me.Controls(lintCounter), Label)
                    Me.Controls.RemoveAt(lintCounter)
                    DisposeHeaderLabel(lobjRemoved)
                End If
            Next
            mlngXOffset = 0
            mlngYOffset = 0
            GetGraphics(111)
            mobjGraphics.Clear(mobjGridBGColor.Color)
            ReleaseGraphics(111)
        End If
        RefreshHeader()
        FillData()
    End Sub

    ''' <summary>
    ''' Unhooks the old labels' handlers, then removes and disposes them before ReDim replaces
    ''' mobjButtons. DisposeHeaderLabel can still find them at that point. One label is created per
    ''' column with its start position and styling. AllowDrop lets other headers drop on it for
    ''' column reordering.
    ''' </summary>
    Public Sub RefreshHeader()
        Dim lintCounter As Integer
        Dim lngLeft As Long = 0
        Dim lbtnNewLabel As Label
        If mobjMWColumns Is Nothing Then
            Return
        End If
        RemoveColumnHeaderHandlers()
        For lintCounter = Me.Controls.Count - 1 To 0 Step -1
            If Me.Controls(lintCounter).GetType Is GetType(Label) Then
                Dim lobjRemoved As Label = CType(Me.Controls(lintCounter), Label)
                Me.Controls.RemoveAt(lintCounter)
                DisposeHeaderLabel(lobjRemoved)
            End If
        Next
        ReDim mobjButtons(mobjMWColumns.Length - 1)
        For lintCounter = 0 To mobjMWColumns.Length - 1
            lbtnNewLabel = New Label()
            If lintCounter = 0 Then
                mobjMWColumns(lintCounter).StartingPosition = 0
            Else
                mobjMWColumns(lintCounter).StartingPosition = mobjMWColumns(lintCounter - 1).StartingPosition + mobjMWColumns(lintCounter - 1).Width
            End If
            If mblnColumnHeaderImage = True Then
                If Not mobjButtonImage Is Nothing Then
                    lbtnNewLabel.BackgroundImage = mobjButtonImage
                Else
                    lbtnNewLabel.BackColor = mobjColumnBGColor
                End If
            Else
                lbtnNewLabel.BackColor = mobjColumnBGColor
            End If
            lbtnNewLabel.ForeColor = mobjColumnFGColor
            lbtnNewLabel.Text = mobjMWColumns(lintCounter).Name
            lbtnNewLabel.Width = CType(mobjMWColumns(lintCounter).Width, Integer)
            lbtnNewLabel.Left = CType(lngLeft, Integer)
            lbtnNewLabel.Top = 0
            lbtnNewLabel.BorderStyle = BorderStyle.FixedSingle
            lbtnNewLabel.TextAlign = ContentAlignment.MiddleCenter
            lbtnNewLabel.Font = New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Point)
            lbtnNewLabel.Height = mlngHeaderHeight
            lbtnNewLabel.AllowDrop = True
            lngLeft = lngLeft + mobjMWColumns(lintCounter).Width
            mobjButtons(lintCounter) = lbtnNewLabel
            Try
                Me.Controls.Add(lbtnNewLabel)
            Catch lobjException As Exception
                Debug.WriteLine("ShowMW() - Header Insertion Failed")
            End Try
            AddHandler lbtnNewLabel.MouseDown, AddressOf ColumnButtonMouseDown
            AddHandler lbtnNewLabel.MouseUp, AddressOf ColumnButtonMouseUp
            AddHandler lbtnNewLabel.DragEnter, AddressOf ColumnButtonDragEnter
            AddHandler lbtnNewLabel.DragDrop, AddressOf ColumnButtonDragDrop
            AddHandler lbtnNewLabel.Click, AddressOf ColumnButtonClick
            AddHandler lbtnNewLabel.DoubleClick, AddressOf ColumnDblClick


            AddHandler lbtnNewLabel.MouseMove, AddressOf ColumnButtonMouseMove
            AddHandler lbtnNewLabel.MouseLeave, AddressOf ColumnButtonMouseLeave


        Next
    End Sub


    ''' <summary>
    ''' Disposes a removed label and its font when it is one of the current header labels.
    ''' </summary>
    Private Sub DisposeHeaderLabel(ByVal pobjLabel As Label)
        ' Labels that are not in mobjButtons, such as the scroll patch, are left undisposed. The
        ' font is captured before the label is disposed and then disposed after it.
        If mobjButtons Is Nothing OrElse Array.IndexOf(mobjButtons, pobjLabel) < 0 Then
            Return
        End If
        Dim lobjFont As Font = pobjLabel.Font
        pobjLabel.Dispose()
        lobjFont.Dispose()
    End Sub

    ''' <summary>
    ''' Exposes the first-pass flag. Setting it True makes the next FillData recompute scrollbar
    ''' visibility, ranges and viewport, which is needed after the row count or column widths change
    ''' outside this control.
    ''' </summary>
    Public Property ForceScrollBarCheck() As Boolean
        Get
            Return mblnFirstTime
        End Get
        Set(ByVal Value As Boolean)
            mblnFirstTime = Value
        End Set
    End Property

    ''' <summary>
    ''' When False, RePaintCell removes commas from formatted numbers.
    ''' </summary>
    Public Property ReqCommaInMWValues() As Boolean
        Get
            Return mblnCommaInMWValues
        End Get
        Set(ByVal Value As Boolean)
            mblnCommaInMWValues = Value
        End Set
    End Property

    ''' <summary>
    ''' A first pass computes the layout, then the cells in the viewport are painted. In the layout
    ''' variables, lblnScroll means the content is wider than the control (horizontal bar),
    ''' lblnHScroll means it is taller (vertical bar), llngCX is the available height and
    ''' lintCellLeft the available width. pblnReAdjustControl resets offsets and selection and ends
    ''' with Refresh, without painting here or updating the sheet.
    ''' </summary>
    Public Sub FillData(Optional ByVal pblnReAdjustControl As Boolean = False)

        Dim lrectParameter As RectangleF = New RectangleF
        Dim lblnScroll, lblnHScroll As Boolean
        Dim lintLeft As Long
        Dim llngCX As Long
        Dim llngCY As Long
        Dim rowCounter, colIndex As Integer
        Dim lintCellWidth As Integer
        Dim lintCellLeft As Integer

        If mobjCellData Is Nothing Then
            Return
        End If
        Me.SuspendLayout()
        If pblnReAdjustControl Then
            mblnFirstTime = True
            mlngYOffset = 0
            mlngXOffset = 0
            mintCurRow = 0
            mintCurCol = 0
        End If
        If mblnFirstTime Then
            For colIndex = 0 To mobjMWColumns.Length - 1
                lintCellWidth = lintCellWidth + mobjMWColumns(colIndex).Width
            Next
            llngCY = (mobjCellData.Length) * mintRowHeight
            llngCX = Me.Height - mlngHeaderHeight
            lintCellLeft = Me.Width
            If lintCellLeft < lintCellWidth Then
                lblnScroll = True
            End If
            If llngCX < llngCY Then
                lblnHScroll = True
            End If
            ' One bar takes space from the other direction. Example: width 400, header 33, height
            ' 300, 20 rows of 16 (320 > 267) need a vertical bar, leaving width 380. Content 390
            ' wide then also needs a horizontal bar, and the height drops to 247.
            If lblnScroll And lblnHScroll Then
                llngCX = llngCX - HEIGHT_OF_HSCROLL
                lintCellLeft = lintCellLeft - WIDTH_OF_VSCROLL

            ElseIf lblnScroll And Not lblnHScroll Then
                llngCX = llngCX - HEIGHT_OF_HSCROLL
                If llngCX < llngCY Then
                    lblnHScroll = True
                    lintCellLeft = lintCellLeft - WIDTH_OF_VSCROLL
                End If

            ElseIf Not lblnScroll And lblnHScroll Then
                lintCellLeft = lintCellLeft - WIDTH_OF_VSCROLL
                If lintCellLeft < lintCellWidth Then
                    lblnScroll = True
                    llngCX = llngCX - HEIGHT_OF_HSCROLL
                End If

            End If

            If lblnScroll Then
                mobjHScroll.TabStop = False
                Try
                    mobjHScroll.Minimum = 0
                    mobjHScroll.Left = 0
                    mobjHScroll.Top = Me.Height - HEIGHT_OF_HSCROLL
                    mobjHScroll.Height = HEIGHT_OF_HSCROLL
                    mobjHScroll.Width = lintCellLeft
                    ' Maximum starts as the overflow, then LargeChange is added. A scrollbar's
                    ' Value can only reach Maximum - LargeChange + 1, so adding it makes the full
                    ' overflow reachable. Overflow 200 gives LargeChange 100, SmallChange 67 and
                    ' Maximum 300.
                    mobjHScroll.Maximum = lintCellWidth - lintCellLeft

                    mobjHScroll.LargeChange = CType(mobjHScroll.Maximum / 2, Integer)
                    mobjHScroll.SmallChange = CType(mobjHScroll.Maximum / 3, Integer)
                    mobjHScroll.Maximum += mobjHScroll.LargeChange
                    If mlngXOffset <= mobjHScroll.Maximum Then
                        mobjHScroll.Value = CType(mlngXOffset, Integer)
                    Else
                        mobjHScroll.Value = 0
                    End If
                Catch ex As Exception
                End Try
                mobjHScroll.Visible = True

            Else
                ' Without a horizontal bar, the offset returns to 0 and the labels are laid out
                ' from the left edge.
                mlngXOffset = 0
                If mobjHScroll.Visible Then
                    mobjHScroll.Visible = False
                End If
                lintLeft = 0
                For colIndex = 0 To mobjButtons.Length - 1
                    mobjButtons(colIndex).Left = CType(lintLeft - mlngXOffset, Integer)
                    lintLeft = lintLeft + mobjMWColumns(colIndex).Width
                Next

            End If

            If lblnHScroll Then
                Try
                    mobjVScroll.Minimum = 0
                    mobjVScroll.Left = Me.Width - WIDTH_OF_VSCROLL
                    mobjVScroll.Top = CType(mlngHeaderHeight, Integer)
                    mobjVScroll.Height = CType(llngCX, Integer)
                    mobjVScroll.Width = WIDTH_OF_VSCROLL
                    ' Maximum is content height minus viewport height. If half of that is below
                    ' the viewport height, the steps are a half and a third, so overflow 400 gives
                    ' 200 and 133. Otherwise they are a twentieth and a thirtieth, so 2000 gives
                    ' 100 and 67.
                    mobjVScroll.Maximum = CType(llngCY - llngCX, Integer)
                    If mobjVScroll.Maximum / 2 < llngCX Then
                        mobjVScroll.LargeChange = CType(mobjVScroll.Maximum / 2, Integer)
                        mobjVScroll.SmallChange = CType(mobjVScroll.Maximum / 3, Integer)
                    Else
                        mobjVScroll.LargeChange = CType(mobjVScroll.Maximum / 20, Integer)
                        mobjVScroll.SmallChange = CType(mobjVScroll.Maximum / 30, Integer)
                    End If
                    mobjVScroll.Maximum += mobjVScroll.LargeChange
                    If mlngYOffset <= mobjVScroll.Maximum Then
                        mobjVScroll.Value = CType(mlngYOffset, Integer)
                    Else
                        mobjVScroll.Value = 0
                    End If
                Catch ex As Exception
                End Try
                mobjVScroll.Visible = True
                mobjVScroll.Update()
            Else
                mlngYOffset = 0
                If mobjVScroll.Visible Then
                    mobjVScroll.Visible = False
                End If
            End If

            ' The patch fills the corner square between the bars only when both are visible.
            If lblnScroll And lblnHScroll Then
                lblScrollPatch.Visible = True
                lblScrollPatch.Left = mobjVScroll.Left
                lblScrollPatch.Top = mobjHScroll.Top
                lblScrollPatch.BackColor = mobjGridBGColor.Color
            Else
                lblScrollPatch.Visible = False
            End If


            ' The viewport is stored for later visibility tests. Visible rows are floor(height /
            ' row height), for example floor(267 / 16) = 16.
            mblnFirstTime = False
            mlngAvailableHeight = llngCX
            mlngAvailableWidth = lintCellLeft
            mintAvailableRows = CType(Math.Floor(llngCX / mintRowHeight), Integer)
        End If

        If pblnReAdjustControl Then
            Me.Refresh()
            Return
        End If

        For rowCounter = 0 To mobjCellData.Length - 1

            ' The alternate background is chosen for the row before its cells are painted, because
            ' RePaintCell reads the shared brush.
            SetAlternateColor(rowCounter)
            Dim lintTop, lintHeight As Integer
            lintTop = rowCounter * mintRowHeight
            lintHeight = rowCounter * mintRowHeight + mintRowHeight
            ' The same content-space overlap tests that RePaintCell applies, used here to skip
            ' off-screen rows and columns early.
            If Not (((mlngYOffset >= (lintTop)) And (mlngYOffset <= lintHeight)) OrElse _
                    (lintTop >= mlngYOffset) And (lintTop <= mlngYOffset + mlngAvailableHeight)) Then
                Continue For
            End If

            For colIndex = 0 To mobjCellData(rowCounter).Length - 1
                lintCellWidth = CType(mobjMWColumns(colIndex).Width, Integer)
                lintCellLeft = CType(mobjMWColumns(colIndex).StartingPosition, Integer)
                If lintCellWidth <= 0 Then
                    Continue For
                End If
                If ((mlngXOffset >= lintCellLeft) And (mlngXOffset <= lintCellLeft + lintCellWidth)) OrElse _
                   ((lintCellLeft >= mlngXOffset) And (lintCellLeft <= mlngXOffset + mlngAvailableWidth)) Then
                    RePaintCell(rowCounter, colIndex)
                End If
            Next
        Next


        ' Painting covers the selection, so it is redrawn. The vertical bar is refreshed and the
        ' worksheet is rewritten from the current arrays.
        SelectRow(mintCurRow)
        If mobjVScroll.Visible Then
            mobjVScroll.Refresh()
        End If
        ReSetExcel()
        Me.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' True only when at least one column is defined. The mouse and paint handlers stop without it.
    ''' </summary>
    Private Function CheckData() As Boolean
        If mobjMWColumns Is Nothing Then
            Return False
        End If
        If Not mobjMWColumns.Length > 0 Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Returns True when labels existed and their handlers were detached. Errors while detaching
    ''' are ignored per label.
    ''' </summary>
    Public Function RemoveColumnHeaderHandlers() As Boolean
        Dim lintCounter As Integer
        If Not mobjButtons Is Nothing Then
            If mobjButtons.Length > 0 Then
                For lintCounter = 0 To mobjButtons.Length - 1
                    Try
                        RemoveHandler mobjButtons(lintCounter).MouseDown, AddressOf ColumnButtonMouseDown
                        RemoveHandler mobjButtons(lintCounter).MouseUp, AddressOf ColumnButtonMouseUp
                        RemoveHandler mobjButtons(lintCounter).DragEnter, AddressOf ColumnButtonDragEnter
                        RemoveHandler mobjButtons(lintCounter).DragDrop, AddressOf ColumnButtonDragDrop
                        RemoveHandler mobjButtons(lintCounter).Click, AddressOf ColumnButtonClick
                        RemoveHandler mobjButtons(lintCounter).DoubleClick, AddressOf ColumnDblClick

                        RemoveHandler mobjButtons(lintCounter).MouseMove, AddressOf ColumnButtonMouseMove
                        RemoveHandler mobjButtons(lintCounter).MouseLeave, AddressOf ColumnButtonMouseLeave
                    Catch ex As Exception
                    End Try

                Next
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Releasing any key restores the default cursor, including after a VSplit cursor was left
    ''' behind from a header edge.
    ''' </summary>
    Private Sub MarketWatchControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AutoSortTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSortTimer.Tick
        AutoShort()

    End Sub
    ''' <summary>
    ''' Stores the sheet that ReSetExcel writes to. ReSetExcel passes the same sheet back through
    ''' here after writing.
    ''' </summary>
    Public Function setExcelWorkSheet(ByRef pSheet As Object) As Object
        Me.mSheet = pSheet
    End Function
    Public Function getExcelWorkSheet() As Object
        getExcelWorkSheet = Me.mSheet
    End Function
End Class
