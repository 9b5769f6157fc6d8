''' <summary>
''' Text box with a white background and a FixedSingle border. Its font is a regular-style copy of
''' the parent's font, and its fore color comes from the parent but is forced to black whenever it
''' would match the background. Typed '|' and '~' characters are rejected. The Font setter ignores
''' the value it is given. The shadowing Enabled property switches the background between gray and
''' white.
''' </summary>
Public Class cmpTextbox
    Inherits System.Windows.Forms.TextBox
    'inherits from TextBox

    Private mblnSkipFontOverride As Boolean
    ''' <summary>
    ''' This field is never assigned in this class, so Dispose finds it Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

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
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))

    End Sub

    ''' <summary>
    ''' The given font is discarded. With a parent, a regular-style copy of the parent's font is
    ''' used instead. Without a parent, the font does not change.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If Me.Parent IsNot Nothing Then
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows means only assignments through a cmpTextbox reference recolor the box: gray when
    ''' disabled, white when enabled. Setting Enabled through a Control-typed reference changes no
    ''' color.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
            If Not Value Then
                Me.BackColor = Color.Gray
            Else
                Me.BackColor = Color.White
            End If
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Me.Parent IsNot Nothing Then
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.BackColor = Color.White

            ' ToArgb compares only the color values, so a named White and an ARGB white both
            ' match. A plain Color comparison would treat them as different, because it also
            ' compares names.
            If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
                MyBase.ForeColor = Color.Black
            End If

            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' The fore color is checked against the current background, which is Gray while the box is
    ''' disabled, so a gray parent fore color becomes Black.
    ''' </summary>
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor

        If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
            MyBase.ForeColor = Color.Black
        End If
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' The parent's back color is ignored. The background is set to White even when the box is
    ''' disabled and gray.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As EventArgs)
        MyBase.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' FixedSingle is forced on every style change, before the base handling runs.
    ''' </summary>
    Protected Overrides Sub OnStyleChanged(ByVal e As EventArgs)
        Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        MyBase.OnStyleChanged(e)
    End Sub

    ''' <summary>
    ''' Marking the key handled stops these characters from being typed in. Only keystrokes are
    ''' filtered: text that is pasted or assigned to Text is not checked.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "|" OrElse e.KeyChar = "~" Then
            ' Don't allow character
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
