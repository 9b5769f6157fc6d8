' Wraps the export form: write-only properties pass a user name, form name and two controls to
' frmExport, and ShowForm opens it modally.
Option Strict Off
Option Explicit On

Public Class clsExport

    Public Sub ShowForm()

        ' Using disposes the form when ShowDialog returns, so each call opens a new instance.
        Using frm As New frmExport
            frm.ShowDialog()
        End Using

    End Sub

    Public WriteOnly Property UserName() As String
        Set(ByVal value As String)
            frmExport.UserName = value
        End Set
    End Property

    Public WriteOnly Property FormName() As String
        Set(ByVal value As String)
            frmExport.FormName = value
        End Set
    End Property

    Public WriteOnly Property CtlListView1() As Windows.Forms.Control
        Set(ByVal value As Windows.Forms.Control)
            ' Typed as Control, so any control type is accepted.
            frmExport.ListViewCtl1 = value
        End Set
    End Property

    Public WriteOnly Property CtlListView2() As Windows.Forms.Control
        Set(ByVal value As Windows.Forms.Control)
            frmExport.ListViewCtl2 = value
        End Set
    End Property

End Class
