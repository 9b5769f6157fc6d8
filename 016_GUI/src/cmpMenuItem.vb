Imports System.Windows.Forms.Form

''' <summary>
''' Menu item that either brings a stored child form to the front when clicked or just carries a
''' link URL for its click handler to read.
''' </summary>
Public Class cmpMenuItem
	Inherits MyMenuItem
	Private frmMyMdiChildForm As System.Windows.Forms.Form
	Private mstrLinkUrl As String = ""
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
		components = New System.ComponentModel.Container
	End Sub

	''' <summary>
	''' Only this constructor wires OnClick2, so only items built here react to the stored form.
	''' </summary>
	Public Sub New(ByVal pstrTitle As String, ByRef pfrmMyChildForm As System.Windows.Forms.Form)
		MyBase.New()
		Text = pstrTitle
		Me.InitializeComponent()
		frmMyMdiChildForm = pfrmMyChildForm

		'should be assigned last so that the menuitem will not raise a click
		'event before the necessary properties are set.
		AddHandler Click, AddressOf OnClick2
	End Sub

	''' <summary>
	''' OnClick2 is not attached here; clicking runs only pobjEventHandler, which can read
	''' GetLinkURL.
	''' </summary>
	Public Sub New(ByVal pstrTitle As String, ByVal pstrLinkURL As String, ByVal pobjEventHandler As EventHandler)
		MyBase.New(pstrTitle, Nothing, pobjEventHandler, Shortcut.None)
		Text = pstrTitle
		Me.InitializeComponent()
		mstrLinkUrl = pstrLinkURL
	End Sub

	''' <summary>
	''' Replaces the form that OnClick2 acts on.
	''' </summary>
	Public WriteOnly Property MyMdiChildForm() As System.Windows.Forms.Form
		Set(ByVal Value As System.Windows.Forms.Form)
			frmMyMdiChildForm = Value
		End Set
	End Property

	''' <summary>
	''' Does nothing if no form is stored or it is disposed. A minimized form is only restored
	''' to Normal. Activate is called only when it was not minimized.
	''' </summary>
	Protected Sub OnClick2(ByVal pobjSender As Object, ByVal e As EventArgs)
		If Not frmMyMdiChildForm Is Nothing Then
			If Not frmMyMdiChildForm.IsDisposed Then
				If frmMyMdiChildForm.WindowState = FormWindowState.Minimized Then
					frmMyMdiChildForm.WindowState = FormWindowState.Normal
				Else
					frmMyMdiChildForm.Activate()
				End If
			End If
		End If
	End Sub

	Public Function GetLinkURL() As String
		Return mstrLinkUrl
	End Function
End Class
