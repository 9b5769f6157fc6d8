' Dialog that looks up groups on the server by name, shows the matches in a list, and reports the
' user's choice to its owner through the SelectedGroups event. A search fills lstGroups via
' FillListBox. OK joins the Text of every selected item with commas and raises the event. Any
' other close raises the event with "0" instead. The mblnGroupsSend flag, set by OK and read in
' Closing, keeps the event from firing twice.
Imports System.Data.SqlClient
Imports RecordSplitter
Imports GUI
Imports System.Text

Public Class frmSearchGroups

    ''' <summary>
    ''' Carries either the comma-joined Text of the selected list items or "0" when the form closes
    ''' without a confirmed selection.
    ''' </summary>
    Public Event SelectedGroups(ByVal pstrSelectedUsIds As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.Cursor = Cursors.WaitCursor
        Dim fields(2) As String
        Dim values(2) As String
        fields(0) = "GRNAME"
        values(0) = txtGroup.Text
        ' Only slot 0 is filled, passing the typed text as the GRNAME filter to the ListGroups
        ' request.
        Dim strReturn As String = modMDI.GetDataFromServer("ListGroups", fields, values, False, Nothing, False, "")
        Dim recordHelper As RecordHelper = New RecordHelper(strReturn)
        ' Field 0 of row 0 holds the status flag; anything other than SUCCESS_FLAG empties the
        ' list and reports no match.
        If recordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FillListBox(recordHelper, lstGroups, True)
        Else
            MessageBox.Show("Record not found", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lstGroups.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rows from ROW_DATA_START to numberOfRecords - 1 become list items. In group mode, columns 0
    ''' and 1 are read by position. Otherwise, user fields are looked up by name into EmployeeItem
    ''' objects. Layout is suspended while the list is rebuilt.
    ''' </summary>
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As System.Windows.Forms.ListBox, ByVal pblnUseGroup As Boolean)
        pstListBox.SuspendLayout()
        pstListBox.Items.Clear()
        pstListBox.DisplayMember = "Text"
        If pblnUseGroup = True Then
            Dim lintLoopIndex As Integer
            Dim lstrGroupName, lstrGroupNo As String


            For lintLoopIndex = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                lstrGroupNo = pobjRecordHelper.getField(lintLoopIndex, 0)
                lstrGroupName = pobjRecordHelper.getField(lintLoopIndex, 1)
                ' CLng throws if column 0 of a row is not numeric.
                pstListBox.Items.Add(New Groups(CLng(lstrGroupNo), lstrGroupName))
                'Next Loop
            Next lintLoopIndex
        Else
            Dim lintLoopIndex As Integer
            Dim lstrLoginID, lstrFirstName, lstrLastName, lstrBackOfficeID, lstrTraderId As String


            For lintLoopIndex = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                lstrTraderId = pobjRecordHelper.getFieldByName(lintLoopIndex, Constants.UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(lintLoopIndex, Constants.UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(lintLoopIndex, Constants.UserBean.f_LastName)
                lstrLoginID = pobjRecordHelper.getFieldByName(lintLoopIndex, Constants.UserBean.f_LoginId)
                lstrBackOfficeID = pobjRecordHelper.getFieldByName(lintLoopIndex, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lstrTraderId, lstrFirstName, lstrLastName, lstrLoginID, lstrBackOfficeID))
                'Next Loop
            Next lintLoopIndex
        End If

        pstListBox.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Set only after OK raises the event, so the Closing handler does not send "0" afterwards.
    ''' </summary>
    Dim mblnGroupsSend As Boolean = False
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lstGroups.SelectedItems.Count > 0 Then
            Dim lstrGroupNos As New StringBuilder
            Dim lintLoopIndex As Integer
            For lintLoopIndex = 0 To lstGroups.SelectedItems.Count - 1

                lstrGroupNos.Append(CType(lstGroups.SelectedItems(lintLoopIndex), Groups).Text)
                lstrGroupNos.Append(",")

                'Next Loop
            Next lintLoopIndex
            ' Drops the trailing comma, so items "A" and "B" give "A,B,", which becomes "A,B". The
            ' list is never empty here because the count was checked above.
            lstrGroupNos.Remove(lstrGroupNos.Length - 1, 1)

            RaiseEvent SelectedGroups(lstrGroupNos.ToString)
            mblnGroupsSend = True
            Me.Close()
        Else
            MessageBox.Show("Please Select a Group.", "Search Group", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSearchGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mblnGroupsSend Then
            ' Reached for Cancel and for any other close that did not go through OK.
            RaiseEvent SelectedGroups("0")
        End If
    End Sub
End Class
