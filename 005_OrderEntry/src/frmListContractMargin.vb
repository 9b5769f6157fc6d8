' Shows a contract-margin list control paired at construction with a new frmContractMargin form;
' when this form closes, it notifies the control, then that form, through two events.
Imports System.ComponentModel

Public Class frmListContractMargin
	Inherits GUI.cmpForm

	Public Event FormClosing1()
	Public Event FormClosing2()

#Region "   Windows Form Designer generated code   "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		InitializeCustomComponent()

	End Sub

	''' <summary>
	''' Links the control and the detail form to each other and reads the control's ContractMargin
	''' from that same form instance.
	''' </summary>
	Private Sub InitializeCustomComponent()
		Dim lfrmContractMargin As New frmContractMargin
		lfrmContractMargin.ListContractMargin = ctlListContractMargin
		ctlListContractMargin.GetParentForm = Me
		ctlListContractMargin.IsMdiChild = gblnMDIChild
		ctlListContractMargin.CalledForm = lfrmContractMargin
		ctlListContractMargin.ContractMargin = lfrmContractMargin.ContractMargin
		ctlListContractMargin.ProfileVisible = gblnProfiles
		AddHandler FormClosing1, AddressOf ctlListContractMargin.MainFormIsActuallyClosed
		AddHandler FormClosing2, AddressOf lfrmContractMargin.ParentFormClosing
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#End Region

	Private Sub frmListContractMargin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Raised in this order, so the list control handles closing before the detail form does.
		RaiseEvent FormClosing1()
		RaiseEvent FormClosing2()
	End Sub
End Class
