''' <summary>
''' TabPage that follows its parent's colours, uses a bold copy of the parent font, and can reserve
''' room in its caption for the close button that cmpTabControl draws.
''' </summary>
Public Class cmpTabPage
    Inherits System.Windows.Forms.TabPage
    Private components As System.ComponentModel.IContainer
    Private mblnShowCloseButton As Boolean = False
    ''' <summary>
    ''' Caption as last assigned, without the padding added for the close button.
    ''' </summary>
    Private mstrMyText As String = ""

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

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
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
    End Sub

    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal Value As String)
            mstrMyText = Value
        End Set
    End Property
    ''' <summary>
    ''' Text reads this flag when padding the caption, so set it before Text. Changing it afterwards
    ''' leaves the existing caption as it was.
    ''' </summary>
    Public Property ShowCloseButton() As Boolean
        Get
            Return mblnShowCloseButton
        End Get
        Set(ByVal Value As Boolean)
            mblnShowCloseButton = Value
        End Set
    End Property

    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            'This is required when we use the ControlPaint.DrawBorder method in the OnPaint
            'event of the TabControl. We assing the border on the OnPaint event to ensure
            'the color we want is drawn.
            Return System.Windows.Forms.BorderStyle.FixedSingle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            'This ensures the BorderStyle property remains always set to BorderStyle.FixedSingle,
            'will not allow for changes at design or runtime, and will appear nice on the VS Properties..

            Value = System.Windows.Forms.BorderStyle.FixedSingle
        End Set
    End Property

#Region " Backcolor Property "
    ' When we create controls at runtime, we dont have access to a Parent...
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Whenever there is a parent, the parent's colour is reported, whatever was stored.
            If Not Me.Parent Is Nothing Then
                Return MyBase.Parent.BackColor
            Else
                Return MyBase.BackColor
            End If
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Value is ignored. With a parent its colour is copied, otherwise the stored colour
            ' stays. The base parent-colour handling then runs in either case.
            If Not Me.Parent Is Nothing Then
                MyBase.BackColor = Me.Parent.BackColor
            End If

            MyBase.OnParentBackColorChanged(System.EventArgs.Empty)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Value is ignored. The font is always a bold copy of the parent font, and nothing changes
    ''' without a parent.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If Not Me.Parent Is Nothing Then
                'Bold Font for TabControl.TabPage when Visual Styles Enabled
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
            End If
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not Me.Parent Is Nothing Then
            'Set default properties inherited from the TabControl
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor
            'Bold Font for TabControl.TabPage when Visual Styles Enabled
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As EventArgs)
        MyBase.BackColor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As EventArgs)
        'Bold Font for TabControl.TabPage when Visual Styles Enabled
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' Example: "Home" with ShowCloseButton becomes "Home   ." and cmpTabControl strips the final
    ''' dot when drawing, leaving blank space where the X sits.
    ''' </summary>
    Public Overrides Property [Text]() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            ' MyText keeps the caption without padding.
            mstrMyText = Value
            If mblnShowCloseButton Then
                'This is the spaces used to separate the X close button on the SelectedTab.
                MyBase.Text = Value & "   ."
            Else
                MyBase.Text = Value
            End If
        End Set
    End Property
End Class
