' A button whose look follows its parent. BackColor and Font (bold) always come from the Parent,
' and so does ForeColor unless OverrideForeColor is set; the parent-change hooks keep them in
' step. Shared settings apply to every instance. While ShowBackCustomizedColor is True, OnPaint
' overdraws the button with a vertical gradient in the deselected colours, a black outset border
' and centred text, and OnMouseHover draws the selected colours straight onto the window. Focus,
' tracked by OnGotFocus and OnLostFocus, adds a red focus rectangle in OnPaint.
Option Strict On

Imports System.ComponentModel
Public Class cmpButton

    ''' <summary>
    ''' True only while InitializeComponent runs in the parameterless constructor, which lets the
    ''' BackgroundImage setter accept the images the designer assigns.
    ''' </summary>
    Private mblnInitializeComponent As Boolean = False
    Private mblnChangeBackGroundImageAtRunTime As Boolean
    Private mblnHovering As Boolean
    Private mblnFocus As Boolean
    Private mblnOverrideForeColor As Boolean

    ''' <summary>
    ''' Runs the parameterless constructor first, then registers with the container; passing Nothing
    ''' makes the Add call throw.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        mblnInitializeComponent = True
        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()
        ' Clearing the flag ends the window in which the BackgroundImage setter accepts images.
        ' The base image is then cleared through MyBase, which bypasses the override.
        mblnInitializeComponent = False
        'Add any initialization after the InitializeComponent() call
        MyBase.BackgroundImage = Nothing

    End Sub

    ''' <summary>
    ''' Shared across all cmpButton instances and read on each paint, so changing it alters every
    ''' button the next time it repaints.
    ''' </summary>
    Private Shared mblnShowBackCustomizedColor As Boolean = True

    Public Shared Property ShowBackCustomizedColor() As Boolean
        Get
            Return mblnShowBackCustomizedColor
        End Get
        Set(ByVal value As Boolean)
            mblnShowBackCustomizedColor = value
        End Set
    End Property

    ''' <summary>
    ''' OnMouseHover uses the two Selected gradient colours and OnPaint uses the two DeSelected
    ''' ones; all four are shared by every instance.
    ''' </summary>
    Private Shared mobjSelectedBackColorGrad1 As Color = Color.Red
    Public Shared Property SelectedBackColorGradient1() As Color
        Get
            Return mobjSelectedBackColorGrad1
        End Get
        Set(ByVal Value As Color)
            mobjSelectedBackColorGrad1 = Value
        End Set
    End Property

    Private Shared mobjSelectedBackColorGrad2 As Color = Color.Yellow
    Public Shared Property SelectedBackColorGradient2() As Color
        Get
            Return mobjSelectedBackColorGrad2
        End Get
        Set(ByVal Value As Color)
            mobjSelectedBackColorGrad2 = Value
        End Set
    End Property

    Private Shared mobjDeSelectedBackColorGrad1 As Color = Color.Green
    Public Shared Property DeSelectedBackColorGradient1() As Color
        Get
            Return mobjDeSelectedBackColorGrad1
        End Get
        Set(ByVal Value As Color)
            mobjDeSelectedBackColorGrad1 = Value
        End Set
    End Property

    Private Shared mobjDeSelectedBackColorGrad2 As Color = Color.Yellow
    Public Shared Property DeSelectedBackColorGradient2() As Color
        Get
            Return mobjDeSelectedBackColorGrad2
        End Get
        Set(ByVal Value As Color)
            mobjDeSelectedBackColorGrad2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The assigned value is ignored and the parent's colour is copied instead. Without a parent
    ''' nothing changes, so setting Red on a button inside a grey panel leaves it grey.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If Not (Parent) Is Nothing Then
                MyBase.BackColor = Parent.BackColor

            End If
        End Set
    End Property

    Public Property OverrideForeColor() As Boolean
        Get
            Return mblnOverrideForeColor
        End Get
        Set(ByVal Value As Boolean)
            mblnOverrideForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The assigned colour is kept only when OverrideForeColor is already True; otherwise the
    ''' parent's colour is used. OverrideForeColor must therefore be set before ForeColor.
    ''' </summary>
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If mblnOverrideForeColor = True Then
                MyBase.ForeColor = Value
            Else
                If Not (Parent) Is Nothing Then
                    MyBase.ForeColor = Parent.ForeColor

                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' While customised colours are on, any image is discarded. While they are off, an image is
    ''' kept only during InitializeComponent or when ChangeBackGroundImageAtRunTime is True, and is
    ''' otherwise ignored. The flag is read at set time, so a discarded image is not restored later.
    ''' </summary>
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)

            'Add the back ground image scenario:if the background image 
            'is changed throug property during run time the change the key accordingly
            If Not (mblnShowBackCustomizedColor) Then
                If (mblnInitializeComponent OrElse mblnChangeBackGroundImageAtRunTime) Then
                    MyBase.BackgroundImage = Value
                End If
            Else
                MyBase.BackgroundImage = Nothing
            End If

        End Set
    End Property

    Public Property ChangeBackGroundImageAtRunTime() As Boolean
        Get
            Return mblnChangeBackGroundImageAtRunTime
        End Get
        Set(ByVal Value As Boolean)
            mblnChangeBackGroundImageAtRunTime = Value
        End Set
    End Property

    ''' <summary>
    ''' The assigned font is ignored and a bold copy of the parent's font is used; with a parent
    ''' font of Arial 9 Regular the button gets Arial 9 Bold.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If Not (Parent) Is Nothing Then

                MyBase.Font = New Font(Parent.Font, FontStyle.Bold)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the bold parent font as soon as the button is attached, before the base raises
    ''' ParentChanged.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent) Is Nothing Then

            MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
        End If

        MyBase.OnParentChanged(e)

    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)

        MyBase.BackColor = Parent.BackColor

        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)

        MyBase.Font = New Font(Parent.Font, FontStyle.Bold)

        MyBase.OnParentFontChanged(e)

    End Sub

    ''' <summary>
    ''' Every style change resets FlatStyle to Flat, so a FlatStyle chosen elsewhere lasts only
    ''' until the next style change.
    ''' </summary>
    Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
        MyBase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        MyBase.OnStyleChanged(e)
    End Sub

    Public Overrides Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            ' The assigned value is ignored, so text is always centred, matching the centred
            ' drawing in OnPaint.
            MyBase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        End Set
    End Property

    ''' <summary>
    ''' The base paints first and the custom drawing then covers the whole client area. The text
    ''' brush is created before the Try so the Finally can always dispose it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim objTextFrontBrush As New SolidBrush(ForeColor)
        MyBase.OnPaint(e)
        Try

            If mblnShowBackCustomizedColor Then
                If Not mblnHovering Then
                    Dim objRectangle As Rectangle = ClientRectangle    'Gets client area to draw in
                    Dim objAlignment As New StringFormat()
                    objAlignment.Alignment = StringAlignment.Center
                    objAlignment.LineAlignment = StringAlignment.Center
                    e.Graphics.Clear(BackColor)
                    e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    'Do that vertical fade
                    Dim vectTopLeft As New Point(0, 0)
                    ' Gradient runs top to bottom: for a 30-pixel-high button, row 0 has the first
                    ' colour and row 30 the second.
                    Dim vectBottomRight As New Point(0, objRectangle.Height) 'Vertical fade
                    Dim objBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
                        vectTopLeft, _
                        vectBottomRight, _
                        mobjDeSelectedBackColorGrad1, _
                        mobjDeSelectedBackColorGrad2)

                    e.Graphics.FillRectangle(objBrush, objRectangle)
                    System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, objRectangle, Color.Black, Windows.Forms.ButtonBorderStyle.Outset)

                    ' Removing "&" keeps mnemonic markers out of the drawn text, so "&Save" is
                    ' drawn as "Save".
                    e.Graphics.DrawString(Text.Replace("&", ""), Font, objTextFrontBrush, objRectangle, objAlignment)
                    objAlignment.Dispose()

                    vectTopLeft = New Point 'Point
                    vectBottomRight = New Point 'Point
                    objBrush.Dispose()
                    objBrush = Nothing
                End If
            End If

            ' Drawn whether or not customised colours are on, inset 3 pixels on each side: a 75x23
            ' button gets a 69x17 rectangle at (3,3).
            If mblnFocus Then
                ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(3, 3, Width - 6, Height - 6), Color.Red, BackColor)
            End If
        Catch ex As Exception
            ' A drawing failure is only written to debug output, so the button may be left partly
            ' drawn.
            System.Diagnostics.Debug.WriteLine("Error in Button Painting." & ex.Message)
        Finally
            objTextFrontBrush.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Draws through CreateGraphics rather than the paint cycle, so the hover look lasts only until
    ''' the next Paint redraws the deselected gradient. mblnHovering is True only while this method
    ''' draws.
    ''' </summary>
    Protected Overrides Sub OnMouseHover(ByVal e As EventArgs)
        Dim objTextFrontBrush As New SolidBrush(ForeColor)
        Dim objGraphics As Graphics = Nothing
        Try
            If mblnShowBackCustomizedColor Then
                Dim objRectangle As Rectangle = ClientRectangle    'Gets client area to draw in
                Dim objAlignment As New StringFormat()
                objAlignment.Alignment = StringAlignment.Center
                objAlignment.LineAlignment = StringAlignment.Center
                mblnHovering = True

                objGraphics = CreateGraphics()
                objGraphics.Clear(BackColor)
                objGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                'Do that vertical fade
                Dim vectTopLeft As New Point(0, 0)
                Dim vectBottomRight As New Point(0, objRectangle.Height) 'Vertical fade
                Dim objBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
                    vectTopLeft, _
                    vectBottomRight, _
                    mobjSelectedBackColorGrad1, _
                    mobjSelectedBackColorGrad2)

                objGraphics.FillRectangle(objBrush, objRectangle)
                ' The white dotted border distinguishes the hover state from the black outset
                ' border drawn in OnPaint.
                System.Windows.Forms.ControlPaint.DrawBorder(objGraphics, objRectangle, Color.White, Windows.Forms.ButtonBorderStyle.Dotted)
                objGraphics.DrawString(Text.Replace("&", ""), Font, objTextFrontBrush, objRectangle, objAlignment)

                mblnHovering = False
                ' Clearing the flag makes later paints skip the red focus rectangle until
                ' OnGotFocus sets it again.
                mblnFocus = False
                vectTopLeft = New Point 'Point
                vectBottomRight = New Point 'Point
                objBrush.Dispose()
                objBrush = Nothing
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in OnMouseHover." & ex.Message)
        Finally
            objTextFrontBrush.Dispose()
            ' Checked for Nothing because an exception can occur before CreateGraphics has
            ' returned.
            If objGraphics IsNot Nothing Then
                objGraphics.Dispose()
            End If
        End Try
    End Sub
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Read by OnPaint to decide whether to draw the focus rectangle.
        mblnFocus = True
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        mblnFocus = False
        MyBase.OnLostFocus(e)
    End Sub
End Class
