' A Windows form that searches a server for users and returns the chosen ones through the
' SelectionFinished event. Load must run before Find, because it fills the parameter names and
' obtains the server helper. Find parses the delimited reply with RecordHelper, rebuilds it with a
' fixed five-column header and hands it to ctlFoundList. In multi-select mode, Add copies rows
' into a login-id-keyed collection shown in lbxAdded, and Done raises the event with that
' collection; in single-select mode, Done or a double-click takes the highlighted rows directly.
' Cancel and closing raise the event with an empty collection.
Imports System.ComponentModel
Imports GUI
Imports Utilities.StringUtils
Imports Utilities.Validations
Imports InheritedList
Imports DataForStocks

Imports Constants.UserConstants
Imports RecordSplitter

Partial Public Class frmUserSearch
    ''' <summary>
    ''' Load and Find fill only slots 0 to 3, so the remaining slots go to the server as Nothing.
    ''' </summary>
    Private mstrSearchParameterNames(6) As String
    Private mstrSearchParameterValues(6) As String
    ''' <summary>
    ''' Keyed by login id; its keys match the strings listed in lbxAdded, and Clear replaces it.
    ''' </summary>
    Private mobjUsers As New Collection
    Private mobjRecordHelper As RecordHelper
    Private mblnMultiSelect As Boolean
    Private mobjGetDataFromServer As GetDataForStocks

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Variables "

    Public Event SelectionFinished As SelectionDone

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As UserSearchEventArgs)

#End Region

#Region " Methods and Functions "

    Public Property MultiSelect() As Boolean
        Get
            MultiSelect = mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ctlFoundList.MultiSelect = Value
            ' Changing the mode resets the form, discarding any users already added.
            Clear()
        End Set
    End Property
#End Region

#Region " Control Event Handlers "

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ctlFoundList.Clear()
            mstrSearchParameterValues(0) = txtId.Text.Trim()
            mstrSearchParameterValues(1) = txtLoginId.Text.Trim()
            mstrSearchParameterValues(2) = txtName.Text.Trim()
            mstrSearchParameterValues(3) = txtBackOfficeId.Text.Trim()
            Dim strRes As String = mobjGetDataFromServer.GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing)
            mobjRecordHelper = New RecordHelper(strRes)
            ' Field (0,0) is a status where 0 means success; otherwise field (0,1) carries the
            ' message shown to the user, and field (0,2) is the record count.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                If mobjRecordHelper.getField(0, 2).Trim().Length > 0 Then
                    If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim()) > 0 Then
                        ' Keeps the reply from its first "~" onward, dropping its leading record,
                        ' then prepends status 0, the count, column count 5, titles, type codes,
                        ' widths and a row of -1 values, with sections split by "~" and fields by
                        ' "|"; a count of 3 yields "0||3|5~Id|First Name|...".
                        strRes = strRes.Substring(strRes.IndexOf("~"))
                        strRes = "0||" & mobjRecordHelper.getField(0, 2) & "|5~Id|First Name|Last Name|Login Id|Backoffice Id~SLNO|SLAO|SLAO|SLAO|SLAO~" & _
                                "80|80|80|80|80~-1|-1|-1|-1|-1" & strRes
                        ctlFoundList.SetMessage(strRes)
                        ctlFoundList.Refresh()
                    End If
                End If
            Else
                ' The cursor is reset before the modal box so it does not stay as a wait cursor
                ' while the dialog is open.
                Me.Cursor = Cursors.Default
                MessageBox.Show(mobjRecordHelper.getField(0, 1), "Please Specify The Search Criteria", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occured when trying to Fetch List of Users.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmUserSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrSearchParameterNames(0) = Constants.UserConstants.PARAMUSERID
        mstrSearchParameterNames(1) = Constants.UserConstants.PARAMUSERLOGINID
        mstrSearchParameterNames(2) = Constants.UserConstants.PARAMUSERFIRSTNAME
        mstrSearchParameterNames(3) = Constants.UserConstants.PARAMUSERBACKOFFICEID
        mobjGetDataFromServer = GetDataForStocks.GetInstance
        txtId.Focus()
        Me.AcceptButton = Me.cmdFind
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        AddToSelectedUsers()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim strUserId As String
        ' Walks backwards so removing an item does not shift the indices of selected entries still
        ' to be visited.
        For iCount As Integer = lbxAdded.SelectedItems.Count - 1 To 0 Step -1
            strUserId = CType(lbxAdded.SelectedItems(iCount), String)
            mobjUsers.Remove(strUserId)
            lbxAdded.Items.RemoveAt(lbxAdded.SelectedIndices(iCount))
        Next
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        AddUser()
    End Sub
#End Region

    ''' <summary>
    ''' The Collection indexer throws for a missing key, so the Catch is what returns False for an
    ''' unknown id; the count check skips the lookup on an empty collection.
    ''' </summary>
    Private Function isInList(ByVal pUserId As String) As Boolean
        Try
            If Not mobjUsers Is Nothing AndAlso mobjUsers.Count > 0 Then
                isInList = (Not mobjUsers(pUserId) Is Nothing)
            Else
                isInList = False
            End If
        Catch ex As Exception
            isInList = False
        End Try
    End Function

    Private Sub AddToSelectedUsers()
        Dim iCount As Integer
        Dim objSearchedUser As SearchedUser
        Dim strLoginId As String
        For iCount = 0 To ctlFoundList.SelectedItems.Count - 1
            ' Sub-item 3 is the login id, the duplicate key, so adding a row already in the list
            ' does nothing.
            strLoginId = ctlFoundList.SelectedItems(iCount).SubItems(3).Text
            If Not isInList(strLoginId) Then
                objSearchedUser = New SearchedUser
                objSearchedUser.Id = ctlFoundList.SelectedItems(iCount).SubItems(0).Text
                objSearchedUser.FirstName = ctlFoundList.SelectedItems(iCount).SubItems(1).Text
                objSearchedUser.LastName = ctlFoundList.SelectedItems(iCount).SubItems(2).Text
                objSearchedUser.LoginId = ctlFoundList.SelectedItems(iCount).SubItems(3).Text
                objSearchedUser.BackOfficeId = ctlFoundList.SelectedItems(iCount).SubItems(4).Text
                lbxAdded.Items.Add(objSearchedUser.LoginId)
                mobjUsers.Add(objSearchedUser, objSearchedUser.LoginId)
            End If
        Next
    End Sub

    Public Sub Clear()

        ctlFoundList.Clear()
        lbxAdded.Items.Clear()
        ' Fill first stretches the list across the form; in multi-select it then shrinks to leave
        ' room for lbxAdded plus a 10-pixel gap, with the form set to that width plus 30. A
        ' 500-wide list with a 150-wide box becomes 340, and the form becomes 520.
        ctlFoundList.Dock = DockStyle.Fill
        If mblnMultiSelect Then
            ctlFoundList.Width = ctlFoundList.Width - (lbxAdded.Width + 10)
            Me.Width = ctlFoundList.Width + (lbxAdded.Width + 30)
            ctlFoundList.Dock = DockStyle.None
            ctlFoundList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        End If
        lbxAdded.Visible = mblnMultiSelect
        cmdAdd.Visible = mblnMultiSelect
        cmdRemove.Visible = mblnMultiSelect
        mobjUsers = New Collection
        txtId.Focus()
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' An empty collection tells subscribers that nothing was chosen.
        Dim args As New UserSearchEventArgs(New Collection())
        RaiseEvent SelectionFinished(Me, args)
    End Sub

    Private Sub frmUserSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing goes through the Cancel path, so subscribers receive the empty-selection event.
        cmdCancel_Click(Me, New EventArgs())
    End Sub

    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFoundList.DoubleClick
        AddUser()
    End Sub

    Private Sub AddUser()
        ' In single-select mode, the rows highlighted at this moment become the selection; in
        ' multi-select mode, only users already added with Add count.
        If Not mblnMultiSelect Then
            AddToSelectedUsers()
        End If
        If mobjUsers.Count > 0 Then
            Dim args As New UserSearchEventArgs(mobjUsers)
            RaiseEvent SelectionFinished(Me, args)
            ' Clear assigns a new Collection, so the one handed to subscribers is left unchanged
            ' while the form starts fresh.
            Clear()
        Else
            If mblnMultiSelect Then
                MessageBox.Show(" First Add a user to the AddList then press done", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Select a User", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
End Class
