' Lets the user choose a target user, exchange, market, segment and a group flag, then fetches a
' turnover summary from the server into one list and, for a chosen summary row, its details into a
' second list. Load allocates the parameter arrays, fills the name arrays by enum index and
' decides from the login type whether the user is entered as free text, picked from sub-user
' combos or fixed to the logged-in user. btnFind_Click fills the summary value array in the same
' index positions as the names, and DisplaySummary sends the first column of the selected summary
' row as the detail key. The shared flag mblnFillingFromSearch stops the text-changed handlers
' from clearing fields while code fills them. Load must run before either fetch, because it
' creates the arrays that the fetches write into.
Option Strict Off
Option Explicit On

Partial Public Class frmAdminTurnoverSummary
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Positions in the summary name and value arrays. With the explicit values, the order is Id 0,
    ''' LoginId 1, BackOfficeId 2, Exchange 3, Segment 4, Group 5, Market 6 and SIZE 7.
    ''' </summary>
    Public Enum SummaryParameters
        Id
        LoginId
        BackOfficeId
        ''' <summary>
        ''' Segment and Exchange are given out of declaration order so that Exchange takes 3 and
        ''' Segment 4, as listed in Load. Group is fixed at 5, so Market follows at 6 and SIZE at 7.
        ''' </summary>
        Segment = 4
        Exchange = 3
        Group = 5
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Position of the single detail parameter. TurnOverSummaryKey is 0 and SIZE is 1.
    ''' </summary>
    Public Enum DetailParameters
        TurnOverSummaryKey
        SIZE
    End Enum

    '''***************************************************************
    '''* Declarations for Form Level Variables
    '''***************************************************************
    Private mobjFrmUserSearch As Search.frmUserSearch
    ''' <summary>
    ''' Set to True around programmatic writes to the user text boxes so that their TextChanged
    ''' handlers leave the other identity fields alone.
    ''' </summary>
    Private mblnFillingFromSearch As Boolean
    '''**************************************************************************
    '''* Declaration of parameter names array
    '''*************************************************************************
    Private mstrSummaryParameterNames() As String 'Stores the names of the parameter names which are passed as the modMDI.GetDataFromServer method
    ''' <summary>
    ''' Parallel to mstrSummaryParameterNames: each value belongs to the name at the same index.
    ''' </summary>
    Private mstrSummaryParameterValues() As String 'Contains the values of the parameter values which are passed as the modMDI.GetDataFromServer method
    Private mstrDetailParameterNames() As String 'Stores the names of the parameter names which are passed as the modMDI.GetDataFromServer method
    Private mstrDetailParameterValues() As String 'Contains the values of the parameter values which are passed as the modMDI.GetDataFromServer method
    '''********************************************************
    '''* Callback Method which is registered with the User Searchdialog 
    '''* and is called after completion of user selection.
    '''********************************************************
    Private Sub ReceiveSelectedUser(ByVal sender As System.Object, ByVal e As Search.UserSearchEventArgs)
        Try
            '''*********************************************************
            '''* If SearchedUser object is not Nothing then
            '''* place the value of LoginId and BackOfficeId at
            '''* Search Selection Screen
            '''*************************************************************
            If (Not e Is Nothing) Then
                ' Stays silent when no users came back, so the form is simply shown again by the
                ' Finally block.
                If (Not e.Users Is Nothing) Then
                    Dim objUserCollection As Collection
                    objUserCollection = e.Users
                    If (objUserCollection.Count > 0) Then
                        Dim objUser As Search.SearchedUser
                        ' VB Collection indexing starts at 1, so this takes the first selected
                        ' user. The dialog is opened with MultiSelect off, so there is only one.
                        objUser = objUserCollection.Item(1)
                        ' Without the flag, each assignment below would fire a TextChanged handler
                        ' and clear the fields just filled.
                        mblnFillingFromSearch = True
                        txtUSLOGINID.Text = objUser.LoginId
                        txtUSBackOfficeId.Text = objUser.BackOfficeId
                        txtUSID.Text = objUser.Id
                        mblnFillingFromSearch = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' The exception is passed to the shared handler with this method's name, and the
            ' dialog is still hidden in Finally.
            ExceptionHandler(gstrMyTitle, "ReceiveSelectedUser", ex)
        Finally
            '''****************************************************
            '''* Try to invoke Hide method on the sender object
            '''* Make this form visible and set the cursor back to Default
            '''***************************************************
            If Not sender Is Nothing Then
                ' sender is typed Object, so Hide is late-bound, which Option Strict Off allows.
                ' This runs whether or not a user was picked.
                sender.Hide()
            End If
            Me.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub frmAdminTurnoverSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ReDim takes an upper bound, so SIZE + 2 = 9 gives ten slots (0 to 9) for the summary
        ' arrays. The detail arrays get four slots (0 to 3).
        ReDim mstrSummaryParameterNames(SummaryParameters.SIZE + 2)
        ReDim mstrSummaryParameterValues(SummaryParameters.SIZE + 2)
        ReDim mstrDetailParameterNames(DetailParameters.SIZE + 2)
        ReDim mstrDetailParameterValues(DetailParameters.SIZE + 2)
        '''**************************************************************************
        '''* Summary Parameters Order Id-0, LoginId-1, BackOfficeId-2, Exchange-3
        '''* Segment-4, Group-5, Market-6
        '''*************************************************************************
        mstrSummaryParameterNames(SummaryParameters.Id) = Constants.UserBean.f_Id
        ' Names are stored by enum index, so their order matches the value order that
        ' btnFind_Click writes.
        mstrSummaryParameterNames(SummaryParameters.LoginId) = Constants.UserBean.f_LoginId
        mstrSummaryParameterNames(SummaryParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrSummaryParameterNames(SummaryParameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrSummaryParameterNames(SummaryParameters.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrSummaryParameterNames(SummaryParameters.Group) = Constants.SearchConstants.PARAMGROUP
        mstrSummaryParameterNames(SummaryParameters.Market) = Constants.SearchConstants.PARAMMARKET
        '''********************************************************************* 
        '''* Detail Parameter Order
        '''* TurnOverSummaryKey
        '''********************************************************************* 
        mstrDetailParameterNames(DetailParameters.TurnOverSummaryKey) = Constants.RmsConstants.PARAMTURNOVERSUMMARYKEY
        '''*********************************************************
        '''* Fill the exchange, market and segment combos with
        '''* appropriate values
        '''**************************************************************
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True)
        ' Selects the default exchange only after the combos are filled, since selecting needs the
        ' items present.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        '''*****************************************************
        '''* Initialize the form Level Object variable of Search
        '''* which is placed on the Form, define the click event 
        '''* handler to receive the selected items
        '''*******************************************************
        mobjFrmUserSearch = New Search.frmUserSearch
        ' The search dialog is created once per form load and reused on every Find User click, so
        ' this handler is registered only once.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        'Initailse the screenId of lists
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_TURNOVER_SUMMARY
        ctlDetailInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_TURNOVER_DETAILS
        ' Every user-entry control starts disabled and hidden. The branches below re-enable only
        ' the set that suits the login type.
        txtUSID.Enabled = False
        txtUSLOGINID.Enabled = False
        txtUSBackOfficeId.Enabled = False
        cboUSBackOfficeId.Enabled = False
        cboUSLOGINID.Enabled = False
        txtUSID.Visible = False
        txtUSLOGINID.Visible = False
        txtUSBackOfficeId.Visible = False
        cboUSBackOfficeId.Visible = False
        cboUSLOGINID.Visible = False

        ' Normal and NRI users: with sub-users they pick a target, and without sub-users they are
        ' tied to their own account.
        If (((gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL) Or (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI))) Then
            If (gobjUtilityLoginDetails.HasSubUsers = True) Then
                ' HasSubUsers with no counted sub-users falls back to free-text entry plus the
                ' Find User button.
                If (gobjUtilityLoginDetails.NumberOfSubUsers <= 0) Then
                    txtUSLOGINID.Enabled = True
                    txtUSBackOfficeId.Enabled = True
                    txtUSLOGINID.Visible = True
                    txtUSBackOfficeId.Visible = True
                Else
                    ' The leading blank item makes index 0 mean "no user", so list index i matches
                    ' sub-user array index i - 1.
                    cboUSBackOfficeId.Items.Add("")
                    cboUSBackOfficeId.Items.AddRange(gobjUtilityLoginDetails.SubUserBackOfficeIds)
                    cboUSLOGINID.Items.Add("")
                    cboUSLOGINID.Items.AddRange(gobjUtilityLoginDetails.SubUserLoginIds)
                    cboUSBackOfficeId.Enabled = True
                    cboUSLOGINID.Enabled = True
                    cboUSBackOfficeId.Visible = True
                    cboUSLOGINID.Visible = True
                    btnFindUser.Enabled = False
                    btnFindUser.Visible = False
                End If
            Else
                'Fill the search control with users own userid

                mblnFillingFromSearch = True
                ' Fills the user's own identity under the guard flag. The Id box stays hidden but
                ' still supplies the Id parameter.
                txtUSID.Text = gobjUtilityLoginDetails.UserId
                txtUSLOGINID.Text = gobjUtilityLoginDetails.UserLoginId
                txtUSBackOfficeId.Text = gobjUtilityLoginDetails.UserBackOfficeId
                mblnFillingFromSearch = False

                txtUSLOGINID.Visible = True
                txtUSBackOfficeId.Visible = True
                btnFindUser.Enabled = False
                btnFindUser.Visible = False
            End If
        Else
            ' Other user types: administrators or users with sub-users get free text or combos.
            ' Anyone else sees no user controls, so btnFind_Click takes the combo path with
            ' SelectedIndex -1 and sends empty user values.
            If ((gobjUtilityLoginDetails.HasSubUsers = True) Or (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR)) Then
                If (gobjUtilityLoginDetails.NumberOfSubUsers <= 0) Then
                    txtUSLOGINID.Enabled = True
                    txtUSBackOfficeId.Enabled = True
                    txtUSLOGINID.Visible = True
                    txtUSBackOfficeId.Visible = True
                Else
                    cboUSBackOfficeId.Items.Add("")
                    cboUSBackOfficeId.Items.AddRange(gobjUtilityLoginDetails.SubUserBackOfficeIds)
                    cboUSLOGINID.Items.Add("")
                    cboUSLOGINID.Items.AddRange(gobjUtilityLoginDetails.SubUserLoginIds)
                    cboUSBackOfficeId.Enabled = True
                    cboUSLOGINID.Enabled = True
                    cboUSBackOfficeId.Visible = True
                    cboUSLOGINID.Visible = True
                    btnFindUser.Enabled = False
                    btnFindUser.Visible = False
                End If
            End If
        End If
        ' Sets up the docked search panel and list panel for this screen.
        ShowDockableMsgPnl(Me, pnlSearch, "TurnOver Summary", 3, pnlListView, dockmanger)
    End Sub


    ''' <summary>
    ''' Hands the exchange, market and segment combos to OnExchangesChanged so the dependent combos
    ''' follow the exchange choice.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '**********************************************************
        '* Call the functio to enable/disable controls
        '************************************************************ 
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub

    ''' <summary>
    ''' Market changes update the segment combo through the shared utility, with all three combos
    ''' passed in.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        '**********************************************************
        '* Call the functio to change the segments
        '**********************************************************
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' Group mode requires a target user, checked against whichever entry mode is visible.
            If chkGroup.Checked = True Then
                ' txtUSLOGINID.Visible is the switch between free-text entry and combo entry
                ' throughout this method.
                If txtUSLOGINID.Visible = True Then
                    If txtUSID.Text.Trim.Length = 0 And txtUSLOGINID.Text.Trim.Length = 0 And txtUSBackOfficeId.Text.Trim.Length = 0 Then
                        Cursor = Cursors.Default
                        MessageBox.Show("Please select the user for whose group details should be shown", gstrMyTitle, MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Else
                    ' Only an unselected combo (-1) fails this check. The blank item at index 0
                    ' passes validation.
                    If cboUSLOGINID.SelectedIndex < 0 And cboUSBackOfficeId.SelectedIndex < 0 Then
                        Cursor = Cursors.Default
                        MessageBox.Show("Please select the user for whose group details should be shown", gstrMyTitle, MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If
            End If
            ' Exit Sub above still runs the Finally block, and it skips the fetch below.
            Cursor = Cursors.WaitCursor
            If txtUSLOGINID.Visible = True Then
                mstrSummaryParameterValues(SummaryParameters.Id) = txtUSID.Text
                mstrSummaryParameterValues(SummaryParameters.LoginId) = txtUSLOGINID.Text
                mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = txtUSBackOfficeId.Text
            Else
                ' Index 0 is the blank item. For example, index 3 reads SubUserIds(2), the third
                ' sub-user.
                If cboUSLOGINID.SelectedIndex > 0 Then
                    mstrSummaryParameterValues(SummaryParameters.Id) = gobjUtilityLoginDetails.SubUserIds(cboUSLOGINID.SelectedIndex - 1)
                    ' The back-office value comes from the other combo, which the LostFocus
                    ' handlers keep at the same index.
                    mstrSummaryParameterValues(SummaryParameters.LoginId) = CStr(cboUSLOGINID.SelectedItem)
                    mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = CStr(cboUSBackOfficeId.SelectedItem)
                Else
                    ' The blank item or no selection sends empty user values.
                    mstrSummaryParameterValues(SummaryParameters.Id) = ""
                    mstrSummaryParameterValues(SummaryParameters.LoginId) = ""
                    mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = ""
                End If
            End If
            mstrSummaryParameterValues(SummaryParameters.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
            mstrSummaryParameterValues(SummaryParameters.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
            If chkGroup.Checked = True Then
                mstrSummaryParameterValues(SummaryParameters.Group) = "Y"
            Else
                mstrSummaryParameterValues(SummaryParameters.Group) = "N"
            End If
            mstrSummaryParameterValues(SummaryParameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
            ' Slots 7 and 8 are sent empty. No names are assigned to these slots in Load.
            mstrSummaryParameterValues(SummaryParameters.Market + 1) = ""
            mstrSummaryParameterValues(SummaryParameters.Market + 2) = ""
        Catch ex As Exception
            ' If building the values fails, the error is reported, but the fetch below still runs
            ' with whatever values are already stored.
            ExceptionHandler(gstrMyTitle, "btnFind_Click", ex)
        Finally
            Cursor = Cursors.Default
        End Try
        Try
            ' Sends the parallel name and value arrays to the summary URL and splits the reply
            ' into records.
            Dim strSummaryParameterValues As String = GetDataFromServer(Constants.RmsConstants.URL_TURNOVER_SUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
            Dim gobjSummaryRecords As New RecordSplitter.RecordHelper(strSummaryParameterValues)

            ' Field 0 of record 0 is a status code, where 0 means success; otherwise field 1 holds
            ' the message to show. A non-numeric status makes Convert.ToInt16 throw, which the
            ' Catch reports.
            If (Convert.ToInt16(gobjSummaryRecords.getField(0, 0)) = 0) Then
                ' Both lists are cleared so that details from an earlier summary do not remain
                ' beside a new one.
                ctlInheritedList.Items.Clear()
                ctlDetailInheritedList.Items.Clear()
                ctlInheritedList.SetMessage(gobjSummaryRecords)
            Else
                Cursor = Cursors.Default
                MessageBox.Show(gobjSummaryRecords.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            ExceptionHandler(gstrMyTitle, "btnFind_Click", ex)
        End Try
        ' Restores the cursor on every path, including after a server error message.
        Cursor = Cursors.Default
    End Sub

    Private Sub btnDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        DisplaySummary()
    End Sub

    ''' <summary>
    ''' Shared by the Detail button and a double-click on the summary list.
    ''' </summary>
    Public Sub DisplaySummary()
        Cursor = Cursors.WaitCursor
        If ctlInheritedList.SelectedItems.Count <> 0 Then
            ' The first column of the first selected row is the key; with several rows selected,
            ' only the first is used.
            mstrDetailParameterValues(DetailParameters.TurnOverSummaryKey) = ctlInheritedList.SelectedItems(0).SubItems.Item(0).Text
            Try
                ' The detail arrays hold one name and one value at index 0; the other slots are
                ' left unset.
                Dim strDetailParameterValues As String = GetDataFromServer(Constants.RmsConstants.URL_TURNOVER_DETAILS, mstrDetailParameterNames, mstrDetailParameterValues, False, Nothing, False, "")
                Dim gobjDetailRecords As New RecordSplitter.RecordHelper(strDetailParameterValues)
                ' The reply uses the same status convention as the summary call: 0 fills the
                ' detail list, anything else shows field 1.
                If (Convert.ToInt16(gobjDetailRecords.getField(0, 0)) = 0) Then
                    ctlDetailInheritedList.SetMessage(gobjDetailRecords)
                Else
                    Cursor = Cursors.Default
                    MessageBox.Show(gobjDetailRecords.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
                ' Unlike the other handlers, this shows the raw exception message instead of
                ' calling ExceptionHandler.
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Cursor = Cursors.Default
            MessageBox.Show("Please select the summary row for which details is required.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor = Cursors.Default
    End Sub
    '''*******************************************************************
    '''* Activate the User Search Screen for the selection of User
    '''*******************************************************************
    Private Sub btnFindUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
        Try
            ' Single selection matches ReceiveSelectedUser, which reads only the first user.
            mobjFrmUserSearch.MultiSelect = False
            ' Clears the previous search before the reused dialog is shown again.
            mobjFrmUserSearch.Clear()
            If gblnMDIChild Then
                ' Under MDI mode the dialog shares this form's MDI parent.
                mobjFrmUserSearch.MdiParent = Me.MdiParent
            End If
            ' TopMost plus Select keeps the dialog in front until SelectionFinished fires and
            ' ReceiveSelectedUser hides it.
            mobjFrmUserSearch.TopMost = True
            mobjFrmUserSearch.Show()
            mobjFrmUserSearch.Select()
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnFindUser_Click", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A manual edit to the back-office ID clears the login ID and Id, so a stale Id from a search
    ''' is not sent with a different user's identifiers.
    ''' </summary>
    Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not mblnFillingFromSearch Then
            txtUSLOGINID.Text = ""
            txtUSID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The same rule as for the back-office box, applied when the login ID is edited by hand.
    ''' </summary>
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not mblnFillingFromSearch Then
            txtUSBackOfficeId.Text = ""
            txtUSID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Both combos hold the same blank item followed by parallel sub-user lists, so copying the
    ''' index keeps the login and back-office ID on the same user.
    ''' </summary>
    Private Sub cboUSBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUSBackOfficeId.LostFocus
        cboUSLOGINID.SelectedIndex = cboUSBackOfficeId.SelectedIndex

    End Sub

    Private Sub cboUSLOGINID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUSLOGINID.LostFocus
        ' Mirrors the back-office handler so that either combo can drive the selection.
        cboUSBackOfficeId.SelectedIndex = cboUSLOGINID.SelectedIndex
    End Sub

    '''****************************************************************      
    '''* Close the Form Window
    '''****************************************************************    
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Closes the form and then disposes the reused search dialog; it is not disposed on
            ' other close paths shown here.
            Me.Close()
            mobjFrmUserSearch.Dispose()
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnCancel_Click", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    '''************************************************************
    '''* Call DisplaySummary function
    '''************************************************************
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        ' A double-click on a summary row fetches its details, the same as the Detail button.
        DisplaySummary()
    End Sub
End Class
