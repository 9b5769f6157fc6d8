Option Strict On
Imports System.Configuration
Imports GUI.MenuColor
Imports System.Drawing

Public Class cmpMainMenu
	Inherits MainMenu
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Shared, so one colour serves every instance. If the settings are missing, the last
	''' colour stored here or through MyColor is applied.
	''' </summary>
	Private Shared mobjSelectedColor As Color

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
		SetUserDefinedColor()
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

	Public Property MyColor() As Color
		Get
			Return mobjSelectedColor
		End Get
		Set(ByVal Value As Color)
			mobjSelectedColor = Value
		End Set
	End Property

	Public Sub SetUserDefinedColor()
		Dim lintColorValue As Integer
		Dim lintRed, lintGreen, lintBlue As Integer

		' GetForm is Nothing until the menu is on a form, so the colour is applied only after
		' that.
		If GetForm() Is Nothing Then Exit Sub
		Dim appReader As AppSettingsReader = New AppSettingsReader()
		Try

			' A channel stays -1 if its read fails, and the colour is then left unchanged.
			lintRed = -1
			lintGreen = -1
			lintBlue = -1
			lintRed = CInt(appReader.GetValue("MainMenuColorR", GetType(String)))
			lintGreen = CInt(appReader.GetValue("MainMenuColorG", GetType(String)))
			lintBlue = CInt(appReader.GetValue("MainMenuColorB", GetType(String)))
		Catch ex As Exception
			Debug.Write("Exception setting Main Menu color")
		End Try

		' A channel above 255 makes CByte throw, and this is outside the Try.
		If lintRed >= 0 AndAlso lintGreen >= 0 AndAlso lintBlue >= 0 Then
			mobjSelectedColor = Color.FromArgb(CByte(lintRed), CByte(lintGreen), CByte(lintBlue))
		End If
		lintColorValue = ColorTranslator.ToWin32(mobjSelectedColor)
		' Set the menu colors
		MenuColor.SetMenuColour(GetForm.Handle.ToInt32, lintColorValue, True)

	End Sub
End Class
