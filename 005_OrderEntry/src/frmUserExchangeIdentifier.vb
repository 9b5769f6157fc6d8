' Maintains the records that tie a user login to an exchange, market, segment, trader id, broker
' id and exchange identifier, through a list screen that searches, adds, edits and deletes them on
' the server. Every server call goes through modMDI.GetDataFromServer with parallel arrays of
' parameter names and values. Replies are read either by splitting on "|" or through RecordHelper.
' The field mobjEditRH decides what Save does: Nothing means add, and a loaded record means edit.
' ToggleButtonVisibility switches between browse mode and entry mode, and a user picker form fills
' in the login id through its SelectionFinished event, attached at Load and removed at close.
Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports Search

Public Class frmUserExchangeIdentifier
    Inherits GUI.cmpForm

    ''' <summary>
    ''' A single picker is created with the form and reused for every search. FormClosed detaches
    ''' its handler and then disposes it.
    ''' </summary>
    Private mobjFrmUserSearch As New frmUserSearch
    ''' <summary>
    ''' There are ten slots, indexed by SearchParameters. btnFind fills only positions 0 to 6, so
    ''' the remaining slots are still Nothing when the arrays are sent. Both arrays are kept at
    ''' class level and overwritten on each search.
    ''' </summary>
    Dim mstrSearchParameterNames(9) As String
    Dim mstrSearchParameterValues(9) As String
    ''' <summary>
    ''' Holds the record loaded by btnEdit. While it is set, btnSave sends an edit request built
    ''' from it. Add, Cancel, Find and a failed edit reset it to Nothing.
    ''' </summary>
    Dim mobjEditRH As RecordHelper

    ''' <summary>
    ''' The member order matches positions 0 to 6 that btnSave fills for an add request, and SIZE
    ''' equals the member count, 7.
    ''' </summary>
    Enum ExchangeParameters As Integer
        UserId
        Exchange
        Market
        Segment
        NnfExchangeId
        TraderId
        BrokerId
        SIZE
    End Enum

    ''' <summary>
    ''' These are the positions in mstrSearchParameterNames and mstrSearchParameterValues. SIZE is
    ''' 7, below the arrays' ten slots, and btnDelete also uses LoginID as index 0.
    ''' </summary>
    Enum SearchParameters As Integer
        LoginID
        BrokerID
        TraderID
        Exchange
        Segment
        Market
        ExchangerIdentifierID
        SIZE
    End Enum

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        ' Clear drops any earlier selection, because the same picker instance is shown again on
        ' every click.
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If gblnMDIChild Then
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If
        mobjFrmUserSearch.Show()

    End Sub

    ''' <summary>
    ''' Handles the picker's SelectionFinished event. When the list is non-empty, it copies the
    ''' login id of the item at index 1 of e.Users into txtUserId. It then hides the picker rather
    ''' than closing it, so it can be shown again. A null event or user list skips the copy but
    ''' still hides the picker and shows this form.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)

        Dim objSearchedUser As SearchedUser

        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            With e.Users
                If .Count > 0 Then
                    objSearchedUser = e.Users(1)
                    Me.txtUserId.Text = objSearchedUser.LoginId
                End If
            End With
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        Me.Visible = True
    End Sub


    Private Sub frmUserExchangeIdentifier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The handler is attached once per form instance, matching the single RemoveHandler in
        ' FormClosed. The three combos are filled before the default exchange is selected, so that
        ' selection has items to choose from.
        AddHandler mobjFrmUserSearch.SelectionFinished, New frmUserSearch.SelectionDone(AddressOf ReceiveSelectedUser)
        Call gobjUtilityEMS.FillExchangeCombo(Me.cmbExchange, True)
        Call gobjUtilityEMS.FillMarketCombo(Me.cmbMarket, True)
        Call gobjUtilityEMS.FillSegmentCombo(Me.cmbSegment, True)
        ' Changing the exchange selection can raise cmbExchange.SelectedIndexChanged, which passes
        ' market and segment to OnExchangesChanged.
        Call gobjUtilityEMS.SetExchangeId(Me.cmbExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        Me.ctlExchangeIdentifier.ScreenId = ScreenConstants.SCREEN_LIST_USEREXCHANGEIDENTIFIER
        ' Starting with no loaded record means the first Save takes the add path.
        mobjEditRH = Nothing
        Me.txtUserId.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strResult As String
        Dim lstrResultSet() As String

        ' These are ten-slot arrays. The add path fills indices 0 to 6, and the edit path replaces
        ' both arrays outright.
        Dim lstrParamList() As String = New String(9) {}
        Dim lstrParamValues() As String = New String(9) {}

        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lstrSegment As String

        ' The checks run in this order and stop at the first empty box, so each click shows at
        ' most one message. Only emptiness is tested, and combo values are not checked.
        If Me.txtUserId.Text = "" Then
            MessageBox.Show("Please enter the User id", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.txtTraderID.Text = "" Then
            MessageBox.Show("Please enter the Trader Id", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.txtBrokerId.Text = "" Then
            MessageBox.Show("Please enter the Broker Id", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Me.txtExchangeIdentifier.Text = "" Then
            MessageBox.Show("Please enter the Exchange Identifier ID", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'validations not done
            lstrExchange = gobjUtilityEMS.GetExchangeId(Me.cmbExchange)
            lstrMarket = gobjUtilityEMS.GetMarketId(Me.cmbMarket)
            lstrSegment = gobjUtilityEMS.GetSegmentId(Me.cmbSegment)
            If Not mobjEditRH Is Nothing Then
                'implies currently in edit operation
                Try
                    ' The controls are copied into the loaded record first, so the data row sent
                    ' below carries the edited values. The user id column keeps the value loaded
                    ' by btnEdit, because txtUserId is not copied back.
                    Me.SetDataFromControls()
                    ' The record's column-name row becomes the parameter names and its data row
                    ' becomes the values, so the request sends every column the pre-edit reply
                    ' returned.
                    lstrParamList = mobjEditRH.getRecord(ROW_COLUMN_NAME)
                    lstrParamValues = mobjEditRH.getRecord(ROW_DATA_START)

                    ' Both arrays grow to the column count plus three while keeping their entries.
                    ' For example, with 8 columns the upper bound becomes 10, giving 11 slots, the
                    ' last 3 of which stay Nothing.
                    ReDim Preserve lstrParamList(mobjEditRH.getRecord(ROW_COLUMN_NAME).Length + 2)
                    ReDim Preserve lstrParamValues(mobjEditRH.getRecord(ROW_COLUMN_NAME).Length + 2)
                    strResult = modMDI.GetDataFromServer(UserConstants.URL_EDIT_EXCHANGEIDENTIFIER, lstrParamList, lstrParamValues, False, Nothing, False, "")
                    ' Element 0 of the reply is compared with SUCCESS_FLAG, and element 1 is shown
                    ' as the message in both cases.
                    lstrResultSet = strResult.Split("|"c)
                    If lstrResultSet(0) = SUCCESS_FLAG Then
                        MessageBox.Show(lstrResultSet(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
6:
                    Else
                        MessageBox.Show(lstrResultSet(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' After any reply, the inputs are cleared and the list is fetched again.
                    ' btnFind_Click also sets mobjEditRH to Nothing, which ends edit mode.
                    ' txtUserId is not cleared, so the refresh still filters by the same user.
                    Call Clear_Fields()
                    Call btnFind_Click(sender, e)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Finally returns to browse mode whether the request succeeded, failed or
                    ' threw.
                    Call ToggleButtonVisibility(False)
                End Try
                ' Without this exit, the edit branch would fall through and also send an add
                ' request.
                Exit Sub
            End If
            ' The add path uses fixed positions 0 to 6. Trader, broker and identifier text are
            ' sent untrimmed here, while the search trims them.
            lstrParamList(0) = UserExchangeIdentifier.f_UserId
            lstrParamValues(0) = Me.txtUserId.Text

            lstrParamList(1) = UserExchangeIdentifier.f_Exchange
            lstrParamValues(1) = lstrExchange

            lstrParamList(2) = UserExchangeIdentifier.f_Market
            lstrParamValues(2) = lstrMarket

            lstrParamList(3) = UserExchangeIdentifier.f_Segment
            lstrParamValues(3) = lstrSegment

            lstrParamList(4) = UserExchangeIdentifier.f_NnfExchangeId
            lstrParamValues(4) = Me.txtExchangeIdentifier.Text

            lstrParamList(5) = UserExchangeIdentifier.f_TraderId
            lstrParamValues(5) = Me.txtTraderID.Text

            lstrParamList(6) = UserExchangeIdentifier.f_BrokerId
            lstrParamValues(6) = Me.txtBrokerId.Text

            Try
                strResult = modMDI.GetDataFromServer(UserConstants.URL_ADD_EXCHANGEIDENTIFIER, lstrParamList, lstrParamValues, False, Nothing, False, "")
                lstrResultSet = strResult.Split("|"c)
                If lstrResultSet(0) = SUCCESS_FLAG Then
                    MessageBox.Show(lstrResultSet(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(lstrResultSet(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Call Clear_Fields()
                Call btnFind_Click(sender, e)
            Catch ex As Exception
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Call ToggleButtonVisibility(False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Leaves txtUserId untouched, so a following search still filters by that user. Each combo
    ''' goes to index 0, and the search drops it as a filter when that item's id is "0" or empty.
    ''' </summary>
    Private Sub Clear_Fields()
        Me.txtBrokerId.Text = ""
        Me.txtTraderID.Text = ""
        Me.txtExchangeIdentifier.Text = ""
        Me.cmbExchange.SelectedIndex = 0
        Me.cmbSegment.SelectedIndex = 0
        Me.cmbMarket.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Builds the search from the current inputs and replaces the list with the server reply. It
    ''' also clears mobjEditRH but leaves the button mode alone, which btnSave resets in its Finally
    ''' block.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strResult As String
        Dim enuSearchParameter As SearchParameters
        Dim lrh As RecordHelper

        Try
            'not in edit mode
            Dim strExchange As String
            Dim strSegment As String
            Dim strMarket As String

            mobjEditRH = Nothing
            Me.ctlExchangeIdentifier.Clear()

            mstrSearchParameterNames(SearchParameters.LoginID) = UserConstants.PARAMUSERLOGINID
            mstrSearchParameterValues(SearchParameters.LoginID) = Me.txtUserId.Text.Trim

            mstrSearchParameterNames(SearchParameters.BrokerID) = UserConstants.PARAMUSEREXCHANGEBRID
            mstrSearchParameterValues(SearchParameters.BrokerID) = Me.txtBrokerId.Text.Trim

            mstrSearchParameterNames(SearchParameters.TraderID) = UserConstants.PARAMUSEREXCHANGETRADERID
            mstrSearchParameterValues(SearchParameters.TraderID) = Me.txtTraderID.Text.Trim


            mstrSearchParameterNames(SearchParameters.Exchange) = UserConstants.PARAMUSEREXCHANGE
            strExchange = gobjUtilityEMS.GetExchangeId(Me.cmbExchange)
            ' An id of "0" or an empty id means no filter and is sent as "". For example, an
            ' exchange id "0" sends an empty value, while "1" is sent unchanged. Market and
            ' segment follow the same rule below.
            If Not strExchange.Equals("0") AndAlso strExchange <> "" Then
                mstrSearchParameterValues(SearchParameters.Exchange) = strExchange
            Else
                mstrSearchParameterValues(SearchParameters.Exchange) = ""
            End If

            mstrSearchParameterNames(SearchParameters.Market) = UserConstants.PARAMUSERMARKET
            strMarket = gobjUtilityEMS.GetMarketId(Me.cmbMarket)
            If Not strMarket.Equals("0") AndAlso strMarket <> "" Then
                mstrSearchParameterValues(SearchParameters.Market) = strMarket
            Else
                mstrSearchParameterValues(SearchParameters.Market) = ""
            End If

            mstrSearchParameterNames(SearchParameters.Segment) = UserConstants.PARAMUSERSEGMENT
            strSegment = gobjUtilityEMS.GetSegmentId(Me.cmbSegment)
            If Not strSegment.Equals("0") AndAlso strSegment <> "" Then
                mstrSearchParameterValues(SearchParameters.Segment) = strSegment
            Else
                mstrSearchParameterValues(SearchParameters.Segment) = ""
            End If

            mstrSearchParameterNames(SearchParameters.ExchangerIdentifierID) = UserConstants.PARAMUSEREXCHANGEIDENTIFIERID
            mstrSearchParameterValues(SearchParameters.ExchangerIdentifierID) = Me.txtExchangeIdentifier.Text.Trim

            ' The wait cursor is restored before the error message box and again in Catch and
            ' Finally, so the cursor is reset on every path.
            Me.Cursor = Cursors.WaitCursor
            strResult = modMDI.GetDataFromServer(UserConstants.URL_LIST_EXCHANGEIDENTIFIER, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing, False, "")


            Me.ctlExchangeIdentifier.Items.Clear()
            lrh = New RecordHelper(strResult)
            ' Field (0,0) is a numeric status. A value above 0 is an error whose text is in field
            ' (0,1), and 0 or less loads the rows through SetMessage. A non-numeric status throws
            ' FormatException and lands in the Catch.
            If Convert.ToInt16(lrh.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(lrh.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                ctlExchangeIdentifier.SetMessage(lrh)
                ' The first row is preselected so that Edit and Delete have a target right after a
                ' search.
                If Not Me.ctlExchangeIdentifier.Items.Count <= 0 Then
                    Me.ctlExchangeIdentifier.Items(0).Selected = True
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occured when trying to Fetch List of Users.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmUserExchangeIdentifier_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The handler is removed before the picker is disposed, which reverses the wiring done in
        ' Load.
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmUserSearch.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the inputs from the first data row of mobjEditRH, so it needs a loaded record; btnEdit
    ''' calls it only after a success status. The login id is read by the literal column name
    ''' "USLOGINID", and the other fields by UserExchangeIdentifier names. Exchange is set first,
    ''' then market, then segment, the same order in which the change handlers below pass the later
    ''' combos.
    ''' </summary>
    Private Sub SetDataInControls()

        Me.txtUserId.Text = mobjEditRH.getFieldByName(ROW_DATA_START, "USLOGINID")

        Call gobjUtilityEMS.SetExchangeId(Me.cmbExchange, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Exchange))
        Call gobjUtilityEMS.SetMarketId(Me.cmbMarket, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Market))
        Call gobjUtilityEMS.SetSegmentId(Me.cmbSegment, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Segment))

        Me.txtBrokerId.Text = mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_BrokerId)
        Me.txtTraderID.Text = mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_TraderId)
        Me.txtExchangeIdentifier.Text = mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_NnfExchangeId)

    End Sub

    ''' <summary>
    ''' Writes the edited inputs back into the data row of mobjEditRH by column name. Combo values
    ''' are stored as ids from gobjUtilityEMS, and text is trimmed. It is reached only from
    ''' btnSave's edit branch, where mobjEditRH is set.
    ''' </summary>
    Private Sub SetDataFromControls()

        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_BrokerId, Me.txtBrokerId.Text.Trim)
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_TraderId, Me.txtTraderID.Text.Trim)
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_NnfExchangeId, Me.txtExchangeIdentifier.Text.Trim)
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Segment, gobjUtilityEMS.GetSegmentId(Me.cmbSegment))
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Exchange, gobjUtilityEMS.GetExchangeId(Me.cmbExchange))
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Market, gobjUtilityEMS.GetMarketId(Me.cmbMarket))
    End Sub

    ''' <summary>
    ''' Discards the loaded record, so a later Save would add rather than edit.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mobjEditRH = Nothing
        Call ToggleButtonVisibility(False) 'toggle the buttons

        Call Clear_Fields()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Clearing the record first makes the next Save take the add path.
        mobjEditRH = Nothing

        Call Clear_Fields()
        Call ToggleButtonVisibility(True) 'toggle the buttons

    End Sub

    ''' <summary>
    ''' True means entry mode, with Save and Cancel shown and Enter bound to Save. False means
    ''' browse mode, with Find, Add, Edit and Delete shown and Enter bound to Find. The two groups
    ''' are never visible at the same time.
    ''' </summary>
    Private Sub ToggleButtonVisibility(ByVal pblnVisible As Boolean)
        Me.btnCancel.Visible = pblnVisible
        Me.btnSave.Visible = pblnVisible

        Me.btnFind.Visible = Not pblnVisible
        Me.btnAdd.Visible = Not pblnVisible
        Me.btnEdit.Visible = Not pblnVisible
        Me.btnDelete.Visible = Not pblnVisible

        If pblnVisible Then
            Me.AcceptButton = Me.btnSave
        Else
            Me.AcceptButton = Me.btnFind
        End If
    End Sub

    ''' <summary>
    ''' Works on the first selected row only, and its first column is sent as the id to the pre-edit
    ''' request. Entry mode is switched on before the call. On a non-success status or an exception,
    ''' mobjEditRH is cleared and browse mode is restored, so the form does not stay in edit mode
    ''' without a record.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim strResult As String
        Dim lstrParams(2) As String
        Dim lstrValues(2) As String

        If Me.ctlExchangeIdentifier.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Call ToggleButtonVisibility(True)
            lstrParams(0) = UserExchangeIdentifier.f_Id
            lstrValues(0) = Me.ctlExchangeIdentifier.SelectedItems(0).SubItems.Item(0).Text
            strResult = modMDI.GetDataFromServer(UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER, lstrParams, lstrValues, False, Nothing, False, "")
            mobjEditRH = New RecordHelper(strResult)
            ' The status is compared with SUCCESS_FLAG as text here, while btnFind and btnDelete
            ' convert it to a number.
            If mobjEditRH.getField(0, 0) = SUCCESS_FLAG Then
                Call SetDataInControls()
            Else
                MessageBox.Show(mobjEditRH.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                mobjEditRH = Nothing
                Call ToggleButtonVisibility(False)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            mobjEditRH = Nothing
            Call ToggleButtonVisibility(False)
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objRecordHelper As RecordHelper
        Dim lstrResult As String
        Dim lstrParamList(3) As String
        Dim lstrParamValues(3) As String

        ' An empty list returns silently, and a non-empty list with no selection gets a prompt
        ' instead.
        If Me.ctlExchangeIdentifier.Items.Count <= 0 Then
            Exit Sub
        End If

        If Me.ctlExchangeIdentifier.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select a Record ", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Any answer other than Yes cancels, including closing the box.
        If MessageBox.Show("Are you sure you want to the delete the record ", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            ' SearchParameters.LoginID is 0, so this fills slot 0 and reads the first selected
            ' item. Its Text, the row's first column, is sent as f_Id.
            lstrParamList(SearchParameters.LoginID) = UserExchangeIdentifier.f_Id
            lstrParamValues(SearchParameters.LoginID) = Me.ctlExchangeIdentifier.SelectedItems(SearchParameters.LoginID).Text
            lstrResult = modMDI.GetDataFromServer(UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER, lstrParamList, lstrParamValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The reply is parsed in its own Try, apart from the request failure above. A status of 0
        ' re-runs the search, and any other number shows field (0,1).
        Try
            objRecordHelper = New RecordHelper(lstrResult)
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                btnFind_Click(Me, New EventArgs)
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        ' Each exchange change passes all three combos to OnExchangesChanged so that market and
        ' segment can be updated for the chosen exchange.
        gobjUtilityEMS.OnExchangesChanged(Me.cmbExchange, Me.cmbMarket, Me.cmbSegment, True, Nothing)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        ' A market change likewise passes all three combos on to OnMarketChanged.
        gobjUtilityEMS.OnMarketChanged(Me.cmbExchange, Me.cmbMarket, Me.cmbSegment, True, Nothing)
    End Sub
End Class
