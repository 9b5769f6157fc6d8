' Base class for order-entry controls. Its context-menu items only raise events: AddBuySellControl
' with type 1 or 2, or RemoveBuySellControl with the control itself, and the host adds or removes
' controls. On load, the OrderEntryContextMenu app setting can remove the menu.
Imports System.Windows.Forms
Imports System.Configuration

Public Class BuySellControlBase

    Public Event RemoveBuySellControl(ByRef pobjControl As Control)
    Public Event AddBuySellControl(ByVal pintControlType As Integer)

    Private Sub mntAddCashOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddCashOrder.Click
        RaiseEvent AddBuySellControl(1)
    End Sub

    Private Sub mntAddDerivativeOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddDerivativeOrder.Click
        RaiseEvent AddBuySellControl(2)
    End Sub

    Private Sub mntRemoveOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRemoveOrder.Click
        RaiseEvent RemoveBuySellControl(Me)
    End Sub

    Private Sub BuySellControlBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objApp As New AppSettingsReader
            Dim lblnContextMenuEnabled As Boolean
            lblnContextMenuEnabled = True
            ' If the key is missing or cannot be read as a Boolean, GetValue throws and the empty
            ' catch leaves the context menu in place.
            lblnContextMenuEnabled = CBool(objApp.GetValue("OrderEntryContextMenu", GetType(Boolean)))
            If Not lblnContextMenuEnabled Then
                Me.ContextMenu = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
