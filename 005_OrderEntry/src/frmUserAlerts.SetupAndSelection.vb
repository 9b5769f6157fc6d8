' Runs the user alert form's setup and its selection logic: filling the comparison and exchange
' combos, tagging inputs, filtering numeric key presses, and loading the index list and any
' existing alert from the server. Security and contract picks go out through ScriptSearch and come
' back in ReceiveSelectedScript, which only accepts results whose caller is this form. User picks
' come back in ReceiveSelectedUser, wired in Load and unwired in FormClosed. The load path
' branches on mlngId: ADD_MODE prepares a blank alert for the preset user, and any other value
' fetches that alert and switches the form to security or index mode.
Imports Constants.UserAlertDetailBean
Imports Constants.General
Imports Constants.UserAlertBean
Imports GUI
Imports RecordSplitter
Imports Search
Imports Utilities


Partial Public Class frmUserAlerts
    Inherits cmpForm

    Private Sub InitializeComponentCustom()
        gobjUtilityEMS.FillExchangeCombo(cboUAEXID, False)
        gobjUtilityEMS.FillMarketCombo(cboUASegmentId, False)
        gobjUtilityEMS.SetExchangeId(cboUAEXID, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        FillAlertComboboxes()
        SetAmountTag()
        SetPriceTypeTagsForCheckBoxes()
        cboUAIndexName.DisplayMember = "Text"
        SetEventHandler(pnlIndexAlert)
        SetEventHandler(pnlSecurityAlert)
        DisablePriceTypeOptions(pnlIndexAlert)
        DisablePriceTypeOptions(pnlSecurityAlert)
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        AddHandler txtUALTPChange.KeyPress, AddressOf NumericKeyPress
        AddHandler txtArbitrage.KeyPress, AddressOf NumericKeyPress
        AddHandler txtUAIndexChange.KeyPress, AddressOf NumericKeyPress
    End Sub

    'Display the Script Search Form
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ' The result does not come back from this call. The search form reports through the
        ' handler named "ReceiveSelectedScript", and passing Me as caller is what lets that
        ' handler recognise the reply as its own.
        Dim objSearchForm As ISearchedScriptSearchForm
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, objSearchForm, Me, Me.MdiParent, "ReceiveSelectedScript", "", "", "", "", "", True)
        Catch ex As System.Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Handles the click of button used to open the script search form
    Private Sub btnSelectSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectSecurity.Click
        ' Security search is offered only for the equity market, while contract search below
        ' accepts any market id at or above the derivative value, so each button opens the search
        ' only for its own kind of instrument.
        If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) = MKT_EQUITY_VALUE Then
            ScriptSearch(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
        Else
            MessageBox.Show("Please select correct exchange market combination. ")
        End If
    End Sub
    'Handles the click of button used to open the script search form

    Private Sub btnSelectContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
        Try
            If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) >= MKT_DERIVATIVE_VALUE Then
                ScriptSearch(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
            Else
                MessageBox.Show("Please select correct exchange market combination. ")
            End If
        Catch ex As System.Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Clears the selected contracts
    Private Sub btnClearContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(ctlContractSelector)
    End Sub

    'Fills the combo box with Type of Comparison
    Private Sub FillAlertComboboxes()
        'ltp values
        With cboLTP.Items
            ' Every comparison combo gets the same three operators in the same order, so a given
            ' index means the same comparison in every combo.
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'ltp change values
        With cboUALTPChange.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'mbp buy values
        With cboMBPBuy.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'mbp sell values
        With cboMBPSell.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'arbitrage values
        With cboArbitrage.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'trade volume values
        With cboTradeVolume.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'Index values
        With cboIndex.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'Index change values
        With cboUAIndexChange.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
        'trade value values
        With cboTradeValue.Items
            .Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
    End Sub

#Region "Properties"

    Public WriteOnly Property UserID() As String
        Set(ByVal value As String)
            mstrUserId = value
        End Set
    End Property
    Public WriteOnly Property UserLogin() As String
        Set(ByVal value As String)
            mstrUSLoginId = value
        End Set
    End Property
    ''' <summary>
    ''' The alert id is stored as a Long and exposed as a String, so a value that cannot convert to
    ''' Long fails on assignment.
    ''' </summary>
    Public Property UserAlertId() As String
        Get
            Return CType(mlngId, String)
        End Get
        Set(ByVal Value As String)
            mlngId = CType(Value, Long)
        End Set
    End Property

    Public Property ListUserAlertsForm() As frmListUserAlerts
        Get
            Return mobjFrmListUserAlerts
        End Get
        Set(ByVal Value As frmListUserAlerts)
            mobjFrmListUserAlerts = Value
        End Set
    End Property

#End Region

    Private Sub NumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Keys are rejected by default and only digits, backspace, tab and a decimal point are let
        ' through. A second decimal point is refused once the text already has one.
        e.Handled = True
        If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab Then
            e.Handled = False
            If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If
        End If

        ' A control tagged as a percentage can't go above 100. For example, with text "9", typing
        ' "5" gives 95 and is accepted, while with text "10", typing "1" gives 101 and is refused.
        If sender.Tag IsNot Nothing Then
            If Not (sender.text = "") AndAlso IsNumeric(e.KeyChar) Then
                If (sender.tag.ToUpper = PERCENTAGE_TAG.ToUpper AndAlso (CType(sender.text & e.KeyChar, Long) > 100)) Then e.Handled = True
            End If
        End If

        ' This check runs last, so it overrides the earlier rejection and allows a leading minus
        ' sign only while the box is empty.
        If sender.text = "" AndAlso e.KeyChar = "-"c Then
            e.Handled = False
        End If
    End Sub

    'Sets the tags for amount and percentage keys
    Private Sub SetAmountTag()
        ' The text boxes are tagged as amounts, and each change option pairs an amount radio
        ' button with a percentage one. These tags are what NumericKeyPress compares against the
        ' percentage tag.
        txtLTP.Tag = AMOUNT_TAG
        txtUALTPChange.Tag = AMOUNT_TAG
        txtMBPBuy.Tag = AMOUNT_TAG
        txtMBPSell.Tag = AMOUNT_TAG
        txtArbitrage.Tag = AMOUNT_TAG
        txtIndex.Tag = AMOUNT_TAG
        txtUAIndexChange.Tag = AMOUNT_TAG
        txtTradeValue.Tag = AMOUNT_TAG
        rbnArbitrageAmount.Tag = AMOUNT_TAG
        rbnArbitragePercent.Tag = PERCENTAGE_TAG
        rbnUAIndexChangeAmount.Tag = AMOUNT_TAG
        rbnUAIndexChangePercent.Tag = PERCENTAGE_TAG
        rbnUALTPChangeAmount.Tag = AMOUNT_TAG
        rbnUALTPChangePercent.Tag = PERCENTAGE_TAG
        AddHandler txtTradeVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Public Sub SetPriceTypeTagsForCheckBoxes()
        ' Each checkbox carries the price type constant it stands for in its Tag, so code that
        ' walks the panels can read the price type from the control itself.
        chkLTP.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTP
        chkUALTPChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
        chkMBPBuy.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPBUY
        chkMBPSell.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPSELL
        chkTradeVolume.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME
        chkTradeValue.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
        chkArbitrage.Tag = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
        chkLowerCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
        chkUpperCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
        chkIndex.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEX
        chkUAIndexChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
    End Sub

    'Receives the script selected in the Script Search Form
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not (e Is Nothing) AndAlso (Not e.Caller Is Nothing) Then
                ' Comparing the window handles ensures that only a search started by this form
                ' instance fills its fields, even if another form handles the same search event.
                If CType(e.Caller, Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                    Dim objScripts As ScriptCollection = e.Script
                    If objScripts.Count > 0 Then
                        Dim objScript As IScript = objScripts.Item(0)
                        Dim strExchangeId As String = CType(objScript.ExchangeId, String)
                        Dim strMarketId As String = CType(objScript.MarketId, String)
                        ' Markets at or above the derivative value are treated as contracts and
                        ' fill the contract selector. Any lower market is treated as a security,
                        ' and only its symbol and series are copied into the text boxes.
                        If strMarketId >= MKT_DERIVATIVE_VALUE Then
                            Dim objContract As Contract = objScript
                            ctlContractSelector.SetExchangeMarket(strExchangeId, strMarketId)
                            ctlContractSelector.InstrumentName = objContract.InstrumentName
                            ctlContractSelector.Symbol = objContract.Symbol
                            ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
                            ctlContractSelector.DisplayStrikePrice = objContract.StrikePrice
                            ctlContractSelector.OptionType = objContract.OptionType
                        Else
                            txtUASymbol.Text = objScript.Symbol
                            txtUASeries.Text = CType(objScript, Utilities.Security).Series
                        End If
                    End If
                End If
            End If
        Catch exp As Exception
            ' Whether or not the selection succeeded, the Finally block hides the search form and
            ' brings this form back to the front.
            Me.Cursor = Cursors.Default
        Finally
            If Not (sender Is Nothing) Then
                sender.Hide()
            End If
            Me.Visible = True
            Me.Activate()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This one handler serves both radio buttons, so it fires for the button being cleared as well
    ''' as the one being checked, and it acts only on whichever is now checked.
    ''' </summary>
    Private Sub rbnUASecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnUASecurity.CheckedChanged, rbnUAIndex.CheckedChanged
        If rbnUASecurity.Checked Then
            pnlSecurityAlert.Visible = True
            pnlIndexAlert.Visible = False
            lblIndices.Visible = False
            cboUAIndexName.Visible = False
            ' Returning to security mode leaves the enabling of the symbol and contract controls
            ' to the segment combo's handler, so they match the selected market.
            cboUASegmentId_SelectedIndexChanged(sender, e)
        ElseIf rbnUAIndex.Checked Then
            pnlSecurityAlert.Visible = False
            pnlIndexAlert.Visible = True
            lblIndices.Visible = True
            cboUAIndexName.Visible = True
            ' Index mode clears any security or contract already chosen and disables the controls
            ' for picking one, so an index alert never carries a symbol.
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            txtUASymbol.Text = ""
            txtUASeries.Text = ""
            ClearContract(ctlContractSelector)
            btnSelectSecurity.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
        End If
    End Sub

    Private Sub GetIndices()
        Dim mobjRH As RecordHelper

        Dim strNames(2), strValues(2) As String
        Dim strData As String
        cboUAIndexName.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The request is sent with empty name and value arrays, so nothing is filtered and the
            ' server's pre-add reply supplies the list of indices.
            strData = GetDataFromServer(Constants.UserAlertBean.SERVLET_PREADD_USERALERT, strNames, strValues, False, Nothing, False, "")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        mobjRH = New RecordHelper(strData)
        ' A nonzero status leaves the index combo empty and shows the reply's message.
        If (mobjRH.getField(0, 0)) = 0 Then
            ' In row 0 of the reply, field 0 holds the status, field 1 the message and field 2 the
            ' number of index rows. The index data starts at row 2, so with a count of 3 the loop
            ' reads rows 2, 3 and 4.
            If (mobjRH.getField(0, 2)) > 0 Then
                Dim intIndex As Integer
                Dim objIndexItem As IndexItem
                For intIndex = 2 To mobjRH.getField(0, 2) + 1
                    ' Each IndexItem is built from the first two fields of its row, and the combo
                    ' shows each one through its Text member, as set in InitializeComponentCustom.
                    objIndexItem = New IndexItem(mobjRH.getField(intIndex, 0), mobjRH.getField(intIndex, 1))
                    cboUAIndexName.Items.Add(objIndexItem)
                Next
            End If
        Else
            MessageBox.Show(mobjRH.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim objUser As SearchedUser
        If Not (e Is Nothing) AndAlso Not (e.Users Is Nothing) Then
            Dim objUsers As Microsoft.VisualBasic.Collection = e.Users
            If objUsers.Count > 0 Then
                ' A Visual Basic Collection is 1-based, so Item(1) is the first user selected.
                ' Only that first user is used, filling both the hidden id box and the visible
                ' login box.
                objUser = CType(objUsers.Item(1), SearchedUser)
                txtUAUSID.Text = objUser.Id
                txtUserID.Text = objUser.LoginId
            End If
        End If
        If Not (sender Is Nothing) Then
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

    Private Sub frmUserAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This handler is removed again in FormClosed, so the user search form stops calling back
        ' into this form once it is closed.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        ' The indices are loaded before the existing alert is filled in below, so the index combo
        ' already holds its items when FillControlsWithValues sets its value.
        GetIndices()
        txtUASymbol.Choices = gobjUtilityScript.GetScriptSymbols(0, MKT_EQUITY_VALUE, "", "")
        Me.Cursor = Cursors.WaitCursor

        ' In add mode nothing is fetched. The security and contract pickers stay disabled until a
        ' market or mode is chosen, and the user defaults to the id and login set through the
        ' write-only properties.
        If mlngId = ADD_MODE Then
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            btnSelectSecurity.Enabled = False
            txtUserID.Text = mstrUSLoginId
            txtUAUSID.Text = mstrUserId
            btnSearchUser.Visible = True
            txtUserID.Visible = True
            lblUSer.Visible = True
        Else
            Dim strData As String
            Dim strNames(3), strValues(3) As String

            ' The pre-edit request sends only the alert id, and the reply's status and message
            ' fields are read the same way as in GetIndices.
            strNames(0) = Constants.UserAlertBean.f_Id
            strValues(0) = CType(mlngId, String)
            Try
                strData = GetDataFromServer(Constants.UserAlertBean.SERVLET_PREEDIT_USERALERT, strNames, strValues, False, Nothing, False, "")
            Catch ex As Exception
                MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            mobjRecordHelper = New RecordHelper(strData)
            mobjRH = mobjRecordHelper
            If (mobjRecordHelper.getField(0, 0)) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The index name is read from the first data row before the controls are filled, so
            ' that the mode can be chosen even if the index combo ends up with no text.
            mstrIndexName = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.UserAlertBean.f_IndexName)
            FillControlsWithValues(Me.Controls)
            ' An alert with any index name, either from the combo or from the reply, opens in
            ' index mode. Setting the radio button runs its CheckedChanged handler, which shows
            ' the matching panel before its price type details are filled.
            If cboUAIndexName.Text <> "" OrElse mstrIndexName <> "" Then
                rbnUAIndex.Checked = True
            Else
                rbnUASecurity.Checked = True

            End If
            If rbnUASecurity.Checked Then
                FillControlsWithPriceTypeDetails(pnlSecurityAlert)
            ElseIf rbnUAIndex.Checked Then
                FillControlsWithPriceTypeDetails(pnlIndexAlert)
            End If
            ' When editing, the alert's user cannot be changed, so the user search button and the
            ' login box are hidden.
            btnSearchUser.Visible = False
            txtUserID.Visible = False
            lblUSer.Visible = False
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmUserAlerts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removing the handler before disposing of the user search form undoes the subscription
        ' made in Load.
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmUserSearch.Dispose()
    End Sub

End Class
