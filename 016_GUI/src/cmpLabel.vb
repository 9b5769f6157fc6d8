' A Label that mirrors its parent's font in Regular style, its ForeColor and its BackColor, each
' unless the matching Skip flag is True. Mirroring happens when the label is parented and whenever
' one of those parent values changes. For BackColor it also happens when the parent's visibility
' changes while the label is visible. The Font and BackColor setters keep the passed value only
' when the flag is set; otherwise they copy from the parent, or change nothing if there is no
' parent yet, which is the case for the InitializeComponent assignments.
Option Strict On
Public Class cmpLabel
	Inherits System.Windows.Forms.Label

	''' <summary>
	''' All three default to False, meaning follow the parent. They only steer later setter calls
	''' and parent events, so a flag changed after parenting leaves the current value in place until
	''' the next copy.
	''' </summary>
	Private mblnSkipFontOverride As Boolean
	Private mblnSkipBackColorOverride As Boolean
	Private mblnSkipForeColorOverride As Boolean
	Private components As System.ComponentModel.IContainer

	Public Sub New(ByVal Container As System.ComponentModel.IContainer)
		Me.New()

		'Required for Windows.Forms Class Composition Designer support
		Container.Add(Me)
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows.Forms Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required for Windows.Forms Class Composition Designer support
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		AutoSize = True
		BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
		Me.FlatStyle = System.Windows.Forms.FlatStyle.System
		Font = New System.Drawing.Font("Tahoma", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Size = New System.Drawing.Size(0, 20)
	End Sub

	Public Overrides Property BackColor() As System.Drawing.Color
		Get
			Return MyBase.BackColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			' Unlike the group box setter, no base notification follows, so setting a colour
			' raises nothing extra here.
			If mblnSkipBackColorOverride Then
				MyBase.BackColor = Value
			Else
				If Not Parent Is Nothing Then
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
			If mblnSkipFontOverride Then
				MyBase.Font = Value
			Else
				If Not Parent Is Nothing Then
					' An 8pt Italic parent font becomes 8pt Regular in the same family.
					MyBase.Font = New Font(Parent.Font, FontStyle.Regular)
				End If
			End If
		End Set
	End Property

	Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
		If Not MyBase.Parent Is Nothing Then
			' The copies run before the base call, so handlers triggered by MyBase.OnParentChanged
			' see the inherited values.
			If Me.mblnSkipFontOverride = False Then MyBase.Font = New Font(MyBase.Parent.Font, FontStyle.Regular)
			If Me.mblnSkipForeColorOverride = False Then MyBase.ForeColor = MyBase.Parent.ForeColor
			If Me.mblnSkipBackColorOverride = False Then MyBase.BackColor = MyBase.Parent.BackColor
		End If
		MyBase.OnParentChanged(e)
	End Sub

	Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
		If Me.mblnSkipBackColorOverride = False Then MyBase.BackColor = Parent.BackColor
		MyBase.OnParentBackColorChanged(e)
	End Sub

	Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
		If Me.mblnSkipForeColorOverride = False Then MyBase.ForeColor = Parent.ForeColor
		MyBase.OnParentForeColorChanged(e)
	End Sub

	Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
		' Reads Parent directly, relying on the control already being parented when the parent's
		' font changes.
		If Me.mblnSkipFontOverride = False Then MyBase.Font = New Font(Parent.Font, FontStyle.Regular)
		MyBase.OnParentFontChanged(e)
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

	Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
		MyBase.OnParentVisibleChanged(e)

		' The base handler runs first; a hidden label is skipped and keeps whatever background it
		' already had.
		If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
			MyBase.BackColor = Parent.BackColor
		End If
	End Sub

End Class
