' Shows the users blocked under MTM and lets the operator unblock checked ones. The load button
' fills ctlInheritedList from the server's reply, and the unblock handler reads the checked rows
' of that same list, so users must be loaded before any can be unblocked. Both handlers parse the
' server reply with RecordSplitter.RecordHelper, treating field (0,0) as the status and field
' (0,1) as the error text.
Imports System.Text

Partial Public Class FrmMTMBlockedUser

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnBlockedUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlockedUsers.Click
        Dim rhBlockedUser As RecordSplitter.RecordHelper
        Dim larrOutputValues(2) As String
        Dim larrInputValues(2) As String
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Both value arrays go out unfilled, so the request carries no filter.
            Dim lstrReturnString As String = GetDataFromServer("ListMtmBlockUsers", larrInputValues, larrOutputValues, False, Nothing, False, "")
            rhBlockedUser = New RecordSplitter.RecordHelper(lstrReturnString)
            ' Status 0 means success; the whole raw reply is then handed to the list control,
            ' which does its own parsing.
            If Convert.ToInt16(rhBlockedUser.getField(0, 0)) = 0 Then
                ctlInheritedList.SetMessage(lstrReturnString)
            Else
                MessageBox.Show(rhBlockedUser.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to load blocked users: " & ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, so the wait cursor is cleared even after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnUnblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnblock.Click
        ' An empty list ends the handler with no message.
        If ctlInheritedList.Items.Count <= 0 Then
            Return
        End If

        If (ctlInheritedList.CheckedItems.Count = 0) Then
            MessageBox.Show("Select user(s) to unblock", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            If MessageBox.Show("Are you sure you want to Delete the selected Trading Right Record ?", GUI.Constants.MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim strreturnSting As String
                Dim larrOutputValues(3) As String
                Dim larrInputValues(3) As String
                Dim rhReturnString As RecordSplitter.RecordHelper
                Dim sbIds As StringBuilder

                If ctlInheritedList.CheckedItems.Count > 0 Then
                    sbIds = New StringBuilder()
                    For Each checkedItem As ListViewItem In ctlInheritedList.CheckedItems
                        ' The second column of each checked row supplies its id, and a comma
                        ' follows every id.
                        sbIds.Append(checkedItem.SubItems(1).Text).Append(",")
                    Next
                End If
                ' The field name goes in slot 0 of the input array and the matching id list in
                ' slot 0 of the output array.
                larrInputValues(0) = Constants.TradingRights.f_Id
                ' Drops the trailing comma: ids 12 and 15 build "12,15," and become "12,15".
                larrOutputValues(0) = sbIds.ToString().Substring(0, sbIds.ToString().Length - 1)
                strreturnSting = GetDataFromServer("DeleteMtmTradingRight", larrInputValues, larrOutputValues, False, Nothing, False, "")
                rhReturnString = New RecordSplitter.RecordHelper(strreturnSting)
                ' Any status other than SUCCESS_FLAG shows the server's message in field 1.
                If CInt(rhReturnString.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                    MessageBox.Show("Checked Users are unblocked")

                Else
                    MessageBox.Show(rhReturnString.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in MTMBlock usres On unblocked option" & ex.Message.ToString & " " & DateTime.Now.ToString)
            MessageBox.Show("Unable to unblock the selected users: " & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub FrmMTMBlockedUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
