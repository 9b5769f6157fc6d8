' Radio button whose font, fore color and back color follow its parent, each guarded by its own
' Skip flag, with FlatStyle held at System. While their flag is False, the Font and BackColor
' setters discard the value given and copy the parent's instead. The parent-change and
' parent-event overrides reapply these rules when the parent or its appearance changes. FlatStyle
' only changes through InitializeComponent writing the base value, because the shadowing property
' ignores assignments. Set the flags before parenting or assigning, since a value set while its
' flag is False is lost.
Imports System.ComponentModel

Public Class cmpRadioButton
    Inherits System.Windows.Forms.RadioButton
    'inherits from Radio button
    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean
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
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        MyBase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))

    End Sub
    ''' <summary>
    ''' With the flag set, the value is kept. Otherwise the parent's color is copied, and with no
    ''' parent the assignment changes nothing.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = Value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.BackColor = Me.Parent.BackColor
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This setter copies the parent's font as it is, while OnParentChanged and OnParentFontChanged
    ''' build a Regular copy. For example, a bold parent font stays bold through this setter but
    ''' becomes regular through the events.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If mblnSkipFontOverride Then
                MyBase.Font = Value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.Font = Me.Parent.Font
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base property, so assignments made through a cmpRadioButton reference are
    ''' ignored. An assignment made through a RadioButton-typed reference still reaches the base
    ''' property.
    ''' </summary>
    Public Shadows Property FlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return MyBase.FlatStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.FlatStyle)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Each of the three values is copied independently, according to its own flag. Detaching from
    ''' a parent leaves all three unchanged.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Me.Parent IsNot Nothing Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Me.Parent.ForeColor
            End If
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' This handler goes through Me.BackColor rather than MyBase, so the setter's flag check runs
    ''' again before the parent's color is copied.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As EventArgs)
        If Not mblnSkipBackColorOverride Then
            Me.BackColor = Me.Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As EventArgs)
        If Not mblnSkipForeColorOverride Then
            MyBase.ForeColor = Me.Parent.ForeColor
        End If
        MyBase.OnParentForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As EventArgs)
        If Not mblnSkipFontOverride Then
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
        End If
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' The base handler runs first. The back color is then re-synced only while this button is
    ''' visible.
    ''' </summary>
    Protected Overrides Sub OnParentVisibleChanged(ByVal e As EventArgs)
        MyBase.OnParentVisibleChanged(e)
        If Not mblnSkipBackColorOverride Then
            If Me.Visible Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
        End If
    End Sub

#Region " Properties "

    ''' <summary>
    ''' When True, Font assignments are kept as given and parent font changes are ignored. When
    ''' False, the font follows the parent.
    ''' </summary>
    Property SkipFontOverride() As Boolean
        Get
            Return mblnSkipFontOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipFontOverride = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, BackColor assignments are kept and the parent's back color is no longer copied on
    ''' parent change, visibility change or color change.
    ''' </summary>
    Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, the parent's fore color is no longer copied, either on parent change or on a
    ''' parent fore color change.
    ''' </summary>
    Property SkipForeColorOverride() As Boolean
        Get
            Return mblnSkipForeColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipForeColorOverride = Value
        End Set
    End Property

#End Region

End Class
