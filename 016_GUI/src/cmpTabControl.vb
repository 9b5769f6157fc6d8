' Owner-drawn tab control that paints every header itself, draws an X close button on the selected
' tab of pages that request one, and lets handlers veto a mouse-driven tab switch. WndProc catches
' the reflected TCN_SELCHANGING notification, finds the clicked tab with TestTab, and raises
' SelectedIndexChanging with a TabPageChangeEventArgs whose Cancel field blocks the change.
' OnMouseMove records in mblnCanClose whether the pointer is over the close button. OnMouseDown
' reads that flag to raise TabPageRemoved and step the selection back one tab. The gradient colors
' and the gradient switch are Shared, so changing them affects every instance. Pages are cast to
' cmpTabPage in painting, key and mouse handling, so items in TabPages are expected to be
' cmpTabPage.
Imports System.Runtime.InteropServices

Public Class cmpTabControl
    Inherits System.Windows.Forms.TabControl
    ''' <summary>
    ''' InitializeComponent creates this container, and Dispose releases it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    'Code to "hook" a tabpage
    'Allowing to cancel the tab changing
    Private Const TCN_FIRST As Integer = (0 - 550)
    ''' <summary>
    ''' Evaluates to -550 - 2 = -552. The native tab control sends this code before the selection
    ''' changes, which gives the control a chance to refuse the change.
    ''' </summary>
    Private Const TCN_SELCHANGING As Integer = (TCN_FIRST - 2)
    Private Const WM_USER As Integer = &H400S
    Private Const WM_NOTIFY As Integer = &H4EI
    ''' <summary>
    ''' Evaluates to &amp;H400 + &amp;H1C00 = &amp;H2000. WinForms reflects a child's notifications
    ''' back to the child with this offset added, so WndProc looks for &amp;H2000 + &amp;H4E =
    ''' &amp;H204E.
    ''' </summary>
    Private Const WM_REFLECT As Integer = WM_USER + &H1C00S

    ''' <summary>
    ''' Holds the last color accepted by the BackColor setter. Color.Empty means no color has been
    ''' set, and ShouldSerializeBackColor reads it that way.
    ''' </summary>
    Private m_Backcolor As Color = Color.Empty

    ''' <summary>
    ''' Raised from WndProc before a clicked tab becomes current. A handler that sets Cancel on the
    ''' arguments keeps the current tab selected.
    ''' </summary>
    <System.ComponentModel.Description("Occurs as a tab is being changed.")> _
    Public Event SelectedIndexChanging As SelectedTabPageChangeEventHandler
    ''' <summary>
    ''' OnMouseMove sets this when the pointer is inside the close-button area and clears it
    ''' elsewhere. OnMouseDown reads it to decide whether a click closes the selected page.
    ''' </summary>
    Private mblnCanClose As Boolean = False
    ''' <summary>
    ''' OnPaint writes this as half the tab height when it draws a close button. OnMouseMove reuses
    ''' it for its hover outline, so it holds the value from the last paint.
    ''' </summary>
    Private mintCloseButtonHeight As Integer
    Private Const CLOSE_BUTTON_WIDTH As Integer = 10
    Private Const CLOSE_BUTTON_DISPLACMENT_FROM_RIGHT As Integer = 15
    ''' <summary>
    ''' OnPaint grows the selected page's bounds by 3 px on each side before filling them. For
    ''' example, a 100x50 area at (10,30) becomes 106x56 at (7,27).
    ''' </summary>
    Private Const INFLATE As Integer = 3

    ''' <summary>
    ''' Mirrors the Win32 notification header: window handle, control id, then notification code. It
    ''' uses the default sequential layout, so Marshal.PtrToStructure can read it straight from the
    ''' message's LParam.
    ''' </summary>
    Private Structure NMHDR
        Public HWND As IntPtr
        Public idFrom As IntPtr
        Public code As Integer
        Public Shadows Function ToString() As String
            Return String.Format("Hwnd: {0}, ControlID: {1}, Code: {2}", HWND, idFrom, code)

            ' both hwnd & idFrom are meaningful only
            ' for specific windows(you may use them by casting the values to
            ' proper types)
        End Function 'ToString
    End Structure 'NMHDR

    ''' <summary>
    ''' The page is passed ByRef, so a handler can replace the variable it receives.
    ''' </summary>
    Public Delegate Sub TabPageRemovedEventHandler(ByRef pobjTabPage As cmpTabPage)
    Public Event TabPageRemoved As TabPageRemovedEventHandler

    ''' <summary>
    ''' Chooses, for every instance at once, between gradient header fills and flat fills in each
    ''' page's BackColor.
    ''' </summary>
    Private Shared mblnShowTabControlBackColor As Boolean = True

    ''' <summary>
    ''' These colors are read on each paint. Changing them does not request a repaint, so existing
    ''' controls update on their next paint.
    ''' </summary>
    Private Shared mobjSelectedBackColorGrad1 As Color = Color.Red
    Private Shared mobjSelectedBackColorGrad2 As Color = Color.Yellow

    Private Shared mobjDeSelectedBackColorGrad1 As Color = Color.Green
    Private Shared mobjDeSelectedBackColorGrad2 As Color = Color.Yellow

    ''' <summary>
    ''' UserPaint hands all drawing to OnPaint, AllPaintingInWmPaint and DoubleBuffer reduce
    ''' flicker, and ResizeRedraw repaints on resize. The flags are separate bits, so mixing + and
    ''' Or still yields their union.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.UserPaint + ControlStyles.AllPaintingInWmPaint + ControlStyles.DoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' MyClass.New already runs InitializeComponent and SetStyle. Both run again here after the
    ''' control is registered with the container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()
        Me.SetStyle(ControlStyles.DoubleBuffer + ControlStyles.AllPaintingInWmPaint + ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Control overrides dispose to clean up component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows.Forms Form Designer
    'Do not modify the following code with the Code Editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#Region " BackColor Property "
    ' Override the BackColor property
    <System.ComponentModel.Browsable(True), System.ComponentModel.Description("The background color used to display text and graphics in a control.")> _
    Public Overrides Property BackColor() As Color

        Get
            ' When the control has a parent, the parent's color is returned, so the stored color
            ' only shows while the control is unparented.
            If Me.Parent Is Nothing Then
                Return MyBase.BackColor
            Else
                Return Me.Parent.BackColor
            End If

        End Get

        Set(ByVal Value As Color)

            ' An assignment equal to the stored color is skipped. Otherwise the parent's color is
            ' stored when there is a parent, and the given value is stored when there is not. For
            ' example, inside a white form, assigning Red stores White and paints White.
            If m_Backcolor.Equals(Value) Then
                ' Nothing to do
                Return
            Else
                If Me.Parent IsNot Nothing Then
                    m_Backcolor = Me.Parent.BackColor
                Else
                    m_Backcolor = Value
                End If
                MyBase.BackColor = m_Backcolor

            End If

        End Set

    End Property
    ''' <summary>
    ''' Follows the designer's ShouldSerialize naming pattern: BackColor is written to designer code
    ''' only when a color has been stored.
    ''' </summary>
    Public Function ShouldSerializeBackColor() As Boolean
        Return (Not (m_Backcolor.Equals(Color.Empty)))
    End Function '''  ShouldSerializeBackColor 
    ''' <summary>
    ''' Clearing the stored color means the next assignment of any color passes the equality check.
    ''' The base color is left as it is, and only a repaint is requested.
    ''' </summary>
    Public Overrides Sub ResetBackColor()
        m_Backcolor = Color.Empty
        Me.Invalidate()
    End Sub 'ResetBackColor 
#End Region

    Public Shared Property ShowTabControlBackColor() As Boolean
        Get
            Return mblnShowTabControlBackColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTabControlBackColor = Value
        End Set
    End Property

    Public Shared Property SelectedBackColorGradient1() As System.Drawing.Color
        Get
            Return mobjSelectedBackColorGrad1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mobjSelectedBackColorGrad1 = Value
        End Set
    End Property
    Public Shared Property SelectedBackColorGradient2() As System.Drawing.Color
        Get
            Return mobjSelectedBackColorGrad2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mobjSelectedBackColorGrad2 = Value
        End Set
    End Property

    Public Shared Property DeSelectedBackColorGradient1() As System.Drawing.Color
        Get
            Return mobjDeSelectedBackColorGrad1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mobjDeSelectedBackColorGrad1 = Value
        End Set
    End Property
    Public Shared Property DeSelectedBackColorGradient2() As System.Drawing.Color
        Get
            Return mobjDeSelectedBackColorGrad2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mobjDeSelectedBackColorGrad2 = Value
        End Set
    End Property

    ''' <summary>
    ''' OnPaint draws the selected tab differently from the others, so the whole control is
    ''' repainted after every selection change.
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        Invalidate()
    End Sub
    ''' <summary>
    ''' The Count check guards the TabPages(0) lookup on an empty control. When the first page shows
    ''' no close button, Ctrl+Tab is marked handled and the base handler is skipped, so it does not
    ''' switch tabs.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal ke As System.Windows.Forms.KeyEventArgs)
        'ctrl+tab pressed
        If ke.Control AndAlso ke.KeyCode = Keys.Tab AndAlso Me.TabPages.Count > 0 Then
            If Not CType(Me.TabPages(0), cmpTabPage).ShowCloseButton Then
                ke.Handled = True 'we don't want standard behaviour since first tab can't lose focus
            End If
        End If
        If Not ke.Handled Then MyBase.OnKeyDown(ke)
    End Sub

    ''' <summary>
    ''' Clears the control, fills and borders the selected page's inflated area, then paints each
    ''' header in turn: its fill, its border (inset for the selected tab, dotted for the rest), its
    ''' text (rotated for side tabs), and a close button on the selected tab.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim mrctBounds As Rectangle
        Dim mbrshTextBrush As SolidBrush
        Dim mobjButtonBorderStyle As ButtonBorderStyle
        Dim mstrgFormat As StringFormat
        Dim mintInd As Integer
        Dim mfltAngle As Single
        Dim mptMiddlePoint As PointF
        Dim mblnParentIsTabPage As Boolean
        MyBase.OnPaint(e)
        ' Me.BackColor returns the parent's color when there is a parent, so the control's
        ' background matches its container.
        e.Graphics.Clear(Me.BackColor)
        ' When the control is nested in a cmpTabPage, it draws no close buttons and shows each
        ' page's full text. The test is an exact type match, so a subclass of cmpTabPage does not
        ' count.
        If Not Me.Parent Is Nothing AndAlso Me.Parent.GetType.Equals(GetType(cmpTabPage)) Then
            mblnParentIsTabPage = True
        End If


        'Paint the tab if there's one
        If Me.TabCount <= 0 Then Exit Sub
        ' With no pages or no selection, painting stops here, leaving only the cleared background.
        If Me.TabPages Is Nothing OrElse Me.TabPages.Count = 0 OrElse Me.SelectedTab Is Nothing Then Exit Sub

        mrctBounds = Me.ClientRectangle

        mrctBounds = Me.SelectedTab.Bounds

        mstrgFormat = New StringFormat
        mstrgFormat.Alignment = StringAlignment.Center
        mstrgFormat.LineAlignment = StringAlignment.Center

        mrctBounds.Inflate(INFLATE, INFLATE)
        Dim mobjTabPage As TabPage = Me.TabPages(Me.SelectedIndex)
        ' This one brush is reused: first for the page area, then for flat header fills, then as
        ' the text color of each tab.
        mbrshTextBrush = New SolidBrush(mobjTabPage.BackColor)
        e.Graphics.FillRectangle(mbrshTextBrush, mrctBounds)
        ControlPaint.DrawBorder(e.Graphics, mrctBounds, Color.Black, System.Windows.Forms.ButtonBorderStyle.Dotted)

        For mintInd = 0 To Me.TabCount - 1
            mobjTabPage = Me.TabPages(mintInd)
            mrctBounds = Me.GetTabRect(mintInd)
            mobjButtonBorderStyle = ButtonBorderStyle.Dotted

            'Selected tab - custom paint
            If mintInd = Me.SelectedIndex Then
                mobjButtonBorderStyle = ButtonBorderStyle.Inset
            End If

            If mblnShowTabControlBackColor Then
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

                ' The gradient runs vertically from y=0 to y=tab height in control coordinates, so
                ' it is anchored to the control's top rather than to each tab's own top.
                Dim pnt1 As New Point(0, 0)
                Dim pnt2 As New Point(0, mrctBounds.Height)
                Dim mbrshLinear As System.Drawing.Drawing2D.LinearGradientBrush

                If mintInd = Me.SelectedIndex Then

                    mobjButtonBorderStyle = ButtonBorderStyle.Inset
                    mbrshLinear = New System.Drawing.Drawing2D.LinearGradientBrush(pnt1, pnt2, mobjSelectedBackColorGrad1, mobjSelectedBackColorGrad2)
                    e.Graphics.FillRectangle(mbrshLinear, mrctBounds)


                Else
                    mbrshLinear = New System.Drawing.Drawing2D.LinearGradientBrush(pnt1, pnt2, mobjDeSelectedBackColorGrad1, mobjDeSelectedBackColorGrad2)
                    e.Graphics.FillRectangle(mbrshLinear, mrctBounds)

                End If
                pnt1 = Nothing
                pnt2 = Nothing
                ' A new gradient brush is created and disposed for each tab.
                mbrshLinear.Dispose()
                mbrshLinear = Nothing
            Else
                ' The flat fill uses the page's BackColor, which for a cmpTabPage with a parent is
                ' the parent's color.
                mbrshTextBrush.Color = mobjTabPage.BackColor
                e.Graphics.FillRectangle(mbrshTextBrush, mrctBounds)
            End If

            ControlPaint.DrawBorder(e.Graphics, mrctBounds, Color.Black, mobjButtonBorderStyle)

            'Draw text
            mbrshTextBrush.Color = mobjTabPage.ForeColor
            ' Side tabs are drawn by rotating about the tab's center: 270 degrees for Left and 90
            ' degrees for Right. The rectangle is then re-centered on the origin with its sides
            ' swapped. For example, a 20x80 tab at (0,10) has its center at (10,50) and becomes
            ' the rectangle (-40,-10,80,20).
            If Me.Alignment = TabAlignment.Left Or Me.Alignment = TabAlignment.Right Then
                'Setting different Rotation Angle for different alignments.  
                mfltAngle = 90
                If Me.Alignment = TabAlignment.Left Then mfltAngle = 270
                'Setting Transform Point to Rectangles Middle 
                mptMiddlePoint = New PointF(mrctBounds.Left + mrctBounds.Width \ 2, mrctBounds.Top + mrctBounds.Height \ 2)
                'Translating to Middle Point
                e.Graphics.TranslateTransform(mptMiddlePoint.X, mptMiddlePoint.Y)
                'Applying Rotation
                e.Graphics.RotateTransform(mfltAngle)
                mrctBounds = New Rectangle(-mrctBounds.Height \ 2, -mrctBounds.Width \ 2, mrctBounds.Height, mrctBounds.Width)
            End If

            ' For close-button pages, the last character of the text is removed. That character is
            ' the "." that cmpTabPage appends after three spaces, so the spaces stay and leave
            ' room for the X.
            If mobjTabPage.Enabled Then
                If (Not mblnParentIsTabPage) AndAlso CType(mobjTabPage, cmpTabPage).ShowCloseButton Then
                    'Drop the trailing character that reserves room for the X close button
                    e.Graphics.DrawString(mobjTabPage.Text.Remove(mobjTabPage.Text.Length - 1, 1), Me.Font, mbrshTextBrush, mrctBounds, mstrgFormat)
                Else
                    e.Graphics.DrawString(mobjTabPage.Text, Me.Font, mbrshTextBrush, mrctBounds, mstrgFormat)
                End If
            Else
                If (Not mblnParentIsTabPage) AndAlso CType(mobjTabPage, cmpTabPage).ShowCloseButton AndAlso mobjTabPage.Text.Length > 0 Then
                    ControlPaint.DrawStringDisabled(e.Graphics, mobjTabPage.Text.Remove(mobjTabPage.Text.Length - 1, 1), Me.Font, mobjTabPage.BackColor, mrctBounds, mstrgFormat)
                Else
                    ControlPaint.DrawStringDisabled(e.Graphics, mobjTabPage.Text, Me.Font, mobjTabPage.BackColor, mrctBounds, mstrgFormat)
                End If
            End If

            ' Any exception raised while drawing the close button, including the cast to
            ' cmpTabPage, is caught and ignored, and painting continues with the next tab.
            Try
                'Drawing of a X closeButton
                If (Not mblnParentIsTabPage) AndAlso CType(mobjTabPage, cmpTabPage).ShowCloseButton Then
                    ' For a tab 20 px high, the button is 10 px tall and its box starts at y =
                    ' CType(20/3) = 7. The X is drawn at y = 4.67, 15 px in from the tab's right
                    ' edge. Both y values are measured from the control's top, not from the tab's.
                    mintCloseButtonHeight = CType(mrctBounds.Height / 2, Integer)
                    If Me.SelectedIndex = mintInd Then
                        'X Close and Rectangle around it
                        Dim mpenCloseButtonBorder As New Pen(Me.ForeColor)
                        Dim mobjBrush As New SolidBrush(Me.ForeColor)
                        Dim mrctCloseButtonBounds As New Rectangle(mrctBounds.X + mrctBounds.Width - CLOSE_BUTTON_DISPLACMENT_FROM_RIGHT, CType(mrctBounds.Height / 3 + 0, Integer), CLOSE_BUTTON_WIDTH, mintCloseButtonHeight)
                        e.Graphics.DrawRectangle(mpenCloseButtonBorder, mrctCloseButtonBounds)
                        e.Graphics.DrawString("X", Me.Font, mobjBrush, mrctBounds.X + mrctBounds.Width - CLOSE_BUTTON_DISPLACMENT_FROM_RIGHT, CType(mrctBounds.Height / 3 - 2, Single))
                        mpenCloseButtonBorder.Dispose()
                        mobjBrush.Dispose()
                        mrctCloseButtonBounds = New Rectangle
                        mobjBrush = Nothing
                        mpenCloseButtonBorder = Nothing
                    End If
                End If
            Catch mobjExcep As Exception

            End Try

            ' The transform is reset after every tab, so one side tab's rotation does not carry
            ' over into the next tab.
            e.Graphics.ResetTransform()

        Next

        mrctBounds = New Rectangle
        mbrshTextBrush.Dispose()
        mbrshTextBrush = Nothing

    End Sub
    'The following makes a Hook to permit cancel a TabPage selection by mouse click.
    'Doesnt work with tabs selected by Keyboard.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim mobjTabPage As TabPage
        Dim mevtArgs As TabPageChangeEventArgs
        ' A reflected WM_NOTIFY carries a pointer to an NMHDR in LParam. Only its code decides
        ' whether this message is handled here.
        If (m.Msg = (WM_REFLECT + WM_NOTIFY)) Then
            Dim hdr As NMHDR = CType(Marshal.PtrToStructure(m.LParam, GetType(NMHDR)), NMHDR)

            If hdr.code = TCN_SELCHANGING Then

                'Selecting TabPages is possible only by clicking on it it's tab.
                mobjTabPage = TestTab(PointToClient(System.Windows.Forms.Cursor.Position))
                If Not mobjTabPage Is Nothing Then


                    'Check first if not a TabPage inside the Control via the Hook Code
                    If Me.Parent Is Nothing OrElse Not Me.Parent.GetType.Equals(GetType(cmpTabPage)) Then
                        mevtArgs = New TabPageChangeEventArgs(CType(SelectedTab, cmpTabPage), CType(mobjTabPage, cmpTabPage))

                        RaiseEvent SelectedIndexChanging(Me, mevtArgs)
                        ' Returning 1 for TCN_SELCHANGING tells the native control to keep the
                        ' current tab. Returning early skips the base WndProc for this message. A
                        ' disabled target page is refused even when no handler cancels.
                        If mevtArgs.Cancel OrElse Not mobjTabPage.Enabled Then '<- Also check if the TabPage is enabled.
                            'Cancel the Tab Changing Hook
                            m.Result = New IntPtr(1)
                            Return
                        End If

                    End If

                End If

            End If

        End If

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Scans the tabs in order and returns the first one whose header rectangle contains the point,
    ''' which must be in client coordinates. Returns Nothing when no header contains it.
    ''' </summary>
    Private Function TestTab(ByVal pt As System.Drawing.Point) As TabPage

        Dim mintInd As Integer
        Dim rct As Rectangle
        'Find what tab is hit by mouse
        For mintInd = 0 To TabCount - 1
            rct = GetTabRect(mintInd)
            If rct.Contains(pt.X, pt.Y) Then
                Return TabPages(mintInd)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The values are written through MyBase, which bypasses this class's BackColor setter, so
    ''' m_Backcolor is not updated on a parent change.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not Me.Parent Is Nothing Then
            'Set default properties inherited from the TabControl
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor

            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        End If

        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' The stored color is updated too, so ShouldSerializeBackColor returns True after the parent's
    ''' color changes.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As EventArgs)
        MyBase.BackColor = Me.Parent.BackColor
        m_Backcolor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' The close-button hit area is derived by summing the widths of tabs 0 through SelectedIndex
    ''' whose Left is at least 0, then stepping back 15 px. For example, with widths 80 and 90 and
    ''' the second tab selected, x runs from 155 to 165. With tabs 20 px high, y runs from 7 to 14.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim mintXPos As Integer
        Dim mintYPos As Integer
        Dim mintInd As Integer
        Dim mblnParentIsTabPage As Boolean
        If Not Me.Parent Is Nothing AndAlso Me.Parent.GetType.Equals(GetType(cmpTabPage)) Then
            mblnParentIsTabPage = True
        End If


        ' Restores the default cursor and clears mblnCanClose when a top-level control's selected
        ' page shows no close button.
        If Me.SelectedIndex >= 0 AndAlso Me.TabPages.Count > 0 AndAlso Not mblnParentIsTabPage AndAlso Not CType(Me.TabPages(Me.SelectedIndex), cmpTabPage).ShowCloseButton Then
            Me.Cursor = Cursors.Default
            mblnCanClose = False
            Exit Sub
        End If

        For mintInd = 0 To Me.SelectedIndex
            Dim rct As Rectangle = Me.GetTabRect(mintInd)
            If rct.Left >= 0 Then 'Overlapping tab margin <0
                'Measure the start of the selected Tab.
                mintXPos += rct.Width
                'Measure the the middle of the selected tab
                mintYPos = CType(Me.GetTabRect(mintInd).Height / 3, Integer)
            End If
        Next
        mintXPos -= CLOSE_BUTTON_DISPLACMENT_FROM_RIGHT 'adjust to be a the right of the CloseButton

        If e.X >= mintXPos AndAlso e.X <= mintXPos + CLOSE_BUTTON_WIDTH AndAlso e.Y >= mintYPos AndAlso e.Y <= mintYPos + mintYPos Then
            'close button

            Dim mrctInflatedCloseButtonRect As New Rectangle(mintXPos + 3, mintYPos + 1, CLOSE_BUTTON_WIDTH, mintCloseButtonHeight)
            Dim mrctCloseButtonRect As Rectangle = mrctInflatedCloseButtonRect

            Dim mpen As New Pen(Me.ForeColor, 2)

            Me.Cursor = Cursors.Hand
            mblnCanClose = True
            Using mobjGraphics As Graphics = Me.CreateGraphics
                mobjGraphics.DrawRectangle(mpen, mrctCloseButtonRect)
            End Using
            mpen.Dispose()
            mrctCloseButtonRect = New Rectangle
            mpen = Nothing
        Else
            Me.Cursor = Cursors.Default
            mblnCanClose = False
        End If
    End Sub

    ''' <summary>
    ''' This relies on the flag from the last mouse move. Removing the page is left to the
    ''' TabPageRemoved handlers. If pages remain afterwards, the previous index is selected, except
    ''' that index 0 stays 0. For example, closing tab 2 of 4 selects tab 1.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If mblnCanClose Then
            ' The step-back position comes from the selected page's position in TabPages.
            Dim mintTabIndex As Integer = SelectedIndex
            'After the Close the page we will close based on the old page index so prev tab if possible
            RaiseEvent TabPageRemoved(Me.SelectedTab)
            If Me.TabPages.Count > 0 Then
                If Not mintTabIndex = 0 Then mintTabIndex -= 1
                SelectedIndex = mintTabIndex
                If SelectedIndex < 0 Then SelectedIndex = 0
            End If

            Me.Invalidate()
        End If
    End Sub

    Private Function IsInDesignerMode() As Boolean
        If Process.GetCurrentProcess.ProcessName.Trim.ToUpper = "DEVENV" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class

''' <summary>
''' Carries the currently selected page and the clicked page to SelectedIndexChanging handlers.
''' WndProc reads Cancel back after the event returns.
''' </summary>
Public Class TabPageChangeEventArgs
    Inherits EventArgs
    Private _Selected As cmpTabPage
    Private _PreSelected As cmpTabPage

    ''' <summary>
    ''' Starts as False. All handlers share one arguments object, so whatever the last handler
    ''' leaves in this field decides the outcome.
    ''' </summary>
    Public Cancel As Boolean

    'Read-Only property, you can only get or read the property value

    Public ReadOnly Property CurrentTab() As cmpTabPage
        Get
            Return _Selected
        End Get
    End Property

    ''' <summary>
    ''' Returns the page being switched to, which the constructor stores from its NextTab argument.
    ''' </summary>
    Public ReadOnly Property NextTab() As cmpTabPage
        Get
            Return _PreSelected
        End Get
    End Property

    Public Sub New(ByVal CurrentTab As cmpTabPage, ByVal NextTab As cmpTabPage)

        _Selected = CurrentTab
        _PreSelected = NextTab

    End Sub
End Class
