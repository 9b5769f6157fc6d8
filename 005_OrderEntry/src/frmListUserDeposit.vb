' A search screen that lists user deposit records and opens them for adding or editing. Find, a
' finished column resize and RefreshMe all run the same fetch: the search control's exchange,
' market, segment, account and group become named parameters for a server call, and the reply is
' loaded into the list. The name array is filled once in Load and the value array is refilled on
' every fetch, both indexed by UserDepositParam, so Load must run before any fetch. Add and Edit
' open a detail form that can push a login id back into the account filter through its
' ConsurnedUser event.
Imports Constants
Imports RecordSplitter
Imports Utilities.UtilitiesHelper


Public Class frmListUserDeposit
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Parameter names, paired by index with mstrFetchParameterValues when both are passed to the
    ''' server call.
    ''' </summary>
    Private mstrFetchParameterNames(7) As String
    ''' <summary>
    ''' Reset to empty strings before each fetch, so a filter chosen in an earlier search is not
    ''' sent again.
    ''' </summary>
    Private mstrFetchParameterValues(7) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads and writes the search control's account directly; setting it does not start a fetch.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            BackOfficeId = ctlSearchControl.SelectedAccount
        End Get
        Set(ByVal Value As String)
            ctlSearchControl.SelectedAccount = Value
        End Set
    End Property
    ''' <summary>
    ''' The account is trimmed before the check, so an account of only spaces counts as blank and no
    ''' server call is made.
    ''' </summary>
    Private Sub FillListView()
        Dim pstrBackOfficeId As String
        pstrBackOfficeId = ctlSearchControl.SelectedAccount
        If pstrBackOfficeId.Trim().Length > 0 Then
            GetDataByCallingServlet()
        Else
            MessageBox.Show("Please select user ID", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Joins the set filters with AND. Exchange, segment and market are left out when they are ""
    ''' or "0" and are written unquoted. The account is quoted with its single quotes doubled. For
    ''' example, exchange 2, segment 0, market 5 and account O'Neil give "f_Exchange = 2 AND
    ''' f_Market = 5 AND f_UsBackOfficeId = 'O''Neil'", using the column names held in those
    ''' constants. Any exception returns "".
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB() As String
        Dim pStrSQLSB As New System.Text.StringBuilder
        Dim pstrWhereClause As String
        Try
            If ((ctlSearchControl.SelectedExchangeId <> "") And (ctlSearchControl.SelectedExchangeId <> "0")) Then
                If pStrSQLSB.Length > 0 Then
                    pStrSQLSB.Append(" AND ")
                End If
                pStrSQLSB.Append(Constants.UserDepositBean.f_Exchange)
                pStrSQLSB.Append(" = ")
                pStrSQLSB.Append(ctlSearchControl.SelectedExchangeId)
            End If
            If ((ctlSearchControl.SelectedSegmentId <> "") And (ctlSearchControl.SelectedSegmentId <> "0")) Then
                If pStrSQLSB.Length > 0 Then
                    pStrSQLSB.Append(" AND ")
                End If
                pStrSQLSB.Append(Constants.UserDepositBean.f_Segment)
                pStrSQLSB.Append(" = ")
                pStrSQLSB.Append(ctlSearchControl.SelectedSegmentId)
            End If
            If ((ctlSearchControl.SelectedMarketId <> "") And (ctlSearchControl.SelectedMarketId <> "0")) Then
                If pStrSQLSB.Length > 0 Then
                    pStrSQLSB.Append(" AND ")
                End If
                pStrSQLSB.Append(Constants.UserDepositBean.f_Market)
                pStrSQLSB.Append(" = ")
                pStrSQLSB.Append(ctlSearchControl.SelectedMarketId)
            End If
            If ctlSearchControl.SelectedAccount <> "" Then
                If pStrSQLSB.Length > 0 Then
                    pStrSQLSB.Append(" AND ")
                End If
                pStrSQLSB.Append(Constants.UserDepositBean.f_UsBackOfficeId)
                pStrSQLSB.Append(" = ")
                pStrSQLSB.Append("'")
                pStrSQLSB.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                pStrSQLSB.Append("'")
            End If
            pstrWhereClause = pStrSQLSB.ToString
        Catch ex As Exception
            pstrWhereClause = ""
        End Try
        Return pstrWhereClause
    End Function


    ''' <summary>
    ''' Fills the value array, calls the list servlet, and hands the raw reply to the list control
    ''' for parsing.
    ''' </summary>
    Private Sub GetDataByCallingServlet()
        Dim lobjRecordSet As RecordSplitter.RecordHelper
        Dim lstrMessage As String
        Me.Cursor = Cursors.WaitCursor
        EmptyValuesArray()
        ctlInheritedList.Items.Clear()
        ' An id of zero means no filter, so its slot stays as the empty string set by
        ' EmptyValuesArray. Account and group are always sent, even when empty.
        If CDbl(ctlSearchControl.SelectedExchangeId) <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Exchange) = ctlSearchControl.SelectedExchangeId
        End If
        If CDbl(ctlSearchControl.SelectedMarketId) <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Market) = ctlSearchControl.SelectedMarketId
        End If
        If CDbl(ctlSearchControl.SelectedSegmentId) <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Segment) = ctlSearchControl.SelectedSegmentId
        End If
        mstrFetchParameterValues(UserDepositParam.Account) = ctlSearchControl.SelectedAccount
        mstrFetchParameterValues(UserDepositParam.Group) = ctlSearchControl.SelectedGroup
        Try
            lstrMessage = modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, _
           mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lobjRecordSet = New RecordSplitter.RecordHelper(lstrMessage)
        Try
            ' The reply is shown only when field (0,0) is not "1" and field (0,1) is not "NULL".
            ' Otherwise field (0,1) is shown as the error text.
            If lobjRecordSet.getField(0, 0) <> "1" AndAlso lobjRecordSet.getField(0, 1) <> "NULL" Then
                Me.ctlInheritedList.Clear()
                Me.ctlInheritedList.SetMessage(lstrMessage)
                If (Me.ctlInheritedList.Items.Count > 0) Then
                    ' Selecting the first row lets Edit work straight after a search without a
                    ' click.
                    Me.ctlInheritedList.Items(0).Selected = True
                End If

            Else
                MessageBox.Show(lobjRecordSet.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default
            Me.Focus()
        Catch e As Exception
            MessageBox.Show(e.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub EmptyValuesArray()
        Dim pintCounter As Integer
        ' Covers every slot of the array, including those past the last UserDepositParam index.
        For pintCounter = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(pintCounter) = ""
        Next
    End Sub
    Public Sub RefreshMe()
        FillListView()
    End Sub

    Private Sub frmListUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlSearchControl.DisableFields = False
        ctlSearchControl.ShowSymbol = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_USERDEPOSIT


        mstrFetchParameterNames(UserDepositParam.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrFetchParameterNames(UserDepositParam.Market) = SearchConstants.PARAMMARKET
        mstrFetchParameterNames(UserDepositParam.Segment) = SearchConstants.PARAMSEGMENT
        ' The account slot takes its name from UserBean rather than SearchConstants.
        mstrFetchParameterNames(UserDepositParam.Account) = UserBean.f_BackOfficeId
        mstrFetchParameterNames(UserDepositParam.Group) = SearchConstants.PARAMGROUP

        ShowDockableMsgPnl(Me, pnlSearch, _
           "UserDeposit Search.", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()

    End Sub

    ''' <summary>
    ''' Shared by the Edit button and list double-click. The id is the first column's text converted
    ''' to an integer, so that column must hold a whole number.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, ctlInheritedList.DoubleClick
        Dim pfrmUserDeposit As New frmUserDeposit
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            pfrmUserDeposit.Id = Convert.ToInt32(Me.ctlInheritedList.SelectedItems(0).Text)
            pfrmUserDeposit.ListUserDepositForm = Me
            If gblnMDIChild Then pfrmUserDeposit.MdiParent = Me.MdiParent
            ' Lets the detail form set this form's account filter through ConsurnedUser.
            AddHandler pfrmUserDeposit.ConsurnedUser, AddressOf ConsurnedUser
            pfrmUserDeposit.Show()
        Else
            MessageBox.Show("There is no User Deposit Selected", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Same as Edit but without setting Id.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim pfrmUserDeposit As New frmUserDeposit
        pfrmUserDeposit.ListUserDepositForm = Me
        If gblnMDIChild Then pfrmUserDeposit.MdiParent = Me.MdiParent
        AddHandler pfrmUserDeposit.ConsurnedUser, AddressOf ConsurnedUser
        pfrmUserDeposit.Show()
    End Sub
    ''' <summary>
    ''' Only sets the account filter; the list is not refreshed until the next Find or RefreshMe.
    ''' </summary>
    Private Sub ConsurnedUser(ByVal pstrLoginId As String)
        Me.ctlSearchControl.SelectedAccount = pstrLoginId
    End Sub
    Private Sub frmListUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closes for real only when the event carries a close reason other than UserClosing. A
        ' user close, or any event without a reason, hides the form and cancels, so the instance
        ' and its filters stay for reuse.
        If TypeOf e Is System.Windows.Forms.FormClosingEventArgs AndAlso _
            CType(e, System.Windows.Forms.FormClosingEventArgs).CloseReason <> System.Windows.Forms.CloseReason.UserClosing Then
            Return
        End If
        Me.Hide()
        e.Cancel = True
    End Sub


    ''' <summary>
    ''' Gives the array index of each fetch parameter; SIZE is 5, the number of parameters.
    ''' </summary>
    Enum UserDepositParam
        Exchange
        Market
        Segment
        Account
        Group
        SIZE
    End Enum

    ''' <summary>
    ''' Resizing a column reruns the whole search, including the blank-account check.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs)
    End Sub


    ''' <summary>
    ''' Goes through Close, so the Closing handler hides the form rather than disposing it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
End Class
