' A checkbox that, by default, copies its font (regular style), fore colour and back colour from
' its parent. Three Skip flags let each property opt out. The BackColor and Font setters and the
' parent-change hooks all check the same flags. With a flag False, an assigned value is replaced
' by the parent's; with it True, the value passes through and later parent changes leave that
' property alone. ForeColor has no setter override, so only the hooks read SkipForeColorOverride.
Option Strict On


Imports System.ComponentModel


Public Class cmpCheckbox

    ''' <summary>
    ''' Each flag must be True before its property is assigned, or the assigned value is replaced by
    ''' the parent's.
    ''' </summary>
    Private mblnSkipFontOverride As Boolean ' Should not override the custom font
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' With the flag off the value is ignored and the parent's colour is used; without a
            ' parent nothing changes.
            If (Me.mblnSkipBackColorOverride) Then
                MyBase.BackColor = Value
            Else
                If Not (Parent) Is Nothing Then
                    MyBase.BackColor = Parent.BackColor

                End If
            End If
        End Set
    End Property


    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If (Me.mblnSkipFontOverride) Then
                MyBase.Font = Value
            Else
                If Not (Parent) Is Nothing Then

                    ' Keeps the parent's family and size but forces Regular, so a parent font of
                    ' Arial 9 Bold gives Arial 9 Regular.
                    MyBase.Font = New Font(Parent.Font, FontStyle.Regular)
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base property only for callers typed as cmpCheckbox; those assignments are
    ''' dropped, while a caller holding a base-typed reference still sets it.
    ''' </summary>
    Public Shadows Property FlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return MyBase.FlatStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.FlatStyle)
        End Set
    End Property

    ''' <summary>
    ''' On attach, copies each of the three properties from the new parent unless its Skip flag is
    ''' set, then lets the base raise ParentChanged.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not (Parent) Is Nothing Then

            If Not Me.mblnSkipFontOverride Then
                MyBase.Font = New Font(Parent.Font, FontStyle.Regular)
            End If
            If Not Me.mblnSkipForeColorOverride Then
                MyBase.ForeColor = Parent.ForeColor
            End If
            If Not Me.mblnSkipBackColorOverride Then
                MyBase.BackColor = Parent.BackColor

            End If
        End If

        MyBase.OnParentChanged(e)

    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not Me.mblnSkipBackColorOverride Then
            MyBase.BackColor = Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If Not Me.mblnSkipForeColorOverride Then
            MyBase.ForeColor = Parent.ForeColor

        End If
        MyBase.OnParentForeColorChanged(e)

    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not Me.mblnSkipFontOverride Then
            MyBase.Font = New Font(Parent.Font, FontStyle.Regular)

        End If
        MyBase.OnParentFontChanged(e)
    End Sub

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        ' The base runs first; the parent's back colour is then copied again, but only while this
        ' checkbox is visible.
        MyBase.OnParentVisibleChanged(e)
        If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
            MyBase.BackColor = Parent.BackColor
        End If
    End Sub

    Public Property SkipFontOverride() As Boolean


        Get
            SkipFontOverride = mblnSkipFontOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipFontOverride = Value
        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean


        Get
            SkipBackColorOverride = mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean


        Get
            SkipForeColorOverride = mblnSkipForeColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipForeColorOverride = Value
        End Set
    End Property

End Class
