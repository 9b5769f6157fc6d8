' A Windows Forms screen that lists the IP addresses for the back-office user picked in
' ctlBackOfficeId, as returned by the server, and lets the user add, edit or delete entries. The
' Find handler sends that user's login id to the list URL and then either shows the server's error
' text or passes the parsed records to the list control. Load, delete, column resizing and
' RefreshList all reuse the Find handler to reload the list. Add and edit open
' frmMaintainIPAddress and give it a reference to this form.
Imports RecordSplitter.RecordHelper
Imports Constants.ScreenConstants
Imports Constants.UserConstants
Imports ListIPParameters = Constants.UserConstants
Imports RecordSplitter

Public Class frmListIPAddress
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel arrays of request parameter names and values, paired by index; cmdFind_Click sets
    ''' only index 0.
    ''' </summary>
    Dim mstrListIPParameters(4) As String
    Dim mstrListIPValues(4) As String

    Private Sub frmListIPAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ctlInheritedList.ScreenId = SCREEN_IPADDRESS
        ctlBackOfficeId.Focus()
        ' Runs a search at once, so the list is filled as soon as the form opens.
        cmdFind_Click(sender, e)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim strResponse As String
        Dim objRecordHelper As RecordHelper

        Try
            Me.Cursor = Cursors.WaitCursor
            mstrListIPParameters(0) = ListIPParameters.PARAMUSERLOGINID
            mstrListIPValues(0) = ctlBackOfficeId.SubUserLoginId

            ' Field (0,0) of the parsed response is a status code and field (0,1) holds the
            ' server's message.
            strResponse = GetDataFromServer(URL_LIST_I_P_ADDRESS, mstrListIPParameters, mstrListIPValues)
            objRecordHelper = New RecordHelper(strResponse)

            ' For example, a status of "0" passes the records to the list, while "3" shows the
            ' message in field (0,1). A status that is not numeric makes Convert.ToInt16 throw,
            ' which the Catch block reports.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlInheritedList.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message() & " occured trying to get list of IP Addresses", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Resets the cursor on every path, including after a successful load.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim objfrmIPAddress As frmMaintainIPAddress = New frmMaintainIPAddress()
        ' Edit passes the selected row's id here; add passes -1 because no row is chosen.
        objfrmIPAddress.Id = -1
        ' When the application runs as an MDI app, the new form joins this form's MDI parent.
        If gblnMDIChild Then
            objfrmIPAddress.MdiParent = Me.MdiParent
        End If
        objfrmIPAddress.FrmListIPAddress = Me


        objfrmIPAddress.Show()

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim objfrmIPAddress As frmMaintainIPAddress = New frmMaintainIPAddress()

        ' Edit and delete act only on the first selected row, and sub-item 0 of that row holds its
        ' id.
        If ctlInheritedList.SelectedIndices.Count > 0 Then
            System.Diagnostics.Debug.WriteLine(ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(1).Text)
            objfrmIPAddress.Id = CLng(ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text)

            If gblnMDIChild Then
                objfrmIPAddress.MdiParent = Me.MdiParent
            End If
            objfrmIPAddress.FrmListIPAddress = Me

            objfrmIPAddress.Show()
        Else
            MessageBox.Show("Please select a Row to Edit", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Makes the form visible again, since the Closing handler may have hidden it. It then reruns
    ''' the search with Nothing arguments, which cmdFind_Click does not read.
    ''' </summary>
    Public Sub RefreshList()
        Me.Visible = True
        cmdFind_Click(Nothing, Nothing)
    End Sub
    Public ReadOnly Property ScreenId() As String
        Get
            Return SCREEN_IPADDRESS
        End Get
    End Property

    ''' <summary>
    ''' When the user closes it, closing is cancelled and the form only hidden, so this instance
    ''' and its list stay alive; RefreshList makes it visible again.
    ''' </summary>
    Private Sub frmListIPAddress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' If the arguments are not FormClosingEventArgs, the close reason is unknown and the form
        ' is hidden, as it would be for a user close. Other close reasons, such as application
        ' exit, let the close go ahead.
        Dim objClosingArgs As FormClosingEventArgs = TryCast(e, FormClosingEventArgs)
        If objClosingArgs IsNot Nothing AndAlso objClosingArgs.CloseReason <> CloseReason.UserClosing Then
            Return
        End If
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Reloads the list after the user finishes resizing or moving a column.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        cmdFind_Click(Me, New EventArgs())
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objRecordHelper As RecordHelper
        Dim mParameters(3) As String
        Dim mValues(3) As String
        Try
            If ctlInheritedList.SelectedIndices.Count > 0 Then
                mParameters(0) = PARAMIPADDRESSID

                mValues(0) = ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text
                Dim strResponse As String = GetDataFromServer(URL_DELETE_I_P_ADDRESS, mParameters, mValues)
                objRecordHelper = New RecordHelper(strResponse)
                ' Only a status of exactly 0 counts as success, and the list is then reloaded; any
                ' other status shows the server's message.
                If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                    MessageBox.Show("Deleted successfully.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.Default
                    cmdFind_Click(Me, New EventArgs())
                Else
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Please select a Row to Delete.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message() & " occurred trying to delete the IP Address", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
