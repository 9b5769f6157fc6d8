Option Explicit On 

Imports System.Drawing.Drawing2D
Imports System.Configuration

''' <summary>
''' User control that draws market rows and columns straight onto one shared Graphics, with header
''' Labels above the data and its own scroll bars. Columns (SetColumns), data (SetData) and rows
''' (SetRows) must be set and ShowMW called before anything appears. All drawing goes through
''' GetGraphics/ReleaseGraphics around one mutex.
''' </summary>
Public Class MarketWatchControl
    Inherits UserControl

#Region "Variables"

    ' Column header labels and the optional header image
    Private mobjButtons() As Label
    Private mobjButtonImage As Image

#Region "Color Variables"
    ' This region will consist of all the variables
    ' that contains color definitions

    ' 1. Following variables and properties will Decide the Displaying colors for
    ' background and foreground of the whole market watch control

    ' when control is in run mode and displaying non changing background data
    Private mobjGridBGColor As SolidBrush                     'Color name is : GridBGColor

    ' when control is in run mode and displaying non changing background data, 
    ' We have to fix the colors for displaying Borders for Control's background
    ' (this is during the situation when Background cell borders are invalidated)
    Private mobjGridBGPenColor As Pen                         'Color name is : GridBGPenColor

    ' when control is in run mode and displaying non changing foreground data
    Private mobjGridFGColor As SolidBrush                     'Color name is : GridFGColor

    ' when control is in run mode and displaying non changing foreground data, 
    ' We have to fix the colors for displaying Borders for Control's foreground
    ' (this is during the situation when Foreground cell borders are invalidated)
    Private mobjGridFGPenColor As SolidBrush                  'Color name is : GridFGPenColor

    ' 1.1 When control is in run mode During Last Update, the current cell value was greater than previous value and current
    ' cell is in state qwUp then following variables will fix the Cell Display colors  
    '     for cell background( fitted cell color ) 'When Background Filling is on.
    Private mobjCellUpBGColor As SolidBrush                   'Color name is : CellUpFillBGColor
    Private mobjCellUpBGPenColor As Pen                       'Color name is : CellUpBorderBGColor
    Private mobjCellUpFGColor As SolidBrush                   'Color name is : CellUpFillFGColor
    Private mobjCellUpFGPenColor As SolidBrush                'Color name is : CellUpBorderFGColor
    Private mobjCellUpFGFontColor As SolidBrush               'Color name is : CellUpFontColor

    ' qwDown represents, When control is in run mode During Last Update, the current cell value was less than previous value
    '     for cell background( fitted cell color ) 'When Background Filling is on.
    Private mobjCellDownBGColor As SolidBrush                 'Color name is : CellDownFillBGColor
    Private mobjCellDownBGPenColor As Pen                     'Color name is : CellDownBorderBGColor
    Private mobjCellDownFGColor As SolidBrush                 'Color name is : CellDownFillFGColor
    Private mobjCellDownFGPenColor As SolidBrush              'Color name is : CellDownBorderFGColor
    Private mobjCellDownFGFontColor As SolidBrush             'Color name is : CellDownFontColor

    'qwNOCHANGE represents, When control is in run mode During Last Update, the current cell value was same as previous value
    '     for cell background( fitted cell color ) 'When Background Filling is on.
    Private mobjCellNochangeBGColor As SolidBrush             'Color name is : CellNochangeFillBGColor
    Private mobjCellNochangeBGPenColor As Pen                 'Color name is : CellNochangeBorderBGColor
    Private mobjCellNochangeFGColor As SolidBrush             'Color name is : CellNochangeFillFGColor
    Private mobjCellNochangeFGPenColor As SolidBrush          'Color name is : CellNochangeBorderFGColor
    Private mobjCellNoChangeFGFontColor As SolidBrush         'Color name is : CellNoChangeFontColor

    ' 1.2 When control is in run mode and the user selects a row, 
    'This color will be filled to represent that row is in selected state.
    Private mobjGridRowSelectBGPenColor As Pen                'Color name is : RowSelectBGColor

    Private mobjColumnBGColor As Color = Color.Firebrick      'Color name is : ColumnHeaderBGColor
    Private mobjColumnFGColor As Color = Color.White          'Color name is : ColumnHeaderFGColor
    Private mblnColumnHeaderImage As Boolean = True           'Column Header Image

    ' 1.3 This color will be used to draw Grid's background Like Drawing
    ' lines of Vertical and Horizontal 
    Private mobjGridLinesPenColor As Pen = New Pen(Color.LightGray, 1.0F)   'Color name is : GridLinesColor

    ' We have provision to make the Control's background in two alternate Colors
    ' If Alternate Variable is true then two Alternate colors will be used to paint the background
    Private mblnAlternateColors As Boolean                    'Color name is : AlternateColor
    Private mobjGridBGAlternateColor1 As SolidBrush           'Color name is : GridBGAlternateColor1
    Private mobjGridBGAlternateColor2 As SolidBrush           'Color name is : GridBGAlternateColor2
#End Region

    ' Font used for the header and the grid data
    Private mobjFont As Font

    ' variable mintRowMargin represent the spacing between next row
    ' for one single point increment there can be new row so we are
    ' providing some margin so that we can leave uniform spacing between 
    ' rows. We can easily change it by increasing or decreasing the Margin
    'RowMargin variable should be always odd number.
    Private mintRowMargin As Integer = 3
    
    ' Header string value and header cell will be displayed depending upon 
    ' Header Font's height. So our Programs header starting position depends 
    ' upon header font's height.  If we change the Font there will be change 
    ' in header containing cells size, to compentsate it we are adding extra 
    ' height(increase row height). This is to make space between Header and Grid Data
    Private mlngHeaderHeight As Long


    ' variable mintHeaderSpacing represents the extra space we are going to add
    ' for each row. What we can do is if we want to increase the header height 
    ' just increase this spacing little upwords.
    Private mintHeaderSpacing As Integer = 20


    ' Variables Used To Generate Animation Effect by changing Cell Colors, 
    ' This will be used only at certain places

    ' mblnStopAllFills Variable will decide
    ' whether to stop all kind of fills (fitted cells fillings is invalidated)
    ' even though the variables which decides respective color fillings is True.
    ' False -> relective coolor filling decided by ither variables will be used
    ' True  -> all the cells will be drawn in th eanmation effect not required state.
    Private mblnStopAllFills As Boolean

    ' Change in underlying data will set the cell state (Up Down or NoChange )
    ' it indicates that cells state can capture that how the value is changing.
    ' If you want to change the overall cell color use this variable 
    ' Variables which will decide the color changes
    Private mblnStopBGFill As Boolean          'Color name is : StopBackGroundFill
    Private mblnStopFGFill As Boolean          'Color name is : StopForeGroundFill
    Private mblnStopFGFont As Boolean          'Color name is : StopForeGroundFontFill
    Private mblnStopFGBorder As Boolean        'Color name is : StopForeGroundBorederFill
    Private mblnStopBGBorder As Boolean        'Color name is : StopBackGroundBorderFill


    'MWColumns provides all the information about each column(like starting postion,width ...)
    Private mobjMWColumns() As MWColumn                    'Should be set before displaying control

    'MWData is a two dimentional array which will give us all the data (given by user)
    Private mobjCellData()() As MWData                       'Should be set before displaying control

    'MWROW will give the information of all rows
    Private mobjMWRows() As MWRow                          'User can segregate the data easily

    ' Instead of creating graphics whenever needed our control will have only one Graphic
    ' Because sometimes we can exactly have the references to two graphic elements 
    ' of a single control.
    Private mobjGraphics As Graphics

    'Control will have only two scroll Bars and will be shared by all purposes
    Private mobjHScroll As HScrollBar
    Private mobjVScroll As VScrollBar

    '  mlngYOffset & mlngXOffset  will give exmample on amount and position of
    '  how much much data we have scrolled untill now in X and Y directions
    Private mlngYOffset As Long
    Private mlngXOffset As Long

    ' Simply mintCurRow & mintCurCol represents Current Selected
    ' Row & Column in the control
    Private mintCurRow As Integer
    Private mintCurCol As Integer

    ' Both of these varaibles are used to detect the Horizontal or Vertical scroll 
    ' End of the situation and used to avoid the Scroll challenge issue.
    ' e.avoids unnecessary successive occurance of Handling HScroll or VScroll Handlers
    Private mblnStopHScroll As Boolean
    Private mblnStopVScroll As Boolean

#Region "Scroll Bar Sizes"
    ' Height of the horizontal scroll bar and width of the vertical scroll bar
    'Always make the Values Positibe.
    Private HEIGHT_OF_HSCROLL As Integer = 20
    Private WIDTH_OF_VSCROLL As Integer = 20
#End Region

    ''' <summary>
    ''' Shared by all instances; see FillStyle.
    ''' </summary>
    Private Shared menmFillStyle As Constant.GridConstants.FillStyleBorder

    ' mintRowHeight will E used while drawing each row in between the same starting point and same 
    ' end point, We should define the distance between every row. Instead of this if we draw it
    ' according to FundFont Height it will very confusing when user wants to increase it's size for some 
    ' extra padding spaces.
    ' Always this RowHeightValue will be some more than Font's height because otherwise the size will be too
    ' small according to drawing even a single row in that space.
    ' So explicitily variable is given to increase that height so that we can increase the height between
    ' two consecutive rows and also we can increase that space where it seems to be required
    ' margin should always should be positive
    Private mintRowHeight As Integer

    'INT_AVAILABLE_ROWS represents available rows in a panal
    ' In Run Mode, MW will show data as many rows that a panel can acommadate 
    Private mintAvailableRows As Integer

    ' A Panel of Market Watch Control will be sub divided in to two categories
    '  A. Header Zone B. Grid(Data display) Zone
    ' Even the row positions will not be same for these two Zones
    ' To maximally utilise the hreight of control, getting the maximum number of 
    ' rows to be displayed, We can have some height left geratiing when 
    ' Recalculating the INT_AVAILABLE_ROWS 
    ' lngAvailableHeight & lngAvailableWidth represents the available
    ' heights considering rows heights and header.
    ' We can utilise the available panel heights by calculating the gived 
    ' recalculationg the availble the rows and keeping comfortable distance 
    ' between available rows.
    Private mlngAvailableHeight As Long          'Hieght of display area
    Private mlngAvailableWidth As Long           'Width of the grid

    ' blnResize(boolean) will be used to detect whether column header is 
    '                      in resize status or not
    ' lngSourceButton(int) will be detecting the source column while(when we set blnresize=true) 
    '                      in resize status will used to know the source column when we come out of 
    '                      resize status when blnresize becomes false.
    Private mblnResize As Boolean
    Private mlngSourceButton As Long

    Private mobjMutex As Threading.Mutex                            ' used to avoid simultaneos event occures
    Private mintMutexCount As Integer                     ' used to test the Mutex working

    ' Search for a row by pressing a key with particular Column contents starting with key pressed.
    ' Scroll forwad direction for increasing and backword direction for the decreasing Order
    ' Loop through rows for Ascending, Descending And normal Order.
    Private mstrSearchColumnName As String              ' SearchColumn prop will be used to set the Search Column 
    Private mstrSearchKeyPressed As String
    ''' <summary>
    ''' Time of the last type-ahead search. A key within a second of it extends the prefix.
    ''' </summary>
    Private mdtmKeyDuration As Date = Now                    ' Will give the duration after which we can clear implicitly pressed keys
                                                            ' detects the implicit key inputs forms user like duration exceeds.
                                                            ' System variable will be used for this purpose
    Private mblnControlLoaded As Boolean = False              'Will be set when load event is called
    Private mblnDisallowEvents As Boolean = False
#End Region


    Private mblnFirstTime As Boolean

    ' Graphics variables 
    ' left and right margins that we are going to set aside for the text in 
    ' every cell which varies with type of data, left margin for left alignment
    ' and right padding for right Aligning.
    ' To draw
    '  1. Bounding border rectangle 2. String data 
    ' padding for resizing the Control manually by dragging the left or right edge of it.
    Private mintCellLeftPadding As Integer = 1
    Private mintCellRightPadding As Integer = 1
    Private mintCellResizePadding As Integer = 10
    ''' <summary>
    ''' Fills the corner between the two scroll bars when both show.
    ''' </summary>
    Private lblScrollPatch As Label = New Label


    Private mblnVScrollThumbPosition As Boolean

    ''' <summary>
    ''' Smallest width a header resize can leave.
    ''' </summary>
    Private Const MINIMUM_HEADER_WIDTH As Integer = 40

#Region "Events Members"
    Public Event GridRowShifted(ByVal RowKey As String, ByVal OldPosition As Integer, ByVal NewPosition As Integer)
    Public Event GridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event GridColumnClicked(ByVal ColumnPosition As Integer)
    Public Event GridColumnDblClick(ByVal ColumnPosition As Integer)
    Public Event GridMouseButtonDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event GridColumnReSized(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event GridItemClicked(ByVal Row As Integer, ByVal col As Integer)
    Public Event GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short)
    Public Event GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer)
#End Region

#Region "Functions & Subroutines"
#Region "Initialization"

    Public Sub New()
        InitializeComponent()
        mblnFirstTime = True
        mlngYOffset = 0
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Blocks mouse presses on the grid and the headers, and header hover. Keys and drops are still
    ''' handled.
    ''' </summary>
    Public Property DisallowEventsOnControl() As Boolean
        Get
            Return mblnDisallowEvents
        End Get
        Set(ByVal Value As Boolean)
            mblnDisallowEvents = Value
        End Set
    End Property
    Public ReadOnly Property CurrentRow() As Integer
        Get
            Return mintCurRow
        End Get
    End Property


#End Region
#Region "Control Rendering Subroutines"
    'All major grab and paint processing will be done when Paint event is called
    'Geometary Fit is being processing in the resize event
    Private Sub MarketWatchControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intR_Color, intG_Color, intB_Color As Integer

        intR_Color = -1
        intG_Color = -1
        intB_Color = -1

        Dim objReader As New AppSettingsReader
        Try
            intR_Color = -1
            intG_Color = -1
            intB_Color = -1
            ' The three values are read as strings and converted. Any missing or non-numeric
            ' setting leaves a -1, which keeps the default header text colour. Each value must be
            ' 0 to 255 for CByte.
            intR_Color = CInt(objReader.GetValue("ImageMenuColorR", GetType(String)))
            intG_Color = CInt(objReader.GetValue("ImageMenuColorG", GetType(String)))
            intB_Color = CInt(objReader.GetValue("ImageMenuColorB", GetType(String)))
        Catch ex As Exception
        End Try

        If (intR_Color >= 0 AndAlso intG_Color >= 0 AndAlso intB_Color >= 0) Then
            mobjColumnFGColor = Color.FromArgb(CByte(intR_Color), CByte(intG_Color), CByte(intB_Color))
        End If
        ' A repeated Load only needs a fresh Graphics, because colours, scroll bars and the mutex
        ' already exist.
        If (mblnControlLoaded) Then
            GetGraphics(5)
            mobjGraphics = Me.CreateGraphics()
            ReleaseGraphics(5)
            Exit Sub
        End If

        ' The mutex name is the parent form's caption. Every control whose form has the same
        ' caption shares this lock, even in another process of the same session. ParentForm must
        ' exist when Load runs.
        mobjMutex = New System.Threading.Mutex(False, Me.ParentForm.Text)

        mobjFont = New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Pixel)

        ' Header height is the font height plus mintHeaderSpacing; a 13 px font and the default 20
        ' give 33.
        mlngHeaderHeight = CLng(mobjFont.Height + mintHeaderSpacing)

        If (System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif")) Then
            mobjButtonImage = Image.FromFile(System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif")
        Else
            mobjButtonImage = Nothing
        End If

        GetGraphics(1)
        mobjGraphics = Me.CreateGraphics()
        ReleaseGraphics(1)

        ' Row height is the font height plus the margin, e.g. 13 + 3 = 16. Every conversion
        ' between rows and pixels multiplies or divides by this.
        mintRowHeight = mintRowMargin + mobjFont.Height

        mobjGridBGColor = Brushes.Black
        mobjGridBGPenColor = Pens.Black

        mobjGridFGColor = Brushes.White
        mobjGridFGPenColor = Brushes.White

        mobjCellUpBGColor = Brushes.LightSeaGreen
        mobjCellUpBGPenColor = Pens.Lime

        mobjCellUpFGColor = Brushes.White
        mobjCellUpFGPenColor = Brushes.White
        mobjCellUpFGFontColor = Brushes.Green

        mobjCellDownBGColor = Brushes.Salmon
        mobjCellDownBGPenColor = Pens.Red

        mobjCellDownFGColor = Brushes.White
        mobjCellDownFGPenColor = Brushes.White
        mobjCellDownFGFontColor = Brushes.Red

        mobjCellNochangeBGColor = Brushes.Black
        mobjCellNochangeBGPenColor = Pens.Black

        mobjCellNochangeFGColor = Brushes.White
        mobjCellNochangeFGPenColor = Brushes.White
        mobjCellNoChangeFGFontColor = Brushes.White

        mobjGridRowSelectBGPenColor = Pens.Yellow

        mobjGridLinesPenColor = Pens.WhiteSmoke

        mblnAlternateColors = False
        mobjGridBGAlternateColor1 = Brushes.White
        mobjGridBGAlternateColor2 = Brushes.WhiteSmoke

        ' The fill style is Shared, so this resets it for every instance.
        menmFillStyle = Constant.GridConstants.FillStyleBorder.FillData


        ' The scroll bars are created once here; FillData only sizes, places and shows them.
        mobjHScroll = New HScrollBar
        mobjHScroll.Name = "Horizontal ScrollBar"
        AddHandler mobjHScroll.Scroll, AddressOf HandleHScroll
        mobjHScroll.TabStop() = False
        mobjHScroll.Visible = False
        Me.Controls.Add(mobjHScroll)

        mobjVScroll = New VScrollBar
        mobjVScroll.Name = "Vertical ScrollBar"
        AddHandler mobjVScroll.Scroll, AddressOf HandleVScroll
        mobjVScroll.Visible = False
        Me.Controls.Add(mobjVScroll)

        If (lblScrollPatch.Parent Is Nothing) Then
            Me.Controls.Add(lblScrollPatch)
            lblScrollPatch.Visible = False
        End If

        mblnControlLoaded = True

        Me.Invalidate()
    End Sub


    Private Sub MarketWatchControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim intLastCol As Integer

        ' Letters feed the type-ahead search unless Alt is held. Keys.A to Keys.Z equal the codes
        ' of 'A' to 'Z', so Chr gives the upper-case letter.
        If (IsAlphNumaric(e)) Then
            If Not e.Alt Then
                Call Locatekeyword(CStr(Chr(CInt(e.KeyCode))))
            End If
        ElseIf ((e.KeyCode = Keys.Tab And e.Control) Or (e.KeyCode = Keys.Tab)) Then
            ' Tab moves focus and returns before GridKeyDown is raised.
            Me.ProcessTabKey(True)
            e.Handled = False
            Exit Sub
        Else
            Select Case e.KeyCode

                Case Keys.Escape
                    mblnResize = False
                    Me.Cursor = Cursors.Default
                    mstrSearchKeyPressed = ""


                Case Keys.Home
                    Call OnItemClicked(mintCurRow, 0)

                Case Keys.End
                    Call OnItemClicked(mintCurRow, mobjMWColumns.Length - 1)

                Case Keys.Right
                    ' Right selects the column after the one at the right edge of the view, which
                    ' scrolls it into sight. When the edge column is the last one, the index steps
                    ' back so the +1 lands on it.
                    intLastCol = GetColNoFromPixelPosition(mlngXOffset + mlngAvailableWidth)
                    mintCurCol = GetColNoFromPixelPosition(mobjMWColumns(intLastCol).StartingPosition + mobjMWColumns(intLastCol).Width)
                    If mintCurCol = mobjMWColumns.Length - 1 Then mintCurCol -= 1
                    Call OnItemClicked(mintCurRow, mintCurCol + 1)

                Case Keys.Left
                    ' Left selects the column before the one at the left edge of the view. At
                    ' column 0, OnItemClicked rejects the -1.
                    mintCurCol = GetColNoFromPixelPosition(mlngXOffset)
                    Call OnItemClicked(mintCurRow, mintCurCol - 1)

                Case Keys.Down
                    Call OnItemClicked(mintCurRow + 1, mintCurCol)

                Case Keys.Up
                    Call OnItemClicked(mintCurRow - 1, mintCurCol)

                Case Keys.PageUp
                    ' Page Up and Page Down move by the number of whole visible rows, stopping at
                    ' the first or last row.
                    If (mintCurRow - mintAvailableRows) < 0 Then
                        Call OnItemClicked(0, mintCurCol)
                    Else
                        Call OnItemClicked(mintCurRow - mintAvailableRows, mintCurCol)
                    End If

                Case Keys.PageDown
                    If (mintCurRow + mintAvailableRows) > mobjCellData.Length - 1 Then
                        Call OnItemClicked(mobjCellData.Length - 1, mintCurCol)
                    Else
                        Call OnItemClicked(mintCurRow + mintAvailableRows, mintCurCol)
                    End If

                Case Keys.Delete
                    DeleteRow(mintCurRow)

                Case Else
            End Select
        End If
        RaiseEvent GridKeyDown(Me, e)
    End Sub


    Private Sub MarketWatchControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        Dim intRow As Short
        Dim intCol As Integer

        If (mblnDisallowEvents) Then
            Exit Sub
        End If
        ' While a header resize is pending, a press in the header band finishes it at this X.
        If (mblnResize) Then
            If e.Y < mlngHeaderHeight Then
                OnColumnResize(sender, e)
            End If
        Else
            If Not CheckData() Then Exit Sub

            ' Row index from the mouse Y: (Y + offset − header) / row height, rounded down. With
            ' header 33, row height 16 and offset 32, Y = 70 gives 69 / 16, which is row 4.
            ' OnItemClicked rejects rows outside the data.
            intRow = Math.Floor((e.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight)
            intCol = GetColNoFromPixelPosition(e.X + mlngXOffset)

            If e.Button = System.Windows.Forms.MouseButtons.Left OrElse e.Button = System.Windows.Forms.MouseButtons.Right Then
                OnItemClicked(intRow, intCol)
            End If
            RaiseEvent GridMouseButtonDown(sender, e)
            ' A double click raises its event instead of starting a row drag; a single left press
            ' starts one.
            If e.Clicks = 2 Then
                RaiseEvent GridItemDoubleClicked(intRow, intCol)
            Else
                If e.Button = System.Windows.Forms.MouseButtons.Left Then
                    ' The row index travels as text and is parsed back in the DragDrop handler.
                    ' DoDragDrop does not return until the drag ends.
                    Me.DoDragDrop(intRow.ToString, DragDropEffects.Move)
                End If
            End If
        End If
    End Sub

    Private Sub MarketWatchControl_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub MarketWatchControl_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        Dim intOldPos As Integer
        Dim intNewPos As Integer
        Dim pntMouseLocation As Point
        Dim pntScreen As New Point

        pntScreen.X = e.X
        pntScreen.Y = e.Y
        pntMouseLocation = PointToClient(pntScreen)
        ' The drop point arrives in screen coordinates. It goes through the same row formula as
        ' MouseDown to give the new position.
        If Not Integer.TryParse(CStr(e.Data.GetData(DataFormats.Text)), intOldPos) OrElse intOldPos < 0 OrElse intOldPos > mobjCellData.Length - 1 Then Exit Sub
        intNewPos = CInt(Math.Floor((pntMouseLocation.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight))
        If intNewPos > mobjCellData.Length - 1 Then intNewPos = mobjCellData.Length - 1
        If intNewPos < 0 Then intNewPos = 0
        If Not intOldPos = intNewPos Then
            OnRowShifted(intOldPos, intNewPos)
            DeselectRow(intOldPos)
            SelectRow(intNewPos)
        End If
    End Sub

    Private Sub MarketWatchControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If mblnControlLoaded And (Not mobjCellData Is Nothing) Then
            ReArrangeControl()
            Call SelectRow(mintCurRow)
        End If
    End Sub

    ''' <summary>
    ''' Message number 256 is changed to message 0 before base processing, so the base never handles
    ''' it. No return value is assigned, so the function returns False.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        Select Case msg.Msg
            Case 256
                msg.Msg = 0
        End Select

        MyBase.PreProcessMessage(msg)
    End Function


    Private Sub MarketWatchControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim lngRowCounter As Integer
        Dim lngColCounter As Integer
        Dim intStartRow As Short
        Dim intStartCol As Integer
        Dim intEndRow As Short
        Dim intEndCol As Integer

        If Not mblnControlLoaded Then Exit Sub

        ' An empty clip rectangle has nothing to draw.
        If (e.ClipRectangle.Left = 0 And e.ClipRectangle.Right = 0 And e.ClipRectangle.Top = 0 And e.ClipRectangle.Bottom = 0) Then Exit Sub


        If Not CheckData() Then Exit Sub

        ' Take a Mutex
        GetGraphics(2)
        Me.SuspendLayout()
        ReleaseGraphics(2)
        ' Only the rows and columns touching the clip rectangle are repainted. The start row is
        ' (offset + clip top − header) / row height, rounded down. The end row uses the clip
        ' bottom less the horizontal bar height, rounded up. Both are clamped to the data.
        intStartRow = Math.Floor((mlngYOffset + e.ClipRectangle.Top - mlngHeaderHeight) / mintRowHeight)
        intStartCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left)

        If Not mobjHScroll.Visible Then
            intEndRow = Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
        Else
            intEndRow = Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
        End If
        If Not mobjVScroll.Visible Then
            intEndCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
        Else
            intEndCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
        End If

        If intStartRow < 0 Then intStartRow = 0
        If intStartCol < 0 Then intStartCol = 0
        If intEndRow > mobjMWRows.Length - 1 Then intEndRow = mobjMWRows.Length - 1
        If intEndCol > mobjMWColumns.Length - 1 Then intEndCol = mobjMWColumns.Length - 1

        For lngRowCounter = intStartRow To intEndRow
            For lngColCounter = intStartCol To intEndCol
                Call RePaintCell(lngRowCounter, lngColCounter)
            Next
        Next

        ' The selection is drawn last so the cell borders do not cover it.
        SelectRow(mintCurRow)
        Me.ResumeLayout(True)
    End Sub

    Private Sub ColumnButtonDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' The drag data is the dragged header's text, and the target is the label it is dropped
        ' on. Both become indexes by name, so column names are expected to be unique.
        Dim intOldCol As Integer = GetColumnIndexFromName(e.Data.GetData(DataFormats.Text).ToString())
        Dim intNewCol As Integer = GetColumnIndexFromName(CType(sender, Label).Text)
        If intOldCol < 0 Or intNewCol < 0 Then Exit Sub
        OnColumnShifted(e.Data.GetData(DataFormats.Text).ToString(), CShort(intOldCol), CShort(intNewCol))
    End Sub
    Private Sub ColumnButtonDragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub
    Private Sub ColumnButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ColumnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If (mblnDisallowEvents) Then
            Exit Sub
        End If

        ' MouseMove sets the VSplit cursor within mintCellResizePadding (10 px) of a header's
        ' right edge, and that cursor turns this press into the start of a resize. Otherwise a
        ' single click starts a column drag that carries the header text.
        If Me.Cursor.Equals(Cursors.VSplit) Then
            mblnResize = True
            mlngSourceButton = GetColumnIndexFromName(CType(sender, Label).Text)
        Else

            If e.Clicks = 1 Then
                CType(sender, Label).DoDragDrop(CType(sender, Label).Text, DragDropEffects.Move)
            End If
        End If

    End Sub

    Private Sub ColumnButtonMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnResize Then
            OnColumnResize(sender, e)
            RaiseEvent GridColumnReSized(sender, e)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ColumnButtonMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If (mblnDisallowEvents) Then Exit Sub

        If e.X > CType(sender, Label).Width - mintCellResizePadding Then
            Me.Cursor = Cursors.VSplit
        Else
            If Not mblnResize Then
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    Private Sub HandleHScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim lngCounter As Integer
        Dim lngXAcc As Long

        Try
            If e.Type = ScrollEventType.EndScroll Then

                ' Only EndScroll moves the view. A second EndScroll with an unchanged value
                ' returns early, while the first one still redraws.
                If (mlngXOffset = e.NewValue) And mblnStopHScroll Then
                    Exit Sub
                ElseIf mlngXOffset = e.NewValue Then
                    mblnStopHScroll = True
                Else
                    mblnStopHScroll = False
                End If

                mlngXOffset = e.NewValue
                FillData()
                lngXAcc = 0
                Me.SuspendLayout()
                ' Header labels follow the offset: each label's left is the sum of the earlier
                ' widths minus the offset.
                For lngCounter = 0 To mobjButtons.Length - 1
                    mobjButtons(lngCounter).Left() = lngXAcc - mlngXOffset
                    lngXAcc += mobjMWColumns(lngCounter).Width
                Next
                Me.ResumeLayout(True)
                Me.Focus()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in HandleHScroll : " + ex.Message)

        End Try

    End Sub

    Private Sub HandleVScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim NewValue As Long

        Try

            ' A thumb release arrives as ThumbPosition followed by EndScroll. The flag remembers
            ' the drag so that the EndScroll is sent to the down or up branch by comparing its
            ' value with the current offset.
            If e.Type = ScrollEventType.ThumbPosition Then
                mblnVScrollThumbPosition = True
            End If
            ' Called when 
            ' 1. thumb was relesed,
            ' 2. scroll range is exceeded down
            ' 3. scroll range is exceeded up',
            ' 5. If the user drag the thumb to the min or max pos and release the thumb in 
            '    while already at the min or max

            ' Minor scroll down Scroll, increments the selection by one i.e. SmallChange.
            ' Major scroll down, increments the selection by one  LargeChange.
            If e.Type = ScrollEventType.Last Or e.Type = ScrollEventType.SmallIncrement Or e.Type = ScrollEventType.LargeIncrement Or (mblnVScrollThumbPosition And (e.NewValue > mlngYOffset) And e.Type = ScrollEventType.EndScroll) Then
                ' Rounds the requested offset up to a whole row so the top row is never cut. With
                ' a row height of 16, a value of 37 becomes 48 (three rows). The offset is then
                ' capped at (rows − visible rows) × row height, e.g. (100 − 20) × 16 = 1280, and
                ' becomes 0 when every row already fits.
                NewValue = Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight
                If NewValue > mobjCellData.Length * mintRowHeight - mintAvailableRows * mintRowHeight Then
                    NewValue = mobjCellData.Length * mintRowHeight - mintAvailableRows * mintRowHeight
                    If NewValue < 0 Then
                        NewValue = 0
                    End If
                End If

                ' if not due to scroll term occured due to last Tick of Thumb implicit Scroll event occurs
                If Not mblnVScrollThumbPosition Then
                    ' mblnStopVScroll marks that the bottom end was already reached. The first
                    ' event at the end sets it and snaps to the last full page. A repeat event at
                    ' the same end returns at once, so a scroll that cannot move does not redraw
                    ' the grid again.
                    If ((NewValue + mobjVScroll.LargeChange >= mobjVScroll.Maximum) And mblnStopVScroll) Then
                        Exit Sub
                    ElseIf NewValue + mobjVScroll.LargeChange >= mobjVScroll.Maximum Then
                        mblnStopVScroll = True
                        NewValue = mobjCellData.Length * mintRowHeight - mintAvailableRows * mintRowHeight
                    Else
                        mblnStopVScroll = False
                    End If
                Else        ' Else for Thumb drag moves on VScroll but excess small changes does not occur, because it will sets the existing value as current one.
                    If mblnStopVScroll Then
                        mblnStopVScroll = False
                    End If
                End If
                If mblnVScrollThumbPosition Then
                    mblnVScrollThumbPosition = False
                End If
                mlngYOffset = NewValue
                FillData()
                ' At the bottom, the strip just below the last row is filled with the grid
                ' background so text drawn at an earlier offset does not stay on screen.
                If (mblnStopVScroll Or (mlngYOffset + mobjVScroll.LargeChange >= mobjVScroll.Maximum)) Then        ' Bottom Header Clearing Bug
                    ' We are having the size changing of Header and it's size that is having widht equal to that of grids avaibale width minus the Vscroll's width
                    GetGraphics(12)
                    ' Top of that strip is rows × row height − offset + header height, moved down
                    ' by the selection pen width so the highlight on the last row is not covered.
                    ' With 30 rows of 16, offset 200 and header 33 this is 480 − 200 + 33 = 313,
                    ' plus 1 for a one-pixel pen.
                    Dim bottomRowYPosition As Long = mobjMWRows.Length * mintRowHeight - mlngYOffset + mlngHeaderHeight
                    bottomRowYPosition = CLng(mobjGridRowSelectBGPenColor.Width + bottomRowYPosition)
                    mobjGraphics.FillRectangle(mobjGridBGColor, 0, bottomRowYPosition, mlngAvailableWidth, mintRowHeight)
                    ReleaseGraphics(12)
                End If
            ElseIf e.Type = ScrollEventType.First Or e.Type = ScrollEventType.SmallDecrement Or e.Type = ScrollEventType.LargeDecrement Or (mblnVScrollThumbPosition And (e.NewValue < mlngYOffset) And e.Type = ScrollEventType.EndScroll) Then
                NewValue = Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight
                If NewValue > mobjCellData.Length * mintRowHeight - mintAvailableRows * mintRowHeight Then
                    NewValue = mobjCellData.Length * mintRowHeight - mintAvailableRows * mintRowHeight
                    If NewValue < 0 Then
                        NewValue = 0
                    End If
                End If
                If Not mblnVScrollThumbPosition Then
                    ' Same end-stop rule at the top: the first event at or below Minimum snaps to
                    ' 0, and a repeat one returns without redrawing.
                    If NewValue <= mobjVScroll.Minimum And mblnStopVScroll Then
                        Exit Sub
                    ElseIf NewValue <= mobjVScroll.Minimum Then
                        mblnStopVScroll = True
                        NewValue = 0
                    Else
                        mblnStopVScroll = False
                    End If
                Else        ' If Thumb position Else case 
                    If mblnStopVScroll Then
                        mblnStopVScroll = False
                    End If
                End If
                If mblnVScrollThumbPosition Then
                    mblnVScrollThumbPosition = False
                End If
                mlngYOffset = NewValue
                FillData()
                Exit Sub
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in HandleVScroll : " + ex.Message)
        End Try

    End Sub

    Private Sub ColumnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub



    Private Sub ColumnDblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        OnColumnDblClick(GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub

    Public Function GetColNoFromPixelPosition(ByVal pintXPos As Integer) As Integer
        Dim lngTemp As Integer
        Dim intCounter As Integer

        lngTemp = 0
        ' Returns the first column with a non-zero width whose right edge is at or past the X
        ' position. Widths 60, 0, 80: X = 50 gives 0 and X = 61 gives 2. Zero-width columns are
        ' never returned from inside the loop.
        For intCounter = 0 To mobjMWColumns.GetLength(0) - 1
            lngTemp += mobjMWColumns(intCounter).Width

            If mobjMWColumns(intCounter).Width > 0 Then
                If lngTemp >= pintXPos Then
                    GetColNoFromPixelPosition = intCounter
                    Exit For
                End If
            End If
        Next

        ' Positions past the total width map to the last column, e.g. X = 500 with the widths
        ' above gives 2.
        If lngTemp < pintXPos Then
            GetColNoFromPixelPosition = (mobjMWColumns.GetLength(0) - 1)
        End If

    End Function

    Public Function GetColPixelPositionFromNo(ByVal pintPos As Integer) As Integer
        Return mobjMWColumns(pintPos).StartingPosition
    End Function

    Public Function GetBGColor() As SolidBrush
        Return mobjGridBGColor
    End Function

    ''' <summary>
    ''' With alternate colours on, SetAlternateColor replaces mobjGridBGColor itself with the row's
    ''' colour. Later code that paints with mobjGridBGColor then uses the colour of the last row
    ''' looked up.
    ''' </summary>
    Public Function GetCellBGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As System.Drawing.Brush

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.FitCell
                SetAlternateColor(pintRowPos)
                GetCellBGFillColor = mobjGridBGColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellBGFillColor = mobjCellNochangeBGColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellBGFillColor = mobjCellUpBGColor                   'Color Changes
            Case Constant.GridConstants.CellState.CellDown
                GetCellBGFillColor = mobjCellDownBGColor                 'Color Changes
        End Select

        ' Each Stop flag replaces the state colour with the plain grid colour. StopAllChangeEffect
        ' sets all five flags.
        If mblnStopBGFill Then
            Call SetAlternateColor(pintRowPos)
            GetCellBGFillColor = mobjGridBGColor
        End If

    End Function

    ''' <summary>
    ''' Even rows take colour 1 and odd rows colour 2.
    ''' </summary>
    Private Sub SetAlternateColor(ByVal pintRow As Integer)
        If Not mblnAlternateColors Then Return
        If ((pintRow Mod 2) = 0) Then
            mobjGridBGColor = mobjGridBGAlternateColor1
        Else
            mobjGridBGColor = mobjGridBGAlternateColor2
        End If
    End Sub

    Public Function GetCellFGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As System.Drawing.Brush

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.FitCell
                GetCellFGFillColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGFillColor = mobjCellNochangeFGColor          'Color Changes
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGFillColor = mobjCellUpFGColor                  'Color Changes
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGFillColor = mobjCellDownFGColor                 'Color Changes
        End Select

        If mblnStopFGFill Then
            GetCellFGFillColor = mobjGridFGColor
        End If

    End Function

    Public Function GetCellFGFontColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As System.Drawing.Brush

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.FitCell
                GetCellFGFontColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGFontColor = mobjCellNoChangeFGFontColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGFontColor = mobjCellUpFGFontColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGFontColor = mobjCellDownFGFontColor
        End Select

        If mblnStopFGFont Then
            GetCellFGFontColor = mobjGridFGColor
        End If

    End Function

    Public Function GetCellFGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As System.Drawing.Brush

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.FitCell
                GetCellFGBorderColor = mobjGridFGPenColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGBorderColor = mobjCellNochangeFGPenColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGBorderColor = mobjCellUpFGPenColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGBorderColor = mobjCellDownFGPenColor
        End Select

        If mblnStopFGBorder Then
            GetCellFGBorderColor = mobjGridFGPenColor
        End If
    End Function

    Public Function GetCellBGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As System.Drawing.Pen

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.FitCell
                GetCellBGBorderColor = mobjGridBGPenColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellBGBorderColor = mobjCellNochangeBGPenColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellBGBorderColor = mobjCellUpBGPenColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellBGBorderColor = mobjCellDownBGPenColor
        End Select

        If mblnStopBGBorder Then
            GetCellBGBorderColor = mobjGridBGPenColor
        End If
    End Function

    ''' <summary>
    ''' Draws one cell straight onto the shared Graphics. Returns False when the column has no width
    ''' or the cell is off screen.
    ''' </summary>
    Public Function RePaintCell(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean

        Dim lngColLeftMargin As Integer
        Dim lngCellLeft As Integer
        Dim lngCellTop As Integer
        Dim lngCellWidth As Integer
        Dim lngCellHeight As Integer
        Dim strStringValue As String
        Dim objSizeF As SizeF
        Dim objRectangleF As RectangleF

        ' Read all colors into the memory different variable and take a reference of them
        ' to fill the graphics portion
        lngColLeftMargin = mobjMWColumns(pintCol).StartingPosition
        lngCellWidth = CInt(mobjMWColumns(pintCol).Width)

        ' Zero-width columns and off-screen cells return False before the mutex is taken. A column
        ' counts as visible when the offset falls inside it or its left edge lies within the
        ' visible width.
        If lngCellWidth <= 0 Then
            Return False
        End If

        'Revoke anny Unwanted / NOT necessary cell Painting
        If (((mlngXOffset >= lngColLeftMargin) And (mlngXOffset <= lngColLeftMargin + lngCellWidth)) Or (((lngColLeftMargin >= mlngXOffset) And lngColLeftMargin <= mlngXOffset + mlngAvailableWidth))) Then
        Else
            Return False
        End If
        ' Same test for rows: the offset falls inside the row, or the row's top lies within the
        ' visible height.
        If (((mlngYOffset >= (pintRow * mintRowHeight)) And (mlngYOffset <= (pintRow * mintRowHeight + mintRowHeight))) Or (((pintRow * mintRowHeight >= mlngYOffset) And pintRow * mintRowHeight <= mlngYOffset + mlngAvailableHeight))) Then
        Else
            Return False
        End If

        GetGraphics(3)
        strStringValue = mobjCellData(pintRow)(pintCol).Value()
        objSizeF = mobjGraphics.MeasureString(strStringValue, mobjFont)
        'string width is grater than column if so there it is rendred upto the column end 
        If objSizeF.Width >= lngCellWidth Then
            ' Text as wide as the column or wider is always left-aligned so its start stays
            ' visible. DrawString lays it out in a rectangle of the column's width.
            lngCellLeft = CInt(GetColPixelPositionFromNo(pintCol) - mlngXOffset) + mintCellLeftPadding
        Else
            Select Case mobjMWColumns(pintCol).Alignment
                Case Constant.GridConstants.TextAlignment.AlignLeft
                    lngCellLeft = CInt(GetColPixelPositionFromNo(pintCol) - mlngXOffset) + mintCellLeftPadding
                Case Constant.GridConstants.TextAlignment.AlignCenter
                    ' Centre is start + ceil(width / 2) − floor(text / 2), so width 80 and text 30
                    ' give start + 25. Right is start + width − text − right padding, so the same
                    ' values give start + 49.
                    lngCellLeft = CInt(GetColPixelPositionFromNo(pintCol) - mlngXOffset + (Math.Ceiling(lngCellWidth / 2) - Math.Floor((objSizeF.Width / 2))))
                Case Constant.GridConstants.TextAlignment.AlignRight
                    lngCellLeft = (GetColPixelPositionFromNo(pintCol) - mlngXOffset + (lngCellWidth - objSizeF.Width)) - mintCellRightPadding
            End Select
        End If

        lngCellTop = CInt(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight)
        lngCellHeight = mintRowHeight

        objRectangleF = New RectangleF(CSng(lngCellLeft), CSng(lngCellTop), CSng(lngCellWidth), CSng(lngCellHeight))
        ' FillData fills the cell with the state background and writes in the state foreground
        ' colour. BorderData keeps the grid background and shows the state only through the font
        ' colour.
        Select Case menmFillStyle
            Case Constant.GridConstants.FillStyleBorder.FillData
                mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), GetColPixelPositionFromNo(pintCol) - (mlngXOffset), lngCellTop, lngCellWidth, lngCellHeight)
                mobjGraphics.DrawString(strStringValue, mobjFont, GetCellFGFillColor(pintRow, pintCol), objRectangleF)
            Case Constant.GridConstants.FillStyleBorder.BorderData
                mobjGraphics.FillRectangle(mobjGridBGColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop, lngCellWidth, lngCellHeight)
                mobjGraphics.DrawString(strStringValue, mobjFont, GetCellFGFontColor(pintRow, pintCol), objRectangleF)
        End Select

        'Cell Bounding Border is being Set to  Draw
        mobjGraphics.DrawRectangle(mobjGridLinesPenColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop, lngCellWidth, lngCellHeight)
        ' Each cell of the selected row redraws that row's top and bottom lines. The rows directly
        ' above and below redraw the line they share with it, so repainting a neighbour does not
        ' cover the highlight.
        If pintRow = mintCurRow Then
            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop, GetColPixelPositionFromNo(pintCol) - mlngXOffset + lngCellWidth, lngCellTop)
            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop + lngCellHeight, GetColPixelPositionFromNo(pintCol) - mlngXOffset + lngCellWidth, lngCellTop + lngCellHeight)
        Else
            If pintRow + 1 = mintCurRow Then
                mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop + lngCellHeight, GetColPixelPositionFromNo(pintCol) - mlngXOffset + lngCellWidth, lngCellTop + lngCellHeight)
            End If
            If pintRow - 1 = mintCurRow Then
                mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, GetColPixelPositionFromNo(pintCol) - mlngXOffset, lngCellTop, GetColPixelPositionFromNo(pintCol) - mlngXOffset + lngCellWidth, lngCellTop)
            End If

        End If
        ' Have got the grahics, Draw on it & Release it
        ReleaseGraphics(3)
        Return True
    End Function

    ''' <summary>
    ''' Repaints each cell of the row; RePaintCell skips the off-screen ones.
    ''' </summary>
    Public Function RePaintRow(ByVal pintrow As Integer) As Integer
        Dim lngCounter As Integer
        For lngCounter = 0 To mobjCellData(pintrow).Length - 1
            RePaintCell(pintrow, lngCounter)
        Next
    End Function

#End Region

#Region "User Properties of the control"

    ''' <summary>
    ''' Setting this writes all five Stop flags. Reading it returns only its own flag, which the
    ''' individual Stop properties do not change.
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
    Public Property StopBackGroundFill() As Boolean        'Color name is : StopBackGroundFill
        Get
            Return mblnStopBGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGFill = Value
        End Set
    End Property
    Public Property StopForeGroundFill() As Boolean        'Color name is : StopForeGroundFill
        Get
            Return mblnStopFGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFill = Value
        End Set
    End Property
    Public Property StopForeGroundFontFill() As Boolean        'Color name is : StopForeGroundFontFill
        Get
            Return mblnStopFGFont
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFont = Value
        End Set
    End Property
    Public Property StopForeGroundBorederFill() As Boolean        'Color name is : StopForeGroundBorederFill
        Get
            Return mblnStopFGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGBorder = Value
        End Set
    End Property
    Public Property StopBackGroundBorderFill() As Boolean        'Color name is : StopBackGroundBorderFill
        Get
            Return mblnStopBGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGBorder = Value
        End Set
    End Property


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
    ''' Sets the brush and the border pen together so background fills and background borders keep
    ''' the same colour.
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
    Public WriteOnly Property RowSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridRowSelectBGPenColor = New Pen(Value)
        End Set
    End Property
    Public WriteOnly Property GridLinesColor() As Color
        Set(ByVal Value As Color)
            mobjGridLinesPenColor = New Pen(Value)
        End Set
    End Property
    Public WriteOnly Property AlternateColor() As Boolean
        'Set if alternate color is on.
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

    Public Property ColumnHeaderSpacing() As Integer
        Get
            Return mintHeaderSpacing
        End Get
        Set(ByVal Value As Integer)
            mintHeaderSpacing = Value
        End Set
    End Property


    Public WriteOnly Property ColumnHeaderBGColor() As Color
        Set(ByVal Value As Color)
            mobjColumnBGColor = Value
        End Set
    End Property
    Public WriteOnly Property ColumnHeaderFGColor() As Color
        Set(ByVal Value As Color)
            mobjColumnFGColor = Value
        End Set
    End Property
    ''' <summary>
    ''' True shows the header image when ColumnHeader.gif was found, and the header colour
    ''' otherwise. False uses the header colours. ChangeColumnHeaderColors takes the opposite
    ''' meaning, hence the Not.
    ''' </summary>
    Public Property ColumnHeaderImage() As Boolean
        Set(ByVal pblnSetclear As Boolean)
            mblnColumnHeaderImage = pblnSetclear
            ChangeColumnHeaderColors(Not pblnSetclear)
        End Set
        Get
            Return mblnColumnHeaderImage
        End Get
    End Property

    Private Sub ChangeColumnHeaderColors(ByVal pblnColor As Boolean)
        If mobjButtons Is Nothing Then Exit Sub
        If mobjButtons.Length > 0 Then
            Dim intCtr As Integer

            For intCtr = 0 To mobjButtons.Length - 1
                If pblnColor Then
                    mobjButtons(intCtr).BackgroundImage = Nothing
                    mobjButtons(intCtr).BackColor = mobjColumnBGColor
                    mobjButtons(intCtr).ForeColor = mobjColumnFGColor
                Else
                    If mblnColumnHeaderImage Then
                        If Not (mobjButtonImage Is Nothing) Then
                            mobjButtons(intCtr).BackgroundImage = mobjButtonImage
                        Else
                            mobjButtons(intCtr).BackColor = mobjColumnBGColor
                        End If
                    Else
                        mobjButtons(intCtr).BackColor = mobjColumnBGColor
                        mobjButtons(intCtr).ForeColor = mobjColumnFGColor
                    End If
                End If
            Next
        End If
    End Sub


#End Region

#Region "Set Data and get Data to and from the control"

    ''' <summary>
    ''' Only the array reference is kept, so the caller and the control share the same MWColumn
    ''' objects. mblnFirstTime makes the next FillData work out the scroll bars again for the new
    ''' columns.
    ''' </summary>
    Public Sub SetColumns(ByRef pobjMWColumns() As MWColumn)
        mobjMWColumns = pobjMWColumns
        mblnFirstTime = True
    End Sub
    ''' <summary>
    ''' Shared: the fill style applies to every MarketWatchControl in the process, and each first
    ''' Load sets it back to FillData.
    ''' </summary>
    Public Shared Property FillStyle() As Constant.GridConstants.FillStyleBorder
        Get
            Return menmFillStyle
        End Get
        Set(ByVal Value As Constant.GridConstants.FillStyleBorder)
            menmFillStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the array reference only; nothing is redrawn until FillData or ShowMW runs. Painting
    ''' indexes cells by column number, so every row should hold one cell per column.
    ''' </summary>
    Public Property SetData() As MWData()()
        Get
            SetData = mobjCellData
        End Get
        Set(ByVal Value As MWData()())
            mobjCellData = Value
        End Set
    End Property


    Public Property SetRows() As MWRow()
        Get
            SetRows = mobjMWRows
        End Get
        Set(ByVal pobjMWRows() As MWRow)
            mobjMWRows = pobjMWRows
        End Set
    End Property


    Public Property GridFont() As Font
        Get
            GridFont = mobjFont
        End Get
        Set(ByVal Value As Font)
            mobjFont = Value
            ' Row and header heights follow the new font, and every child Label gets the font and
            ' the header height. The visible row count assumes the horizontal bar is shown.
            mintRowHeight = CInt(mintRowMargin + mobjFont.Height)
            mlngHeaderHeight = mobjFont.Height + mintHeaderSpacing
            Dim objControl As Object
            For Each objControl In Me.Controls
                If (objControl.GetType Is GetType(Label)) Then
                    objControl.Font = mobjFont
                    objControl.Height = mlngHeaderHeight
                End If
            Next
            mintAvailableRows = Math.Floor(((Me.Height) - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
        End Set
    End Property

    Public Sub SetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer, ByVal NewValue As String, Optional ByVal Key As String = "", Optional ByVal pblnChangeColor As Boolean = True)

        ' When a key is given, the row number is ignored, and an unknown key changes nothing. With
        ' pblnChangeColor False the cell is forced to the NoChange state; otherwise the state
        ' already in the cell is kept.
        If Key <> "" Then 'If key is given then row data will be
            'extracted by
            Dim intRowNo As Integer
            intRowNo = GetRowPositionOfKey(Key)
            If intRowNo <> -1 Then
                mobjCellData(intRowNo)(pintCol).Value = NewValue
                If pblnChangeColor = False Then
                    mobjCellData(intRowNo)(pintCol).State = Constant.GridConstants.CellState.CellNochange
                End If
                RePaintCell(intRowNo, pintCol)
            End If
        Else
            mobjCellData(pintRow)(pintCol).Value = NewValue
            If pblnChangeColor = False Then
                mobjCellData(pintRow)(pintCol).State = Constant.GridConstants.CellState.CellNochange
            End If
            Call RePaintCell(pintRow, pintCol)
        End If
    End Sub

    Public ReadOnly Property ColumnHeaders() As MWColumn()
        Get
            Return mobjMWColumns
        End Get
    End Property

    Public Function GetColumnInfo(ByVal pintCol As Integer) As MWColumn
        GetColumnInfo = mobjMWColumns(pintCol)
    End Function
    Public Function GetRowInfo(ByVal pintRow As Integer) As MWRow
        GetRowInfo = mobjMWRows(pintRow)
    End Function


    Public Function GetRowPositionOfKey(ByVal Key As String) As Integer
        Dim intCount As Integer

        If mobjMWRows Is Nothing Then
            Return -1
        End If

        For intCount = 0 To mobjMWRows.Length - 1
            ' Keys match without regard to case, and the first match wins.
            If mobjMWRows(intCount).Key.ToUpper = Key.ToUpper Then
                Return intCount
            End If
        Next
        Return -1
    End Function

    Public Function GetSelectedKey() As String
        Try
            GetSelectedKey = mobjCellData(mintCurRow)(0).Value
        Catch ex As System.IndexOutOfRangeException
            ' Any current row outside the data, including an empty grid, returns "-1".
            GetSelectedKey = "-1"
        End Try
    End Function
    Public ReadOnly Property MaxRow() As Integer
        Get
            Try
                If mobjMWRows Is Nothing Then
                    Return 0
                End If

                Return mobjMWRows.Length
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
                End If

                Return mobjMWColumns.Length
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property
    Public Function GetColumnIndexFromName(ByVal pstrName As String) As Integer
        If (pstrName Is Nothing) Then Return -1
        Dim intCount As Integer
        For intCount = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(intCount).Name.ToUpper = pstrName.ToUpper Then
                Return intCount
            End If
        Next

        Return -1
    End Function

    Public Function GetColumnIndexFromBroadcastPosition(ByVal pintBroadcastPosition As Integer, Optional ByVal pintExchange As Integer = -1) As Integer
        ' Returns a index of the columnwith matching column name.
        ' if there are more that one column from same exchange, it returns the column index of the fist column with pintExchange.
        ' If a) pintExchange is not a provided method will not give preference to find proper exchange.
        '    b) data is not declared yet with required pintExchange, control will cycle through entire column serch and will keep index of first column with no exchange 
        '       spedified. If it is found will wreturn that otherwise will return it's first found index -1.
        Dim intFirstOccrence As Integer = -1
        Dim intCount As Integer
        ' Position is compared first, and the exchange is compared as text. A column with the
        ' right exchange returns at once, and so does any match when no exchange is given.
        ' Otherwise the index kept is the last column with that position, or -1 when none has it.
        For intCount = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(intCount).Position = pintBroadcastPosition Then           ' Try to avoid multiple data clubbing kind of Bug.
                If pintExchange = -1 Then Return intCount
                If pintExchange.ToString = mobjMWColumns(intCount).mstrExchange.ToString Then Return intCount
                If pintExchange.ToString = mobjMWColumns(intCount).mstrExchange.ToString Then Return intCount
                intFirstOccrence = intCount
            End If
        Next
        ' If two column are same not adding the later for geting the errors so returning the First found index
        ' intFirstOccrence = -1 indicates no exchange or broadcase pos is matching 
        Return intFirstOccrence
    End Function
    Public Function GetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer) As String
        Return mobjCellData(pintRow)(pintCol).Value
    End Function
    Public Property SearchColumn() As String
        Get
            Return mstrSearchColumnName
        End Get
        Set(ByVal ColName As String)
            mstrSearchColumnName = ColName
        End Set
    End Property

#End Region
#Region "User Event processing functions  "

    Private Sub OnItemClicked(ByVal pintRow As Integer, ByVal pintCol As Integer)
        Dim intOldRow As Integer

        ' Out-of-range rows and columns are ignored. This is what turns Up on the first row, Down
        ' on the last row and clicks below the data into no-ops.
        If ((pintRow > mobjCellData.Length - 1) Or (pintRow < 0)) Then Exit Sub
        If ((pintCol > mobjMWColumns.Length - 1) Or (pintCol < 0)) Then Exit Sub

        intOldRow = mintCurRow

        ' Both scroll helpers compare the target with the still-old mintCurRow and mintCurCol, so
        ' they must run before mintCurCol and SelectRow update them. SelectRow then draws at the
        ' new offset.
        VerticalScrollMovement(pintRow)
        HorizontalScrollMovement(pintCol)

        mintCurCol = pintCol
        DeselectRow(intOldRow)
        Call SelectRow(pintRow)

        RaiseEvent GridItemClicked(pintRow, pintCol)
        Me.Focus()
    End Sub

    Private Sub OnColumnResize(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intSrcColNo As Integer
        Dim intDestColNo As Integer
        Dim intTemp As Integer
        Dim intNewWidth As Integer
        Dim intDeltaWidth As Integer

        intSrcColNo = 0
        intDestColNo = 0
        If sender.GetType.ToString = "System.Windows.Forms.Label" Then
            Dim lblButton As Label
            lblButton = CType(sender, Label)
            intSrcColNo = mlngSourceButton
            intDestColNo = GetColumnIndexFromName(lblButton.Text)
            ' A release over a header left of the source column is ignored.
            If intSrcColNo > intDestColNo Then
                Exit Sub
            End If
            ' Width runs from the source column's start to the mouse, whose X is measured inside
            ' the label under it. A source starting at 100 and a release over a column starting at
            ' 180 at X = 30 give 110. Widths of 40 or less become 40.
            intNewWidth = mobjMWColumns(intDestColNo).StartingPosition - mobjMWColumns(intSrcColNo).StartingPosition + e.X
            If intNewWidth <= MINIMUM_HEADER_WIDTH Then intNewWidth = MINIMUM_HEADER_WIDTH
            ' Only a shrink is recorded, so the strip freed to the right of the last column can be
            ' cleared after the redraw.
            If intNewWidth < mobjMWColumns(intSrcColNo).Width Then
                intDeltaWidth = CInt(mobjMWColumns(intSrcColNo).Width - intNewWidth)
            End If
            mobjMWColumns(intSrcColNo).Width = intNewWidth
        Else
            intSrcColNo = mlngSourceButton
            ' Release in the control's header band: the terms reduce to e.X − source start.
            mobjMWColumns(intSrcColNo).Width = mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition - mobjMWColumns(intSrcColNo).StartingPosition + (e.X - mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition)
        End If
        FillHeader()
        ReArrangeControl()
        ' Carry out the change with required cell movements( Position changes) -> Adust the other cells.. Structure
        If intDeltaWidth > 0 Then
            intTemp = CInt(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width)
            If intTemp < mlngXOffset + mlngAvailableWidth Then
                GetGraphics(13)
                ' Clears from the new end of the columns, one pixel wider than the shrink so the
                ' old border line goes too.
                mobjGraphics.FillRectangle(mobjGridBGColor, intTemp, mlngHeaderHeight, intDeltaWidth + 1, mlngAvailableHeight)
                ReleaseGraphics(13)
            End If
        End If
        Me.Cursor = Cursors.Default
        mblnResize = False
    End Sub

    Public Function DeleteRow(Optional ByVal pintRow As Integer = -1) As String
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intCount As Integer

        ' -1 or less means the current row.
        If pintRow <= -1 Then pintRow = mintCurRow

        If mobjMWRows.Length <= 0 Then
            MessageBox.Show(" No records for Delete ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return "-1"
        End If

        ' The return value is the first column's text of the deleted row.
        DeleteRow = mobjCellData(pintRow)(0).Value
        intCount = mobjMWRows.Length - 2

        If Not (mobjCellData(pintRow) Is Nothing) Then
            ' Every later row moves up by one, then both arrays lose their last slot. Deleting row
            ' 2 of 5 moves rows 3 and 4 to 2 and 3.
            For intRow = pintRow To intCount
                For intCol = 0 To mobjMWColumns.GetLength(0) - 1
                    mobjCellData(intRow)(intCol) = mobjCellData(CInt(intRow + 1))(intCol)
                Next
                mobjMWRows(intRow) = mobjMWRows(CInt(intRow + 1))
            Next
            ReDim Preserve mobjCellData(mobjCellData.Length - 2)
            ReDim Preserve mobjMWRows(mobjMWRows.Length - 2)

            If mobjMWRows.Length > 0 Then
                ' When the last row was deleted, the selection moves to the new last row.
                ' Otherwise it stays on the same index, which now holds the next row.
                If mobjCellData.Length = pintRow Then
                    mintCurRow = pintRow - 1
                Else
                    mintCurRow = pintRow
                End If
            End If
        End If

        mblnFirstTime = True
        FillData()

        ' Clears a band below the remaining rows so the removed row's text does not stay on
        ' screen.
        If mobjMWRows.Length * mintRowHeight - mlngYOffset < mlngYOffset + mlngAvailableHeight Then
            mobjGraphics.FillRectangle(mobjGridBGColor, 0, (mobjMWRows.Length + 2) * mintRowHeight - mlngYOffset, mlngAvailableWidth, mintRowHeight + 2)
        End If
        SelectRow(mintCurRow)

    End Function


    Public Function AddRow(ByVal pstrKey As String, ByVal parrValue() As String, Optional ByVal pblnFocusOnRowAdded As Boolean = False) As Boolean
        Dim intCol As Integer

        ' ReDim Preserve to the current Length adds one slot, because VB array bounds are upper
        ' indexes.
        ReDim Preserve mobjCellData(mobjCellData.Length)        ' Creates the Space for New Added Rows Data
        ReDim Preserve mobjMWRows(mobjMWRows.Length)        ' Creates the Space for New Added Rows Data

        ' The new row has one cell per column. parrValue fills the cells in column order, and each
        ' cell takes its column's data type. Painting reads every cell, so parrValue should cover
        ' every column and hold no more entries than there are columns.
        Dim arrLoopCounter(MaxCol - 1) As MWData
        mobjCellData(MaxRow - 1) = arrLoopCounter
        For intCol = 0 To parrValue.Length - 1
            mobjCellData(mobjCellData.Length - 1)(intCol) = New MWData(parrValue(intCol), Constant.GridConstants.DataType.IsString)
            mobjCellData(mobjCellData.Length - 1)(intCol).Type = mobjMWColumns(intCol).Type
        Next
        mobjMWRows(mobjMWRows.Length - 1) = New MWRow
        mobjMWRows(mobjMWRows.Length - 1).Key = pstrKey
        ' The new row starts at the bottom and is then moved just after the current row, or onto
        ' the current row's index when pblnFocusOnRowAdded is True. It is drawn in place when its
        ' index already equals that target, as with the first row added to an empty grid while
        ' row 0 is current.
        mblnFirstTime = True
        ' If row added at the bottom, normal redraw done to increase the performance.
        If mobjCellData.Length - 1 = mintCurRow OrElse (Not pblnFocusOnRowAdded AndAlso mobjCellData.Length - 2 = mintCurRow) Then
            FillData()
        Else
            If pblnFocusOnRowAdded Then
                OnRowShifted(mobjCellData.Length - 1, mintCurRow)
            Else
                OnRowShifted(mobjCellData.Length - 1, mintCurRow + 1)
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Draws the highlight across the full width of all columns at the row's on-screen top, then
    ''' records the row as current. It draws even when the row is off screen or past the data.
    ''' </summary>
    Private Sub SelectRow(ByVal pintRow As Integer)
        ' Take Graphic object
        GetGraphics(4)
        ' Draw the rectangle with respective Row thickness & Animation effect color
        mobjGraphics.DrawRectangle(mobjGridRowSelectBGPenColor, 0, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, mintRowHeight)
        ' Release Graphic Object
        ReleaseGraphics(4)
        mintCurRow = pintRow
    End Sub

    ''' <summary>
    ''' Redraws the outline in the grid-line colour over the old highlight. The extra line covers
    ''' the right-hand edge.
    ''' </summary>
    Private Sub DeselectRow(ByVal pintRow As Integer)
        ' Take Graphic object
        GetGraphics(6)
        ' Draw the rectangle with respective Row thickness & Animation effect color
        mobjGraphics.DrawRectangle(mobjGridLinesPenColor, 0, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, mintRowHeight)
        mobjGraphics.DrawLine(mobjGridLinesPenColor, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight + mintRowHeight)

        ReleaseGraphics(6)
    End Sub

    Private Function VerticalScrollMovement(ByVal pintRow As Integer) As Boolean
        Dim lngNewPosition As Integer

        ' Moving down scrolls only if the bottom of the target row is past the visible height. A
        ' one-row step scrolls by one row, and a longer jump puts the target on the last visible
        ' line. With row height 16 and 20 visible rows, a jump to row 50 gives 16 × (50 − 19) =
        ' 496, which shows rows 31 to 50.
        If pintRow > mintCurRow Then
            If ((pintRow + 1) * mintRowHeight - mlngYOffset) > mlngAvailableHeight Then
                If Math.Abs(pintRow - mintCurRow) = 1 Then                          ' If scroll required only 1 row 
                    lngNewPosition = mlngYOffset + mintRowHeight * (pintRow - mintCurRow)
                    If lngNewPosition < 0 Then lngNewPosition = 0
                    If lngNewPosition > mobjVScroll.Maximum Then lngNewPosition = mobjVScroll.Maximum
                    mobjVScroll.Value() = lngNewPosition
                Else
                    lngNewPosition = mintRowHeight * (pintRow - (mintAvailableRows - 1))
                    If lngNewPosition > mobjVScroll.Maximum Then lngNewPosition = mobjVScroll.Maximum
                    mobjVScroll.Value() = lngNewPosition
                End If
                ' The new value goes through HandleVScroll so the same rounding, clamping and
                ' end-stop rules apply as for scroll-bar input.
                HandleVScroll(Me, New ScrollEventArgs(System.Windows.Forms.ScrollEventType.LargeIncrement, mobjVScroll.Value))
                Return True
            Else
                ' No scroll is needed, so the end-stop flag is cleared and the next scroll at an
                ' end is handled again.
                mblnStopVScroll = False
            End If
        Else
            ' Moving up scrolls only when the target's top is above the view. A longer jump puts
            ' the target on the first visible line.
            If (pintRow * mintRowHeight - mlngYOffset) < 0 Then

                If Math.Abs(pintRow - mintCurRow) = 1 Then                  ' if jump to next row or previous row occurs for Vscroll
                    lngNewPosition = mlngYOffset - mintRowHeight * (mintCurRow - pintRow)
                    If lngNewPosition < mobjVScroll.Minimum Then lngNewPosition = mobjVScroll.Minimum
                    If lngNewPosition > mobjVScroll.Maximum Then lngNewPosition = mobjVScroll.Maximum
                    mobjVScroll.Value() = lngNewPosition
                Else
                    mobjVScroll.Value = mintRowHeight * ((pintRow))
                End If
                HandleVScroll(Me, New ScrollEventArgs(System.Windows.Forms.ScrollEventType.LargeDecrement, mobjVScroll.Value))
                Return True
            Else
                mblnStopVScroll = False
            End If
        End If
        Return False
    End Function

    Private Function HorizontalScrollMovement(ByVal pintCol As Integer) As Boolean
        Dim lngNewPosition As Integer
        If pintCol > mintCurCol Then
            If (mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngXOffset) > mlngAvailableWidth Then
                ' Moving right lines up the target's right edge with the view's right edge. Moving
                ' left lines up its left edge with the view's left edge.
                lngNewPosition = mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngAvailableWidth
                If lngNewPosition > mobjHScroll.Maximum Then lngNewPosition = mobjHScroll.Maximum
                mobjHScroll.Value = lngNewPosition
                HandleHScroll(Me, New ScrollEventArgs(System.Windows.Forms.ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If
        Else
            If (mobjMWColumns(pintCol).StartingPosition - mlngXOffset) < 0 Then
                lngNewPosition = mobjMWColumns(pintCol).StartingPosition
                If lngNewPosition < 0 Then lngNewPosition = mobjHScroll.Minimum
                mobjHScroll.Value() = lngNewPosition
                HandleHScroll(Me, New ScrollEventArgs(System.Windows.Forms.ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' A new Graphics is taken for the new size. Both bars are hidden and mblnFirstTime is set, so
    ''' FillData works out the bars and the visible area again.
    ''' </summary>
    Private Sub ReArrangeControl()

        GetGraphics(11)
        If Not mobjGraphics Is Nothing Then mobjGraphics.Dispose()
        mobjGraphics = Me.CreateGraphics()
        ReleaseGraphics(11)

        mobjHScroll.Visible = False
        mobjVScroll.Visible = False
        mblnFirstTime = True
        FillData()
    End Sub

    ''' <summary>
    ''' Every GetGraphics must be paired with ReleaseGraphics on the same thread, since only the
    ''' owning thread can release a mutex. A thread that already owns it can enter again, so nested
    ''' calls on the UI thread do not block. mintMutexCount holds the current depth.
    ''' </summary>
    Private Sub GetGraphics(ByVal pintLocation As Integer)
        mobjMutex.WaitOne()
        mintMutexCount += 1
    End Sub

    Private Sub ReleaseGraphics(ByVal pintLocation As Integer)
        mintMutexCount -= 1
        mobjMutex.ReleaseMutex()
    End Sub


    ''' <summary>
    ''' Moves a row's data, raises GridRowShifted, and moves the highlight to the new position.
    ''' </summary>
    Public Sub MoveRow(ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer)
        If (pintOldPosition <> pintNewPosition) Then
            OnRowShifted(pintOldPosition, pintNewPosition)
            DeselectRow(pintOldPosition)
            SelectRow(pintNewPosition)
        End If
    End Sub

    Private Sub OnRowShifted(ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer)
        ShuffleRows(CShort(pintOldPosition), CShort(pintNewPosition))
        ' The key is read after ShuffleRows at the new position, so it is the key of the moved
        ' row.
        RaiseEvent GridRowShifted(mobjMWRows(pintNewPosition).Key, pintOldPosition, pintNewPosition)
    End Sub

    ''' <summary>
    ''' Positions are Short, so CShort in OnRowShifted throws OverflowException for row indexes
    ''' above 32767.
    ''' </summary>
    Private Sub ShuffleRows(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        Dim intColCounter As Integer
        Dim intRowCounter As Integer
        Dim objMWRowTemp As MWRow
        Dim objMWRowTempTemp As MWRow
        Dim objTempAry(MaxCol - 1) As MWData
        Dim objTempAryTemp(MaxCol - 1) As MWData

        'Exchange the data
        If pintNewPosition = pintOldPosition Then Exit Sub

        ' Moves one row and shifts the rows in between by one. Old 5, new 2: row 5 goes to 2, and
        ' rows 2, 3, 4 move to 3, 4, 5. Old 2, new 5: row 2 goes to 5, and rows 3, 4, 5 move to 2,
        ' 3, 4. Cell arrays and MWRow entries move together, so each key stays with its cells.
        If pintNewPosition < pintOldPosition Then
            For intColCounter = 0 To MaxCol - 1
                objTempAry(intColCounter) = New MWData
                objTempAry(intColCounter) = mobjCellData(pintNewPosition)(intColCounter)
                mobjCellData(pintNewPosition)(intColCounter) = mobjCellData(pintOldPosition)(intColCounter)
            Next
            objMWRowTemp = mobjMWRows(pintNewPosition)
            mobjMWRows(pintNewPosition) = mobjMWRows(pintOldPosition)

            ' Clone copies the saved references, so the next pass can overwrite objTempAry without
            ' changing what it writes. Each pass stores the row it overwrites and writes the row
            ' saved on the previous pass.
            objTempAryTemp = CType(objTempAry.Clone, MWData())
            objMWRowTempTemp = objMWRowTemp

            For intRowCounter = pintNewPosition + 1 To pintOldPosition
                For intColCounter = 0 To MaxCol - 1
                    If intRowCounter < MaxRow Then
                        objTempAry(intColCounter) = mobjCellData(intRowCounter)(intColCounter)
                    End If
                    mobjCellData(intRowCounter)(intColCounter) = objTempAryTemp(intColCounter)
                Next
                If intRowCounter < MaxRow Then
                    objMWRowTemp = mobjMWRows(intRowCounter)
                End If
                mobjMWRows(intRowCounter) = objMWRowTempTemp
                objTempAryTemp = CType(objTempAry.Clone, MWData())
                objMWRowTempTemp = objMWRowTemp
            Next
        Else
            For intColCounter = 0 To MaxCol - 1
                objTempAry(intColCounter) = New MWData
                objTempAry(intColCounter) = mobjCellData(pintNewPosition)(intColCounter)
                mobjCellData(pintNewPosition)(intColCounter) = mobjCellData(pintOldPosition)(intColCounter)
            Next
            objMWRowTemp = mobjMWRows(pintNewPosition)
            mobjMWRows(pintNewPosition) = mobjMWRows(pintOldPosition)

            objTempAryTemp = CType(objTempAry.Clone, MWData())
            objMWRowTempTemp = objMWRowTemp

            For intRowCounter = pintNewPosition - 1 To pintOldPosition Step -1
                For intColCounter = 0 To MaxCol - 1
                    If intRowCounter < MaxRow Then
                        objTempAry(intColCounter) = mobjCellData(intRowCounter)(intColCounter)
                    End If
                    mobjCellData(intRowCounter)(intColCounter) = objTempAryTemp(intColCounter)
                Next
                If intRowCounter < MaxRow Then
                    objMWRowTemp = mobjMWRows(intRowCounter)
                End If
                mobjMWRows(intRowCounter) = objMWRowTempTemp
                objTempAryTemp = CType(objTempAry.Clone, MWData())
                objMWRowTempTemp = objMWRowTemp
            Next
        End If
        FillData()
    End Sub


    Private Sub OnColumnShifted(ByVal pstrColName As String, ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        ShuffleColumns(pintOldPosition, pintNewPosition)
        RaiseEvent GridColumnShifted(pstrColName, pintOldPosition, pintNewPosition)
    End Sub


    Private Sub ShuffleColumns(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)

        Dim Delta As Integer
        Dim objCol As MWColumn
        Dim objMWData As MWData
        Dim intArrayCount As Integer
        Dim intPosCount As Integer

        'Exchange the data
        If pintNewPosition = pintOldPosition Then Exit Sub

        If pintNewPosition < pintOldPosition Then
            Delta = -1
        Else
            Delta = 1
        End If

        ' Moves a column in every row and shifts the columns in between one place toward the old
        ' position. Old 4, new 1: column 4 goes to 1, and columns 1, 2, 3 move to 2, 3, 4. Cells
        ' and column definitions are copied through their copy constructors.
        For intArrayCount = 0 To mobjCellData.Length - 1
            objMWData = New MWData(mobjCellData(intArrayCount)(pintOldPosition))
            For intPosCount = pintOldPosition To pintNewPosition - Delta Step Delta
                mobjCellData(intArrayCount)(intPosCount) = New MWData(mobjCellData(intArrayCount)(intPosCount + Delta))
            Next
            mobjCellData(intArrayCount)(pintNewPosition) = objMWData
        Next

        objCol = New MWColumn(mobjMWColumns(pintOldPosition))
        For intArrayCount = pintOldPosition To pintNewPosition - Delta Step Delta
            mobjMWColumns(intArrayCount) = New MWColumn(mobjMWColumns(intArrayCount + Delta))
        Next
        mobjMWColumns(pintNewPosition) = objCol

        If pintNewPosition < pintOldPosition Then
            mobjMWColumns(pintOldPosition).StartingPosition = mobjMWColumns(pintNewPosition + 1).StartingPosition
            For intPosCount = pintNewPosition + 1 To pintOldPosition
                mobjMWColumns(intPosCount).StartingPosition = mobjMWColumns(intPosCount - 1).StartingPosition + mobjMWColumns(intPosCount - 1).Width
            Next
        Else
            mobjMWColumns(pintOldPosition).StartingPosition = mobjMWColumns(pintOldPosition + 1).StartingPosition
            For intPosCount = pintOldPosition + 1 To pintNewPosition
                mobjMWColumns(intPosCount).StartingPosition = mobjMWColumns(intPosCount - 1).StartingPosition + mobjMWColumns(intPosCount - 1).Width
            Next
        End If

        ' FillHeader recomputes every StartingPosition from 0, so the column layout used for
        ' drawing comes from that pass.
        FillHeader()
        FillData()
    End Sub

    ''' <summary>
    ''' Starting positions are running sums of widths: widths 60, 80, 50 give 0, 60, 140. Each
    ''' header label sits at its start minus the horizontal offset. mobjButtons must hold one label
    ''' per column.
    ''' </summary>
    Public Sub FillHeader()
        Dim intCount As Integer
        Dim lngXAcc As Long

        Me.SuspendLayout()

        For intCount = 0 To mobjMWColumns.Length - 1
            If intCount = 0 Then
                mobjMWColumns(intCount).StartingPosition = 0
            Else
                mobjMWColumns(intCount).StartingPosition = mobjMWColumns(intCount - 1).StartingPosition + mobjMWColumns(intCount - 1).Width
            End If
            mobjButtons(intCount).Left() = CInt(lngXAcc - mlngXOffset)
            lngXAcc += mobjMWColumns(intCount).Width
            mobjButtons(intCount).Text() = mobjMWColumns(intCount).Name
            mobjButtons(intCount).Width() = CInt(mobjMWColumns(intCount).Width)
        Next
        Me.ResumeLayout(True)
    End Sub

    Private Sub OnColumnDblClick(ByVal pintColumnPosition As Integer)

        ' Sorting cycles: no sort or ascending becomes descending, and descending becomes
        ' ascending.
        Select Case mobjMWColumns(pintColumnPosition).SortDirection
            Case Constant.GridConstants.SortDirection.SortNone
                Call SortDesending(pintColumnPosition)
                mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.SortDESC
            Case Constant.GridConstants.SortDirection.SortASC
                Call SortDesending(pintColumnPosition)
                mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.SortDESC
            Case Constant.GridConstants.SortDirection.SortDESC
                Call SortAsending(pintColumnPosition)
                mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.SortASC
        End Select

        ' If the search column is a different column, it is reset to no sort, so type-ahead then
        ' scans it in plain order.
        Dim intColLoc As Integer = GetColumnIndexFromName(mstrSearchColumnName)

        If intColLoc > -1 And (Not pintColumnPosition = intColLoc) Then
            mobjMWColumns(intColLoc).SortDirection = Constant.GridConstants.SortDirection.SortNone
        End If

        FillData()
        RaiseEvent GridColumnDblClick(pintColumnPosition)
    End Sub

    Private Sub OnColumnClicked(ByVal pintColumnPosition As Integer)
        RaiseEvent GridColumnClicked(pintColumnPosition)
    End Sub

#End Region
#Region "Sorting"

    ''' <summary>
    ''' Exchange sort on whole rows: each pair out of order swaps its cell array and its MWRow, so
    ''' keys stay with their data. Equal values can change order. Number and decimal columns go
    ''' through CDec and date columns through CDate, so every value in the column must convert.
    ''' Columns of other types are left unsorted.
    ''' </summary>
    Private Sub SortAsending(ByVal pintCol As Integer)
        'Just Changing the data changing there position in Array
        Dim objMWRowTemp As New MWRow
        Dim objTempAry() As MWData
        Dim intCount1 As Integer
        Dim intCount2 As Integer
        Dim intCount3 As Integer
        Dim intCount4 As Integer
        Dim intCountDateTime1 As Integer
        Dim intCountDateTime2 As Integer

        'Sort Asending for String
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsString Then
            ' Strings compare with the VB < operator, which follows the Option Compare setting.
            For intCount1 = 0 To mobjCellData.Length - 1
                For intCount2 = intCount1 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If mobjCellData(intCount2)(pintCol).Value() < mobjCellData(intCount1)(pintCol).Value() Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCount2).Clone, MWData())
                        mobjCellData(intCount2) = CType(mobjCellData(intCount1).Clone, MWData())
                        mobjCellData(intCount1) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCount2)
                        mobjMWRows(intCount2) = mobjMWRows(intCount1)
                        mobjMWRows(intCount1) = objMWRowTemp
                    End If
                Next
            Next
        End If

        'Sort AsendingFor Decimal and Number
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsDecimal OrElse mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsNumber Then
            For intCount3 = 0 To mobjCellData.Length - 1
                For intCount4 = intCount3 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If CDec(mobjCellData(intCount4)(pintCol).Value()) < CDec(mobjCellData(intCount3)(pintCol).Value()) Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCount4).Clone, MWData())
                        mobjCellData(intCount4) = CType(mobjCellData(intCount3).Clone, MWData())
                        mobjCellData(intCount3) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCount4)
                        mobjMWRows(intCount4) = mobjMWRows(intCount3)
                        mobjMWRows(intCount3) = objMWRowTemp
                    End If
                Next
            Next
        End If

        'Sort For DateTime 
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsDateTime Then
            For intCountDateTime1 = 0 To mobjCellData.Length - 1
                For intCountDateTime2 = intCountDateTime1 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If CDate(mobjCellData(intCountDateTime2)(pintCol).Value()) < CDate(mobjCellData(intCountDateTime1)(pintCol).Value()) Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCountDateTime2).Clone, MWData())
                        mobjCellData(intCountDateTime2) = CType(mobjCellData(intCountDateTime1).Clone, MWData())
                        mobjCellData(intCountDateTime1) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCountDateTime2)
                        mobjMWRows(intCountDateTime2) = mobjMWRows(intCountDateTime1)
                        mobjMWRows(intCountDateTime1) = objMWRowTemp
                    End If
                Next
            Next
        End If

    End Sub

    Private Sub SortDesending(ByVal pintCol As Integer)
        'Just Changing the data changing there position in Array
        Dim objMWRowTemp As New MWRow
        Dim objTempAry() As MWData
        Dim intCount1 As Integer
        Dim intCount2 As Integer
        Dim intCount3 As Integer
        Dim intCount4 As Integer
        Dim intCountDateTime1 As Integer
        Dim intCountDateTime2 As Integer

        'Sort Desending for String
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsString Then
            For intCount1 = 0 To mobjCellData.Length - 1
                For intCount2 = intCount1 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If mobjCellData(intCount2)(pintCol).Value() > mobjCellData(intCount1)(pintCol).Value() Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCount2).Clone, MWData())
                        mobjCellData(intCount2) = CType(mobjCellData(intCount1).Clone, MWData())
                        mobjCellData(intCount1) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCount2)
                        mobjMWRows(intCount2) = mobjMWRows(intCount1)
                        mobjMWRows(intCount1) = objMWRowTemp
                    End If
                Next
            Next
        End If

        'Desending for Decimal and Number 
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsDecimal OrElse mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsNumber Then
            For intCount3 = 0 To mobjCellData.Length - 1
                For intCount4 = intCount3 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If CDec(mobjCellData(intCount4)(pintCol).Value()) > CDec(mobjCellData(intCount3)(pintCol).Value()) Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCount4).Clone, MWData())
                        mobjCellData(intCount4) = CType(mobjCellData(intCount3).Clone, MWData())
                        mobjCellData(intCount3) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCount4)
                        mobjMWRows(intCount4) = mobjMWRows(intCount3)
                        mobjMWRows(intCount3) = objMWRowTemp
                    End If
                Next
            Next
        End If

        'Desending For DateTime 
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.IsDateTime Then
            For intCountDateTime1 = 0 To mobjCellData.Length - 1
                For intCountDateTime2 = intCountDateTime1 + 1 To mobjCellData.Length - 1
                    'Check Condition
                    If CDate(mobjCellData(intCountDateTime2)(pintCol).Value()) > CDate(mobjCellData(intCountDateTime1)(pintCol).Value()) Then
                        'Exchange
                        objTempAry = CType(mobjCellData(intCountDateTime2).Clone, MWData())
                        mobjCellData(intCountDateTime2) = CType(mobjCellData(intCountDateTime1).Clone, MWData())
                        mobjCellData(intCountDateTime1) = CType(objTempAry.Clone, MWData())
                        objMWRowTemp = mobjMWRows(intCountDateTime2)
                        mobjMWRows(intCountDateTime2) = mobjMWRows(intCountDateTime1)
                        mobjMWRows(intCountDateTime1) = objMWRowTemp
                    End If
                Next
            Next
        End If

    End Sub
#End Region
#Region "Search "

    ''' <summary>
    ''' Only the letter keys count; digits and other keys do not start a search.
    ''' </summary>
    Private Shared Function IsAlphNumaric(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        'Method used to search upto only Alphabets 'a'-'z' 'A'-'Z'
        If (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Locatekeyword(ByVal pstrKey As String)
        Dim blnContinue As Boolean
        'This method when we press key will make search in data of that
        'key prefix then data pointer will point to this segment.

        ' Find the Duration between two consequetive keys pressed so that can think
        ' Both keys as one long key name. so strSearchKeyPressed += pressed keys(as string)
        ' Position determination is defined by two things first is column to be searched (whether column exists)
        ' Second and the most important one is the sort order of the column ( asc / desc / None ) which will decide
        ' our search ...

        Dim lngDuration As Long
        ' A key pressed less than a second after the previous search extends the prefix; a longer
        ' pause starts a new prefix.
        lngDuration = DateDiff(DateInterval.Second, mdtmKeyDuration, Now)
        If lngDuration < 1 Then
            mstrSearchKeyPressed = mstrSearchKeyPressed + pstrKey
        Else
            mstrSearchKeyPressed = pstrKey
        End If

        ' get the column index of the search col ( as per input column key);
        Dim intColLoc As Integer = GetColumnIndexFromName(mstrSearchColumnName)
        Dim i As Integer
        ' With no search column, the method returns before the timestamp is updated.
        If intColLoc = -1 Then Exit Sub
        mblnStopVScroll = False
        Select Case mobjMWColumns(intColLoc).SortDirection
            Case Constant.GridConstants.SortDirection.SortASC
                ' Ascending and unsorted columns search down from the row after the current one,
                ' then wrap to the top and on through the current row. A match is a
                ' case-insensitive StartsWith on the typed prefix.
                For i = mintCurRow + 1 To Me.MaxRow - 1
                    If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                        OnItemClicked(i, intColLoc)
                        blnContinue = True
                        Exit For
                    End If
                Next
                If Not blnContinue Then
                    For i = 0 To mintCurRow
                        If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                            OnItemClicked(i, intColLoc)
                            Exit For
                        End If
                    Next
                End If
            Case Constant.GridConstants.SortDirection.SortDESC
                ' Descending columns search upward from the last row to the row before the current
                ' one, then from the current row up to the first.
                For i = Me.MaxRow - 1 To Math.Max(mintCurRow - 1, 0) Step -1
                    If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                        OnItemClicked(i, intColLoc)
                        blnContinue = True
                        Exit For
                    End If
                Next
                If Not blnContinue Then
                    For i = mintCurRow To 0 Step -1
                        If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                            OnItemClicked(i, intColLoc)
                            Exit For
                        End If
                    Next
                End If
            Case Constant.GridConstants.SortDirection.SortNone
                For i = mintCurRow + 1 To Me.MaxRow - 1
                    If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                        OnItemClicked(i, intColLoc)
                        blnContinue = True
                        Exit For
                    End If
                Next
                If Not blnContinue Then
                    For i = 0 To mintCurRow
                        If mobjCellData(i)(intColLoc).Value.ToUpper.StartsWith(mstrSearchKeyPressed.ToUpper) Then
                            OnItemClicked(i, intColLoc)
                            Exit For
                        End If
                    Next
                End If
        End Select
        ' Modify KeyDuration
        mdtmKeyDuration = Now

    End Sub
#End Region

    ''' <summary>
    ''' Builds one header Label per column and then draws the data. The previous header Labels are
    ''' removed first. On the first show, all other child Labels except the scroll-corner patch are
    ''' removed and both offsets are reset to 0 before the new headers are made.
    ''' </summary>
    Public Sub ShowMW()
        Dim intColCounter As Integer
        Dim lngXAcc As Long
        Dim intChildIndex As Integer
        intChildIndex = 0

        If (mobjMWColumns Is Nothing) Then Exit Sub

        lngXAcc = 0
        If Not mobjButtons Is Nothing Then
            RemoveColumnHeaderHandlers()
            For Each objOldButton As Label In mobjButtons
                If Not objOldButton Is Nothing Then
                    Me.Controls.Remove(objOldButton)
                    objOldButton.Dispose()
                End If
            Next
        End If
        If mblnFirstTime Then
            intChildIndex = Me.Controls.Count - 1
            While intChildIndex >= 0
                If (Me.Controls.Item(intChildIndex).GetType() Is GetType(Label)) AndAlso Not (Me.Controls.Item(intChildIndex) Is lblScrollPatch) Then
                    Me.Controls.RemoveAt(intChildIndex)
                End If
                intChildIndex = intChildIndex - 1
            End While

            mlngXOffset = 0
            mlngYOffset = 0
            GetGraphics(111)
            mobjGraphics.Clear(mobjGridBGColor.Color)
            ReleaseGraphics(111)
        End If

        ReDim mobjButtons(mobjMWColumns.Length - 1)

        'Setting the Headers Texts with the values array is given in
        'mobjMWColumns Array.
        For intColCounter = 0 To mobjMWColumns.Length - 1
            Dim objButton As New Label
            If mblnColumnHeaderImage Then
                If Not (mobjButtonImage Is Nothing) Then
                    objButton.BackgroundImage() = mobjButtonImage
                Else
                    objButton.BackColor() = mobjColumnBGColor
                End If
            Else
                objButton.BackColor() = mobjColumnBGColor
            End If

            objButton.ForeColor() = mobjColumnFGColor
            mobjButtons(intColCounter) = objButton

            Try
                Me.Controls.Add(objButton)
            Catch ex As Exception
                Debug.WriteLine("ShowMW() - Header Insertion Failed")
            End Try

            objButton.Text() = mobjMWColumns(intColCounter).Name
            objButton.Width() = CInt(mobjMWColumns(intColCounter).Width)
            objButton.Left() = CInt(lngXAcc)
            objButton.Top() = 0
            objButton.BorderStyle() = BorderStyle.FixedSingle
            objButton.TextAlign() = ContentAlignment.MiddleCenter
            objButton.Font() = mobjFont
            objButton.Height() = CInt(mlngHeaderHeight)
            objButton.AllowDrop() = True

            lngXAcc += mobjMWColumns(intColCounter).Width

            If intColCounter = 0 Then
                mobjMWColumns(intColCounter).StartingPosition = 0
            Else
                mobjMWColumns(intColCounter).StartingPosition = mobjMWColumns(intColCounter - 1).StartingPosition + mobjMWColumns(intColCounter - 1).Width
            End If

            ' RemoveColumnHeaderHandlers detaches exactly these handlers.
            AddHandler objButton.MouseDown, AddressOf ColumnButtonMouseDown
            AddHandler objButton.MouseUp, AddressOf ColumnButtonMouseUp
            AddHandler objButton.DragEnter, AddressOf ColumnButtonDragEnter
            AddHandler objButton.DragDrop, AddressOf ColumnButtonDragDrop
            AddHandler objButton.Click, AddressOf ColumnButtonClick
            AddHandler objButton.DoubleClick, AddressOf ColumnDblClick
            AddHandler objButton.MouseMove, AddressOf ColumnButtonMouseMove
            AddHandler objButton.MouseLeave, AddressOf ColumnButtonMouseLeave

        Next

        FillData()

    End Sub

    Public Sub FillData(Optional ByVal pblnReAdjustControl As Boolean = False)
        Dim lngRowCounter As Integer
        Dim lngColCounter As Integer
        Dim lngColWidth As Integer
        Dim lngColLeft As Integer
        Dim blnHbarReqd As Boolean
        Dim blnVbarReqd As Boolean
        Dim lngTotalColWidth As Integer
        Dim lngTotalRowsHeight As Long
        Dim lngPanelHeight As Long
        Dim lngPanelWidth As Long
        Dim rectClearance As New RectangleF
        Dim lngXAcc As Long

        If mobjCellData Is Nothing Then Exit Sub

        Me.SuspendLayout()

        ' A readjust resets both offsets and the current cell to 0 and only invalidates the
        ' control, so Paint does the drawing.
        If pblnReAdjustControl Then

            mblnFirstTime = True
            mlngYOffset = 0
            mlngXOffset = 0
            mintCurRow = 0
            mintCurCol = 0
        End If

        ' Layout work (which bars are needed, their sizes, the visible area) runs only when
        ' mblnFirstTime is set; plain redraws skip it.
        If mblnFirstTime Then
            ' Scroll bar adjustments if width of the control is less then No of columns width then horizontal scroll bar comes
            ' and Calculations for Available Height will change assign the option to alter it's color compatible with background color

            For lngColCounter = 0 To mobjMWColumns.Length - 1
                lngTotalColWidth += mobjMWColumns(lngColCounter).Width
            Next

            lngTotalRowsHeight = mobjCellData.Length * mintRowHeight
            lngPanelHeight = Me.Height() - mlngHeaderHeight
            lngPanelWidth = Me.Width()

            If lngPanelWidth < lngTotalColWidth Then blnHbarReqd = True

            If lngPanelHeight < lngTotalRowsHeight Then blnVbarReqd = True

            ' Each bar takes space from the other direction, so a bar needed on one side can make
            ' the other side too small as well. For example, 600 px of columns in a 610 px wide
            ' control with too many rows: the vertical bar leaves 590 px, so the horizontal bar is
            ' needed too.
            If blnHbarReqd And blnVbarReqd Then
                'both scroll bars are required
                lngPanelHeight = lngPanelHeight - HEIGHT_OF_HSCROLL
                lngPanelWidth = lngPanelWidth - WIDTH_OF_VSCROLL
            ElseIf blnHbarReqd And Not blnVbarReqd Then
                'only horizontal bar is required
                lngPanelHeight = lngPanelHeight - HEIGHT_OF_HSCROLL
                If lngPanelHeight < lngTotalRowsHeight Then
                    blnVbarReqd = True
                    lngPanelWidth = lngPanelWidth - WIDTH_OF_VSCROLL
                End If
            ElseIf Not blnHbarReqd And blnVbarReqd Then
                'Only vertical bar is required
                lngPanelWidth = lngPanelWidth - WIDTH_OF_VSCROLL
                If lngPanelWidth < lngTotalColWidth Then
                    blnHbarReqd = True
                    lngPanelHeight = lngPanelHeight - HEIGHT_OF_HSCROLL
                End If
            ElseIf Not blnHbarReqd And Not blnVbarReqd Then
                'No scroll bars are required
            End If

            If blnHbarReqd Then

                mobjHScroll.TabStop() = False
                Try
                    mobjHScroll.Minimum() = 0
                    mobjHScroll.Left() = 0
                    mobjHScroll.Top() = Me.Height() - HEIGHT_OF_HSCROLL
                    mobjHScroll.Height() = HEIGHT_OF_HSCROLL
                    mobjHScroll.Width() = CInt(lngPanelWidth)
                    ' Scroll range is only the hidden part of the columns. LargeChange is half of
                    ' it and SmallChange a third. Maximum is then raised by LargeChange because a
                    ' Windows Forms scroll bar only lets the user reach Maximum − LargeChange + 1.
                    ' With 800 px of columns in a 500 px panel: range 300, LargeChange 150,
                    ' SmallChange 100, Maximum 450.
                    mobjHScroll.Maximum() = lngTotalColWidth - lngPanelWidth
                    mobjHScroll.LargeChange = CInt(mobjHScroll.Maximum / 2)
                    mobjHScroll.SmallChange = CInt(mobjHScroll.Maximum / 3)
                    mobjHScroll.Maximum = mobjHScroll.Maximum + mobjHScroll.LargeChange
                    ' Setting Value outside Minimum..Maximum throws. The offset is kept only if it
                    ' still fits, otherwise scrolling restarts at 0. The surrounding Try keeps a
                    ' failed setting from stopping the layout.
                    If mlngXOffset <= mobjHScroll.Maximum Then
                        mobjHScroll.Value() = CInt(mlngXOffset)
                    Else
                        mobjHScroll.Value() = 0
                    End If

                Catch ex As Exception
                End Try

                mobjHScroll.Visible() = True


            Else
                mlngXOffset = 0
                If mobjHScroll.Visible() = True Then
                    mobjHScroll.Visible() = False
                End If
                lngXAcc = 0

                'Move the headers
                For lngColCounter = 0 To mobjButtons.Length - 1
                    mobjButtons(lngColCounter).Left() = CInt(lngXAcc - mlngXOffset)
                    lngXAcc += mobjMWColumns(lngColCounter).Width
                Next
            End If

            If blnVbarReqd Then
                Try
                    mobjVScroll.Minimum = 0

                    mobjVScroll.Left = Me.Width() - WIDTH_OF_VSCROLL
                    mobjVScroll.Top = CInt(mlngHeaderHeight)
                    mobjVScroll.Height = CInt(lngPanelHeight)
                    mobjVScroll.Width = WIDTH_OF_VSCROLL
                    mobjVScroll.Maximum = lngTotalRowsHeight - lngPanelHeight

                    ' Small ranges step by a half and a third of the range. Once half the range
                    ' reaches the panel height, the steps become a twentieth and a thirtieth so
                    ' one click cannot skip most of the rows. For example, range 3000 with a 400
                    ' px panel gives LargeChange 150 and SmallChange 100.
                    If (mobjVScroll.Maximum / 2) < lngPanelHeight Then
                        ' 1/2 Grid Height > vscroll max value
                        mobjVScroll.LargeChange = CInt(mobjVScroll.Maximum / 2)
                        mobjVScroll.SmallChange = CInt(mobjVScroll.Maximum / 3)
                    Else
                        mobjVScroll.LargeChange = CInt(mobjVScroll.Maximum / 20)
                        mobjVScroll.SmallChange = CInt(mobjVScroll.Maximum / 30)
                    End If

                    mobjVScroll.Maximum = mobjVScroll.Maximum + mobjVScroll.LargeChange

                    If mlngYOffset <= mobjVScroll.Maximum Then
                        mobjVScroll.Value() = CInt(mlngYOffset)
                    Else
                        mobjVScroll.Value() = 0
                    End If

                Catch ex As Exception
                End Try

                mobjVScroll.Visible() = True
                mobjVScroll.Update()
            Else
                mlngYOffset = 0
                If mobjVScroll.Visible() = True Then
                    mobjVScroll.Visible() = False
                End If
            End If

            ' When both bars show, the patch label fills the corner square between them in the
            ' grid background colour.
            If blnHbarReqd And blnVbarReqd Then
                lblScrollPatch.Visible() = True
                lblScrollPatch.Left() = mobjVScroll.Left
                lblScrollPatch.Top() = mobjHScroll.Top
                lblScrollPatch.BackColor() = mobjGridBGColor.Color
            Else
                lblScrollPatch.Visible() = False
            End If

            mblnFirstTime = False
            mlngAvailableHeight = lngPanelHeight
            mlngAvailableWidth = lngPanelWidth
            ' Only whole rows count: a 330 px panel with 16 px rows gives 20. Page Up/Down and
            ' jump scrolling use this value.
            mintAvailableRows = Math.Floor(lngPanelHeight / mintRowHeight)

        End If

        If pblnReAdjustControl Then
            Me.ResumeLayout(True)
            Me.Invalidate()
        Else
            'it is used when we manually really Draw Data Elements( No Scrolling, No Increments, No Resize)

            For lngRowCounter = 0 To mobjCellData.Length - 1
                ' mobjGridBGColor is set to this row's alternate colour before its cells are
                ' drawn.
                SetAlternateColor(lngRowCounter)
                If (((mlngYOffset >= (lngRowCounter * mintRowHeight)) And (mlngYOffset <= (lngRowCounter * mintRowHeight + mintRowHeight))) Or (lngRowCounter * mintRowHeight >= mlngYOffset) And (lngRowCounter * mintRowHeight <= mlngYOffset + mlngAvailableHeight)) Then
                    For lngColCounter = 0 To mobjCellData(lngRowCounter).Length - 1
                        lngColWidth = CInt(mobjMWColumns(lngColCounter).Width)
                        lngColLeft = CInt(mobjMWColumns(lngColCounter).StartingPosition())
                        If lngColWidth > 0 Then
                            If (((mlngXOffset >= lngColLeft) And (mlngXOffset <= lngColLeft + lngColWidth)) Or (lngColLeft >= mlngXOffset And lngColLeft <= mlngXOffset + mlngAvailableWidth)) Then
                                RePaintCell(lngRowCounter, lngColCounter)
                            End If
                        End If
                    Next lngColCounter
                End If
            Next lngRowCounter

            Call SelectRow(mintCurRow)
            Me.ResumeLayout(True)
            If mobjVScroll.Visible() Then
                mobjVScroll.Refresh()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Drawing and mouse handling need at least one column. Cell data is not checked here.
    ''' </summary>
    Private Function CheckData() As Boolean
        If (mobjMWColumns Is Nothing) Then
            Return False
        End If

        If mobjMWColumns.Length > 0 Then

        Else
            Return False
        End If
        Return True
    End Function

#Region "Clean-up"

    ''' <summary>
    ''' Returns True when there were header labels to detach, and False otherwise.
    ''' </summary>
    Public Function RemoveColumnHeaderHandlers() As Boolean

        Dim intCtr As Integer
        If mobjButtons Is Nothing Then Exit Function
        If mobjButtons.Length > 0 Then
            For intCtr = 0 To mobjButtons.Length - 1
                Try
                    RemoveHandler mobjButtons(intCtr).MouseDown, AddressOf ColumnButtonMouseDown
                    RemoveHandler mobjButtons(intCtr).MouseUp, AddressOf ColumnButtonMouseUp
                    RemoveHandler mobjButtons(intCtr).DragEnter, AddressOf ColumnButtonDragEnter
                    RemoveHandler mobjButtons(intCtr).DragDrop, AddressOf ColumnButtonDragDrop
                    RemoveHandler mobjButtons(intCtr).Click, AddressOf ColumnButtonClick
                    RemoveHandler mobjButtons(intCtr).DoubleClick, AddressOf ColumnDblClick
                    RemoveHandler mobjButtons(intCtr).MouseMove, AddressOf ColumnButtonMouseMove
                    RemoveHandler mobjButtons(intCtr).MouseLeave, AddressOf ColumnButtonMouseLeave
                Catch ex As Exception
                End Try
            Next
            Return True
        End If
        Return False
    End Function

#End Region

    Private Sub MarketWatchControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each wheel event moves one SmallChange whatever the size of the delta. It then goes through
    ''' HandleVScroll, which rounds to whole rows.
    ''' </summary>
    Private Sub MarketWatchControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Dim iNewValue As Integer
        If (Not mobjVScroll Is Nothing) Then
            If mobjVScroll.Visible() Then
                If e.Delta < 0 Then
                    iNewValue = mobjVScroll.Value + mobjVScroll.SmallChange
                    If iNewValue < mobjVScroll.Minimum Then iNewValue = mobjVScroll.Minimum
                    If iNewValue > mobjVScroll.Maximum Then iNewValue = mobjVScroll.Maximum
                    mobjVScroll.Value() = iNewValue
                    HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, iNewValue))
                Else
                    iNewValue = mobjVScroll.Value - mobjVScroll.SmallChange
                    If iNewValue < mobjVScroll.Minimum Then iNewValue = mobjVScroll.Minimum
                    If iNewValue > mobjVScroll.Maximum Then iNewValue = mobjVScroll.Maximum
                    mobjVScroll.Value() = iNewValue
                    HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, iNewValue))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resize and SizeChanged both fire when the size changes, so both handlers redo the layout.
    ''' </summary>
    Private Sub MarketWatchControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If mblnControlLoaded And (Not mobjCellData Is Nothing) Then
            ReArrangeControl()
            Call SelectRow(mintCurRow)
        End If
    End Sub

#End Region

End Class
