''' <summary>
''' Panel that takes its parent's back color unless SkipBackColorOverride is set, and always takes
''' the parent's fore color and a bold copy of the parent's font. While the flag is False, the
''' BackColor setter ignores the value it is given and copies the parent's color. The parent-change
''' and parent-event overrides apply the same rule whenever the parent or its appearance changes.
''' Set the flag before parenting the panel or assigning BackColor, because a color assigned while
''' the flag is False is dropped.
''' </summary>
Public Class cmpPanel
    Inherits System.Windows.Forms.Panel
    'inherits from Panel
    Private mblnSkipBackColorOverride As Boolean = False
    ''' <summary>
    ''' Nothing in this class assigns this field, so it stays Nothing and Dispose skips it.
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
    End Sub

    ''' <summary>
    ''' With the flag set, the value is stored. Otherwise the parent's color is copied, or nothing
    ''' changes when the panel has no parent.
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
            MyBase.OnParentBackColorChanged(System.EventArgs.Empty)
        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    ''' <summary>
    ''' When the panel is attached to a parent, it copies the colors and font. When detached (Parent
    ''' is Nothing), it keeps its current values. The base call comes last, so handlers of
    ''' ParentChanged see the updated values.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Me.Parent IsNot Nothing Then
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Me.Parent.BackColor
            End If

            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Bold)
        End If

        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As EventArgs)
        If Not mblnSkipBackColorOverride Then
            MyBase.BackColor = Me.Parent.BackColor
        End If

        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    ''' <summary>
    ''' The font is rebuilt in bold on every change, so an 11 px regular parent font becomes an 11
    ''' px bold font here.
    ''' </summary>
    Protected Overrides Sub OnParentFontChanged(ByVal e As EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, System.Drawing.FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' The base handling runs first. The back color is then synced only while the panel itself is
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
End Class
