' Lists brokers fetched from a server endpoint, filtered by the name and broker-id text boxes, and
' lets the user add, edit or delete them. The Load handler fills the shared parameter-name array,
' and each search resets and refills the matching value array before calling GetDataFromServer, so
' Load must run before any search. Add and Edit hand this form to a frmBroker instance and hide
' it. RefreshMe, column resizing and a successful delete all rerun the same search.
Option Strict Off
Option Explicit On
Imports Constants
Imports Constants.Brokers

Public Class frmListBrokers

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Four slots each (indexes 0 to 3), but only indexes 0 and 1 are given names and values; names
    ''' and values are matched by index.
    ''' </summary>
    Private mstrFetchParameterNames(3) As String
    Private mstrFetchParameterValues(3) As String

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Me.Cursor = Cursors.WaitCursor

        ' Clearing first stops a filter left over from an earlier search from being sent after its
        ' text box is emptied.
        EmptyValuesArray()

        If Not txtName.Text.Trim = "" Then
            mstrFetchParameterValues(0) = txtName.Text.Trim
        End If
        If Not txtBrokerId.Text.Trim = "" Then
            mstrFetchParameterValues(1) = txtBrokerId.Text.Trim
        End If

        ctlInheritedList.Items.Clear()

        Dim mobjRecordHelper As RecordSplitter.RecordHelper
        Dim mstrResult As String
        Try
            mstrResult = GetDataFromServer(SERVLET_NAME_LIST_BROKERS, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(mstrResult)
        Try
            ' The list is filled only when the first field is not "1" and the second is not
            ' "NULL". For example, a reply whose first field is "1" shows its second field as an
            ' error instead.
            If mobjRecordHelper.getField(0, 0) <> "1" And mobjRecordHelper.getField(0, 1) <> "NULL" Then
                ctlInheritedList.SetMessage(mstrResult)
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sets every value slot to an empty string, including the unnamed slots 2 and 3.
    ''' </summary>
    Private Sub EmptyValuesArray()
        Dim mintItr As Integer
        For mintItr = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(mintItr) = ""
        Next
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim mfrmBrokerObject As New frmBroker
        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' The first column of the selected row holds the Id; CInt throws if that text is not
            ' numeric.
            mfrmBrokerObject.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
            mfrmBrokerObject.GetFrmListBroker = Me
            If gblnMDIChild Then
                mfrmBrokerObject.MdiParent = Me.MdiParent
            End If
            ' This form is hidden, not closed, so the broker form can reach it again through the
            ' reference passed above.
            Me.Visible = False
            mfrmBrokerObject.Show()
        Else
            MessageBox.Show("There is no Broker Selected", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim mfrmBrokerObject As New frmBroker
        If gblnMDIChild = True Then
            mfrmBrokerObject.MdiParent = Me.MdiParent
        End If
        ' The add path passes -1, while the edit path passes the Id of the selected row.
        mfrmBrokerObject.Id = -1
        mfrmBrokerObject.GetFrmListBroker = Me
        Me.Visible = False
        mfrmBrokerObject.Show()
    End Sub

    Private Sub frmListBrokers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub frmListBrokers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrFetchParameterNames(0) = BrokerBean.f_Name
        mstrFetchParameterNames(1) = BrokerBean.f_BrokerId

    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Each completed column resize reruns the search, which clears and reloads the list.
        btnFind_Click(Me, New EventArgs())
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim mstrResult As String
        Dim mstrFields(3) As String
        Dim mstrValues(3) As String

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select Broker to Delete", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Only an answer of Yes goes on; the prompt names the broker using the selected row's
        ' second column.
        If MessageBox.Show("Are you sure want to delete" & vbNewLine & "Broker : " & ctlInheritedList.SelectedItems(0).SubItems(1).Text, MyText, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            mstrFields(0) = BrokerBean.f_Id
            ' Only the row's Id is sent; the other three slots in both arrays stay empty.
            mstrValues(0) = ctlInheritedList.SelectedItems(0).Text

            mstrResult = GetDataFromServer(SERVLET_NAME_DELETE_BROKERS, mstrFields, mstrValues, False, Nothing, False, "")
            Dim mobjRecordHelper As RecordSplitter.RecordHelper
            mobjRecordHelper = New RecordSplitter.RecordHelper(mstrResult)
            ' Any first field other than "1" counts as success, and the search is rerun so the
            ' deleted row drops out of the list.
            If mobjRecordHelper.getField(0, 0) <> "1" Then
                MessageBox.Show("Deleted Successfully", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnFind_Click(Me, New EventArgs())
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point that reruns the current search with whatever is in the filter boxes.
    ''' </summary>
    Public Sub RefreshMe()
        btnFind_Click(Me, New EventArgs)
    End Sub

End Class
