Partial Public Class frmChart
	Inherits System.Windows.Forms.Form

#Region " Variables "

	Dim mblnIsTechnicalChart As Boolean = False
	Dim currentBar As Integer = 0

	Dim mintMax As Integer = 0
	Dim mintMean As Integer = 0
	Dim mintMin As Integer = 0
	Dim mintReg As Integer = 0
	Dim mintSD As Integer = 0
	Dim mintSelectedSeries As Integer = 0
	''' <summary>
	''' New Object(0, 0) {} makes a one-by-one array holding a single Nothing, not an empty array,
	''' so both upper bounds read 0 until it is replaced.
	''' </summary>
	Dim vArray(,) As Object = New Object(0, 0) {}
	Private mintRowCount As Integer = 0
	Private mblnIsDefault As Boolean = True
	Private mblnUseDefaultColors As Boolean = False
	Private mintIntraDayDiv As Integer = -1
	Private mintChartType As Integer = 0
#End Region

#Region " Windows Form Designer generated code "

	''' <summary>
	''' The control fields below stay Nothing until InitializeComponent has run.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Other managed components are released only on an explicit Dispose; during finalization
		' they may already have been collected.
		If disposing Then
			' The container is checked first because it may never have been created.
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' The base call runs whether or not disposing is set, so the form's own resources are
		' always released.
		MyBase.Dispose(disposing)
	End Sub

	Public WithEvents cboPriceStyles As GUI.cmpCombobox

#End Region

End Class
