' Wraps a group's id and name as a list view row whose text shows the name.
Option Strict On
Option Explicit On

Public Class Groups
	Inherits System.Windows.Forms.ListViewItem
	Private mlngId As Long
	Private mstrName As String
	Public Sub New(ByVal pintGroupId As Long, ByVal pstrGroupName As String)
		mlngId = pintGroupId
		mstrName = pstrGroupName

		Me.Text = mstrName
	End Sub
	Public ReadOnly Property Id() As Long
		Get
			Return mlngId
		End Get
	End Property
	''' <summary>
	''' Shadows only hides the base Name, so code typed as ListViewItem reads the base value, which
	''' stays unset.
	''' </summary>
	Public Shadows ReadOnly Property Name() As String
		Get
			Return mstrName
		End Get
	End Property

End Class
