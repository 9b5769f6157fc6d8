' The form lists, adds, edits and deletes DMat account numbers for the chosen back-office id, and
' every action calls the same server operation "GetDmatDetails" with a different RType: 1 to
' refresh, 2 to add, 3 to modify and 4 to delete. Each handler fills a value array indexed by the
' Parameters enum, in step with the name array filled at load, so each name and value pair up by
' position. Add, edit and delete parse the reply with RecordHelper and, on success, call the
' refresh handler to reload the list. The add/edit group box is shared: btnADD and btnEDIT show it
' and raise the matching confirm button, and cancel hides it.
Imports RecordSplitter
Imports GUI
Imports System.Reflection
Imports Utilities.UtilitiesHelper
Imports InheritedList

Public Class frmAddDMatAccountNumber

    ''' <summary>
    ''' The enum values are used as array indexes 0 to 4 into both the name array and each value
    ''' array, so their order fixes which name goes with which value.
    ''' </summary>
    Private Enum Parameters
        BackofficeId
        RType
        NewDMatAccNo
        EditId
        DelIds
    End Enum

    ''' <summary>
    ''' Upper bound 6 gives seven slots, of which the enum fills indexes 0 to 4 and the rest stay
    ''' Nothing; each handler's value array is declared the same size.
    ''' </summary>
    Private mobjPararmeterNames(6) As String

    Private Sub frmAddDMatAccountNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOfficeIdControl.LoginDetails = gobjUtilityLoginDetails
        ' The names must be filled here before any button calls the server, because every handler
        ' passes this array as is.
        FillParameterNames()
    End Sub

    Private Sub FillParameterNames()
        mobjPararmeterNames(Parameters.BackofficeId) = "USBackOfficeId"
        mobjPararmeterNames(Parameters.RType) = "RType"
        mobjPararmeterNames(Parameters.NewDMatAccNo) = "newDmatAccNo"
        mobjPararmeterNames(Parameters.EditId) = "lIDs"
        mobjPararmeterNames(Parameters.DelIds) = "lDelIDs"
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strResult As String = ""
        Dim strParameters(6) As String
        ' Only the id and RType are set for a refresh, so the other value slots stay Nothing.
        strParameters(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' The Integer is converted implicitly to the string "1" on assignment into the String
        ' array.
        strParameters(Parameters.RType) = 1
        Try
            strResult = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParameters, False, Nothing, False, "")
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The first character of the reply is the status flag; on success the whole reply, flag
        ' included, is handed to the list view.
        If strResult.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            lstListView.SetMessage(strResult)
        Else
            ' Dropping the first two characters removes the flag and the character after it,
            ' leaving the error text to show.
            strResult = strResult.Substring(2)
            MessageBox.Show(strResult, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' The two confirm buttons share the group box, and bringing one to the front while sending
        ' the other back decides which one the user sees and clicks.
        grpAdd.Visible = True
        btnAddAccountNo.BringToFront()
        btnEditAccountNo.SendToBack()
    End Sub

    Private Sub btnEDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEDIT.Click
        If lstListView.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select an Account Number to Edit", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        grpAdd.Visible = True
        ' Only the first checked item is used even when several are checked, and column 1 holds
        ' the account number that prefills the text box.
        txtAccountNumber.Text = lstListView.CheckedItems(0).SubItems(1).Text
        btnEditAccountNo.BringToFront()
        btnAddAccountNo.SendToBack()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstListView.CheckedItems.Count > 0 Then
            Dim strResult As String = ""
            Dim strParameters(6) As String
            Dim objIds As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim objRecordHelper As RecordSplitter.RecordHelper
            strParameters(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
            strParameters(Parameters.RType) = 4

            Dim intCnt As Integer
            ' Column 0 of each checked row holds its id; for ids 12 and 15 this builds "12,15,"
            ' before the trailing comma is trimmed below.
            For intCnt = 0 To lstListView.CheckedItems.Count - 1
                objIds.Append(lstListView.CheckedItems(intCnt).SubItems(0).Text)
                objIds.Append(",")
            Next
            If objIds.Length > 0 Then
                objIds.Remove(objIds.Length - 1, 1)
            End If
            strParameters(Parameters.DelIds) = objIds.ToString
            Try
                strResult = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParameters, False, Nothing, False, "")
                objRecordHelper = New RecordSplitter.RecordHelper(strResult)
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' Field (0,0) of the parsed reply is the status flag and field (0,1) carries the
            ' server's message.
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MessageBox.Show("Successfully Deleted", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The refresh handler ignores its arguments, so passing Nothing reloads the list
                ' for the same back-office id.
                btnRefresh_Click(Nothing, Nothing)
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Please select a record to delete", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        grpAdd.Visible = False
    End Sub

    Private Sub btnAddAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAccountNo.Click
        Dim strResult As String = ""
        Dim strParameters(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        strParameters(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        strParameters(Parameters.RType) = 2  '2 is ADD
        strParameters(Parameters.NewDMatAccNo) = txtAccountNumber.Text

        Try
            strResult = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParameters, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strResult)
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MessageBox.Show("Successfully Added", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            grpAdd.Visible = False
            ' Clearing the box means the next add, which only shows the group, starts empty.
            txtAccountNumber.Text = ""
            btnRefresh_Click(Nothing, Nothing)
        Else
            MessageBox.Show(objRecordHelper.getField(0, 1), Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub btnEditAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccountNo.Click
        Dim strResult As String = ""
        Dim strParameters(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        strParameters(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        strParameters(Parameters.RType) = 3 ' 3 is for Modify;
        strParameters(Parameters.NewDMatAccNo) = txtAccountNumber.Text
        ' The selection is checked again because rows can be unchecked after btnEDIT opened the
        ' group.
        If lstListView.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select an Account Number to Edit", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The id from column 0 of the first checked row tells the server which record the new
        ' number replaces.
        strParameters(Parameters.EditId) = lstListView.CheckedItems(0).SubItems(0).Text
        Try
            strResult = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParameters, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strResult)
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MessageBox.Show("Successfully Edited", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            grpAdd.Visible = False
            txtAccountNumber.Text = ""
            btnRefresh_Click(Nothing, Nothing)
        Else
            ' Unlike add and delete, a failed edit shows a fixed message instead of the server's
            ' field (0,1).
            MessageBox.Show("There was some error while editing the Account Number ", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
