' Windows form for browsing and searching client master records in a list view. Load sets up eight
' columns: a zero-width, hidden Id column and seven visible columns, each one seventh of the list
' width. The list-all button fills the rows from the controller's shared collection. Search fills
' them from the hash that SearchClientMaster returns for the seven text boxes. Both paths add
' sub-items in the same order as the columns and then sort the rows ascending.
Imports GUI
Imports System
Imports Ticker
Imports InheritedList
Imports Constants
Imports System.Timers

Public Class frmClientMasters
    Inherits GUI.cmpForm

    Private Sub frmClientMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' A width of 0 keeps the Id column in the list but hides it from view.
            ctlInheritedList.Columns.Add(UserBean.f_Id, 0, HorizontalAlignment.Center)
            ' Each visible column gets a seventh of the list width, and CInt rounds the result, so
            ' a 705-pixel list gives 100.71, which rounds to 101 per column.
            ctlInheritedList.Columns.Add(UserBean.f_LoginId, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_BackOfficeId, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_FirstName, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_LastName, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_Status, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_Type, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
            ctlInheritedList.Columns.Add(UserBean.f_CreatedAt, CInt(ctlInheritedList.Width / 7), HorizontalAlignment.Center)
        Catch ex As Exception
            ' Errors are only written to debug output, so a failure here leaves the grid with
            ' missing columns and shows no message.
            Debug.WriteLine("Error in frmClientMasters_Load,frmClientMasters:" & ex.Message)
        End Try

    End Sub
    Public Sub ListClientMasterDetailsAll()
        Dim hshClientMasters As ClientMastersHash
        Dim objItem As ListViewItem
        Dim objClientMasterBean As ClientMastersInfo

        ' This reads the collection that the controller already holds and does not query again. If
        ' it is Nothing, the text boxes and the existing rows stay as they are, and no message is
        ' shown.
        hshClientMasters = ClientMastersController.mobjClientMastersCollection
        Try
            If Not hshClientMasters Is Nothing Then

                ' The search boxes are emptied so they no longer show the criteria of an earlier
                ' search once the full list is displayed.
                Clearboxes()
                ctlInheritedList.Items.Clear()
                Dim enumator As IDictionaryEnumerator = hshClientMasters.GetEnumerator()
                While enumator.MoveNext
                    objClientMasterBean = CType(enumator.Value, ClientMastersInfo)
                    objItem = New ListViewItem
                    ' The item Text is USID as a string, and it is the key that the ascending sort
                    ' compares. Ids therefore sort as text, so "10" comes before "2".
                    objItem.Text = CStr(objClientMasterBean.USID)
                    ' Sub-items must be added in the exact order of the columns created in Load.
                    ' Reordering one list without the other puts values under the wrong headers.
                    objItem.SubItems.Add(objClientMasterBean.USLoginID)
                    objItem.SubItems.Add(objClientMasterBean.USBackOfficeID)
                    objItem.SubItems.Add(objClientMasterBean.FirstName)
                    objItem.SubItems.Add(objClientMasterBean.LastName)
                    objItem.SubItems.Add(objClientMasterBean.USstatus)
                    objItem.SubItems.Add(objClientMasterBean.USType)
                    objItem.SubItems.Add(objClientMasterBean.USCreatedAt)
                    ctlInheritedList.Items.Add(objItem)
                End While

                ' The sort runs once, after all rows are added. This orders the finished list by
                ' the hidden Id column's text.
                ctlInheritedList.Sorting = SortOrder.Ascending
                ctlInheritedList.Sort()
                enumator = Nothing
                objItem = Nothing
            End If
        Catch ex As Exception

            Debug.WriteLine("Error in ListAll Function,frmClientMasters:" & ex.Message)
        End Try
    End Sub

    Private Sub btnListAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAll.Click
        ListClientMasterDetailsAll()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnCloseForm.
    ''' </summary>
    Private Sub CmpButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        Me.Close()
    End Sub

    Private Sub btnClearBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearBoxes.Click
        Clearboxes()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim hshClientMasters As ClientMastersHash
        Dim objItem As ListViewItem
        Dim objClientMasterBean As ClientMastersInfo

        Try
            ' The raw text of all seven boxes is passed through as it is. Any filtering or
            ' matching is left to the controller.
            hshClientMasters = ClientMastersController.SearchClientMaster(txtLoginID.Text, txtBackOfficeID.Text, txtFirstName.Text, txtLastName.Text, txtUSstatus.Text, txtUSType.Text, txtUSCreatedAt.Text)
            ' A Nothing result means the search failed; the old rows are cleared and a message shown.
            If Not hshClientMasters Is Nothing Then
                ctlInheritedList.Items.Clear()
                Dim enumator As IDictionaryEnumerator = hshClientMasters.GetEnumerator()
                While enumator.MoveNext
                    objClientMasterBean = CType(enumator.Value, ClientMastersInfo)
                    objItem = New ListViewItem
                    objItem.Text = CStr(objClientMasterBean.USID)
                    objItem.SubItems.Add(objClientMasterBean.USLoginID)
                    objItem.SubItems.Add(objClientMasterBean.USBackOfficeID)
                    objItem.SubItems.Add(objClientMasterBean.FirstName)
                    objItem.SubItems.Add(objClientMasterBean.LastName)
                    objItem.SubItems.Add(objClientMasterBean.USstatus)
                    objItem.SubItems.Add(objClientMasterBean.USType)
                    objItem.SubItems.Add(objClientMasterBean.USCreatedAt)
                    ctlInheritedList.Items.Add(objItem)
                End While

                ctlInheritedList.Sorting = SortOrder.Ascending
                ctlInheritedList.Sort()
                enumator = Nothing
                objItem = Nothing
            Else
                ctlInheritedList.Items.Clear()
                MessageBox.Show("Search could not be completed")
            End If
        Catch ex As Exception
            ' The list is also cleared here, so rows added before an exception partway through
            ' filling are not left on screen.
            ctlInheritedList.Items.Clear()
            Debug.WriteLine("Error in Search Function,frmClientMasters:" & ex.Message)
            MessageBox.Show("Search could not be completed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets all seven criteria boxes. Both the Clear button and ListClientMasterDetailsAll call
    ''' it.
    ''' </summary>
    Private Sub Clearboxes()
        Try
            txtFirstName.SelectedText = ""
            txtLoginID.Text = ""
            txtBackOfficeID.Text = ""
            txtFirstName.Text = ""
            txtLastName.Text = ""
            txtUSstatus.Text = ""
            txtUSType.Text = ""
            txtUSCreatedAt.Text = ""
        Catch ex As Exception
            Debug.WriteLine("Error in Clearboxes Function,frmClientMasters:" & ex.Message)
        End Try
    End Sub

End Class
