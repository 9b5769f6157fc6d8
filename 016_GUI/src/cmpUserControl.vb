' User control that copies its parent's back colour, fore colour and font (in regular style)
' instead of keeping its own. Each parent-change override copies the parent's value and then calls
' the base handler. The mblnSkipOverride flag, exposed as SkipOverride, switches this copying off
' so that assigned values stay.
Option Explicit On 
Option Strict On

Public Class cmpUserControl
    Inherits System.Windows.Forms.UserControl

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent() 

    End Sub

    ''' <summary>
    ''' False by default, so copying from the parent stays on until SkipOverride is set to True.
    ''' </summary>
    Private mblnSkipOverride As Boolean

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)

            ' While copying is on, the assigned Value is discarded and the parent's colour is used
            ' instead; with no parent, nothing changes.
            If mblnSkipOverride Then
                MyBase.BackColor = Value
            Else
                If Not Parent Is Nothing Then
                    MyBase.BackColor = Parent.BackColor
                End If
            End If

            ' Calls the base handler directly, so this class's override does not copy from Parent
            ' a second time.
            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)

            ' Value is always ignored: the font is rebuilt from the parent's font in regular
            ' style, even when SkipOverride is True.
            If Not Parent Is Nothing Then
                MyBase.Font = New System.Drawing.Font(Parent.Font, FontStyle.Regular)
            End If

        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then
            If Not Parent Is Nothing Then
                MyBase.BackColor = Parent.BackColor
                MyBase.ForeColor = Parent.ForeColor
                MyBase.Font = New System.Drawing.Font(Parent.Font, FontStyle.Regular)
            End If
        End If

        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then
            MyBase.BackColor = Parent.BackColor
        End If

        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then
            MyBase.ForeColor = Parent.ForeColor
        End If

        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then
            MyBase.Font = New System.Drawing.Font(Parent.Font, FontStyle.Regular)
        End If

        MyBase.OnParentFontChanged(e)
    End Sub

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        ' Base handling runs first here, and the back colour is only copied again while this
        ' control is visible.
        MyBase.OnParentVisibleChanged(e)

        If Not mblnSkipOverride Then
            If Visible Then
                MyBase.BackColor = Parent.BackColor
            End If
        End If
    End Sub

    Public Property SkipOverride() As Boolean
        Get
            Return mblnSkipOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipOverride = Value
        End Set
    End Property

End Class
