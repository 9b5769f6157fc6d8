''' <summary>
''' A GroupBox whose font, text colour and background follow its parent container unless the
''' matching Skip flag is True. OnParentChanged copies all three when the box is placed in a parent,
''' and the OnParent*Changed overrides copy each one again whenever the parent's value changes. The
''' font is always taken in Regular style. While a flag is False, the BackColor and Font setters
''' discard the passed value and copy from the parent, or change nothing if there is no parent yet;
''' so the InitializeComponent assignments leave the base values unchanged at construction.
''' </summary>
Public Class cmpGroupBox
	Inherits System.Windows.Forms.GroupBox

	''' <summary>
	''' All three default to False, meaning follow the parent. Each is read only at a setter call or
	''' parent event, so toggling one reapplies nothing by itself; set it before the box is parented
	''' if its own value must survive OnParentChanged.
	''' </summary>
	Private mblnSkipFontOverride As Boolean
	Private mblnSkipBackColorOverride As Boolean
	Private mblnSkipForeColorOverride As Boolean
	Private components As System.ComponentModel.IContainer

	Public Sub New(ByVal Container As System.ComponentModel.IContainer)
		Me.New()

		' Required for Windows.Forms Class Composition Designer support
		Container.Add(Me)
	End Sub

	Public Sub New()
		MyBase.New()

		' This call is required by the Windows.Forms Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call
	End Sub

	' UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	' Required for Windows.Forms Class Composition Designer support
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.FlatStyle = FlatStyle.System
		Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
	End Sub

	Public Property SkipFontOverride() As Boolean
		Get
			Return mblnSkipFontOverride
		End Get
		Set(ByVal Value As Boolean)
			mblnSkipFontOverride = Value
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

	Public Property SkipForeColorOverride() As Boolean
		Get
			Return mblnSkipForeColorOverride
		End Get
		Set(ByVal Value As Boolean)
			mblnSkipForeColorOverride = Value
		End Set
	End Property

	Public Overrides Property BackColor() As System.Drawing.Color
		Get
			Return MyBase.BackColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			' With the flag False the given Value is dropped: setting Red under a parent whose
			' BackColor is Control leaves Control.
			If mblnSkipBackColorOverride Then
				MyBase.BackColor = Value
			Else
				If Not Parent Is Nothing Then
					MyBase.BackColor = Parent.BackColor
				End If
			End If

			' Calls the base handler directly, so the override below is bypassed; this runs on
			' every set, even with no parent.
			MyBase.OnParentBackColorChanged(EventArgs.Empty)
		End Set
	End Property

	Public Overrides Property Font() As System.Drawing.Font
		Get
			Return MyBase.Font
		End Get
		Set(ByVal Value As System.Drawing.Font)
			If mblnSkipFontOverride Then
				MyBase.Font = Value
			Else
				If Not Parent Is Nothing Then
					' Keeps the parent's family and size but drops the style: an 11pt Bold parent
					' font gives 11pt Regular here.
					MyBase.Font = New Font(Parent.Font, FontStyle.Regular)
				End If
			End If
		End Set
	End Property

	Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
		If Not MyBase.Parent Is Nothing Then
			' The copies run before MyBase.OnParentChanged, so anything the base raises already
			' sees the inherited values.
			If Me.mblnSkipFontOverride = False Then MyBase.Font = New Font(MyBase.Parent.Font, FontStyle.Regular)
			If Me.mblnSkipForeColorOverride = False Then MyBase.ForeColor = MyBase.Parent.ForeColor
			If Me.mblnSkipBackColorOverride = False Then MyBase.BackColor = MyBase.Parent.BackColor
		End If
		MyBase.OnParentChanged(e)
	End Sub

	Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
		If Me.mblnSkipBackColorOverride = False Then MyBase.BackColor = MyBase.Parent.BackColor
		MyBase.OnParentBackColorChanged(e)
	End Sub

	Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
		If Me.mblnSkipForeColorOverride = False Then MyBase.ForeColor = MyBase.Parent.ForeColor
		MyBase.OnParentForeColorChanged(e)
	End Sub

	Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
		If Me.mblnSkipFontOverride = False Then MyBase.Font = New Font(MyBase.Parent.Font, FontStyle.Regular)
		MyBase.OnParentFontChanged(e)
	End Sub

	Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
		MyBase.OnParentVisibleChanged(e)

		' The base handler runs first; the colour is then recopied only while this box is visible.
		If Not Me.mblnSkipBackColorOverride AndAlso Visible Then
			MyBase.BackColor = MyBase.Parent.BackColor
		End If
	End Sub

End Class
