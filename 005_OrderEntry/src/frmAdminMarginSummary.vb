' Admin screen that searches margin summaries on the server, lists them, and lets the operator
' cancel orders or square off positions for the listed users. Search criteria go into parallel
' name/value string arrays indexed by SummaryParameters and are posted through GetDataFromServer.
' The reply is parsed by RecordHelper and loaded into ctlInheritedList. Double-clicking a summary
' row posts its first-column key to a details request and shows the reply in
' ctlDetailInheritedList. The cancel buttons set their own Tag before calling SelectedNodes, which
' reads the tags to choose checked rows or all rows and then clears both; every server call is
' bracketed by EnabledDisable(False) and a Finally that re-enables the buttons and restores the
' cursor.
Imports System.Configuration
Imports NTUtils = Utilities
Imports RecordSplitter

''' <summary>
''' Implements IBaseForm so other screens can pull the selected row's mapped column values through
''' GetValue.
''' </summary>
Public Class frmAdminMarginSummary
    Implements IBaseForm

#Region "Enums"
    ''' <summary>
    ''' Positions in mstrSummaryParameterNames and mstrSummaryParameterValues; a name and its value
    ''' share the same index, so the order here fixes where btnFind_Click writes each value. SIZE is
    ''' 11, one past MTMPFilterValue.
    ''' </summary>
    Enum SummaryParameters
        Id
        LoginId
        BackOfficeId
        Exchange
        Market
        DepositLevel
        Intraday
        Category
        Segment
        MTMPFilterType
        MTMPFilterValue
        SIZE
    End Enum

    ''' <summary>
    ''' DEPOSIT_LEVEL.User (0) is the deposit level btnFind_Click sends when the User category is
    ''' searched; it is the only member this form sends.
    ''' </summary>
    Enum DEPOSIT_LEVEL
        User
        Category
        Exchange
        Exchange_Market
        Exchange_Market_Segment
        Market
        Market_Segment
        Size
    End Enum

    ''' <summary>
    ''' Values carried as the id of each cboCategory item: User 0, Securities 1, Commodotity 2; SIZE
    ''' is set explicitly to 4 rather than following on as 3.
    ''' </summary>
    Enum CATEGORY
        User
        Securities
        Commodotity
        SIZE = 4
    End Enum

    ''' <summary>
    ''' Indexes the deposit-level arrays, whose upper bound of 4 gives five slots, of which Id,
    ''' LoginId and BackOfficeId are named here.
    ''' </summary>
    Enum DepositLevelParameters
        Id
        LoginId
        BackOfficeId
        SIZE
    End Enum
#End Region

    ''' <summary>
    ''' Allocated in the Load handler with upper bound 13. Names are fixed there once, while values
    ''' are rewritten on every Find, so any slot a search does not set keeps the value from the
    ''' previous search.
    ''' </summary>
    Dim mstrSummaryParameterNames() As String
    Dim mstrSummaryParameterValues() As String

    ''' <summary>
    ''' Only slot 0 is used: its name is the turnover summary key constant, and DisplaySummary fills
    ''' its value from the selected summary row.
    ''' </summary>
    Dim mstrDetailParameterNames() As String
    Dim mstrDetailParameterValues() As String

    ''' <summary>
    ''' Values are filled by BackOfficeIdChanged whenever the back-office selector changes; names
    ''' come from the Load handler.
    ''' </summary>
    Dim mstrDepositLevelParameterNames(4) As String
    Dim mstrDepositLevelParameterValues(4) As String

    ''' <summary>
    ''' Gives both cancel buttons an empty-string Tag, the idle state that SelectedNodes compares
    ''' against and restores after each cancel.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        Me.btnCancel.Tag = ""
        Me.btnCancelAll.Tag = ""
    End Sub

    ''' <summary>
    ''' Builds the parameter name arrays, wires the back-office selector and the numeric key
    ''' handler, fills the category and exchange/market/segment combos, and docks the search panel
    ''' beside the list views.
    ''' </summary>
    Private Sub frmAdminMarginSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oAd As New AppSettingsReader

        Me.mstrSummaryParameterNames = New String(13) {}
        Me.mstrSummaryParameterValues = New String(13) {}

        Me.mstrDetailParameterNames = New String(2) {}
        Me.mstrDetailParameterValues = New String(2) {}

        Me.cboMTMPFilterType.SelectedIndex = 0


        Me.mstrDepositLevelParameterNames(DepositLevelParameters.Id) = Constants.UserBean.f_Id
        Me.mstrDepositLevelParameterNames(DepositLevelParameters.LoginId) = Constants.UserBean.f_LoginId
        Me.mstrDepositLevelParameterNames(DepositLevelParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId

        Me.mstrSummaryParameterNames(SummaryParameters.Id) = Constants.UserBean.f_Id
        Me.mstrSummaryParameterNames(SummaryParameters.LoginId) = Constants.UserBean.f_LoginId
        Me.mstrSummaryParameterNames(SummaryParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId

        Me.mstrSummaryParameterNames(SummaryParameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        Me.mstrSummaryParameterNames(SummaryParameters.Market) = Constants.SearchConstants.PARAMMARKET
        Me.mstrSummaryParameterNames(SummaryParameters.Segment) = Constants.UserDepositBean.f_Segment
        Me.mstrSummaryParameterNames(SummaryParameters.DepositLevel) = Constants.UserDepositBean.f_DepositLevel
        Me.mstrSummaryParameterNames(SummaryParameters.Category) = Constants.UserDepositBean.f_Category

        Me.mstrSummaryParameterNames(SummaryParameters.Intraday) = Constants.SearchConstants.PARAMINTRADAY
        Me.mstrSummaryParameterNames(SummaryParameters.MTMPFilterType) = "MTMPFILTERTYPE"
        Me.mstrSummaryParameterNames(SummaryParameters.MTMPFilterValue) = "MTMPFILTERVALUE"

        Me.mstrDetailParameterNames(0) = Constants.RmsConstants.PARAMTURNOVERSUMMARYKEY

        ' ctlUSBackOfficeId supplies the sub-user login and back-office ids that
        ' BackOfficeIdChanged and btnFind_Click read.
        Me.ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        AddHandler Me.ctlUSBackOfficeId.cboBackofficeSelectedIndexChanged, AddressOf BackOfficeIdChanged
        AddHandler Me.txtMTMPFilterTypeValue.KeyPress, AddressOf NTUtils.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Each item carries a CATEGORY value as its id, which cboCategory_SelectedValueChanged and
        ' btnFind_Click compare and send.
        Me.cboCategory.Items.Add(New ComboBoxValues("User", CATEGORY.User))
        Me.cboCategory.Items.Add(New ComboBoxValues("Securities", CATEGORY.Securities))
        Me.cboCategory.Items.Add(New ComboBoxValues("Commodity", CATEGORY.Commodotity))
        Me.cboCategory.SelectedIndex = 0

        Me.cboCategory.Visible = True
        Me.cboDepositLevel.Visible = False

        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_SUMMARY
        Me.ctlDetailInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_DETAILS
        Me.txtUSID.Enabled = False
        Me.txtUSID.Visible = False
        ' A true IS_USE app setting hides both square-off buttons; if the key is missing or not a
        ' Boolean, GetValue throws, the error is only logged, and the buttons stay visible.
        Try
            If CType(oAd.GetValue("IS_USE", GetType(Boolean)), Boolean) = True Then
                btnSquareOff.Visible = False
                btnSquareOffAll.Visible = False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while reading IS_USE from MarginSummary " + ex.Message)
        End Try
        ' Category starts at User (index 0), so the exchange, market and segment filters start
        ' disabled to match that choice.
        Me.cboExchange.Enabled = False
        Me.cboMarket.Enabled = False
        Me.cboSegment.Enabled = False
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)

        ShowDockableMsgPnl(Me, Me.pnlSearch, "Margin Summary", DockStyle.Left, Me.pnlListViews, Me.dockmanger)
        Me.ctlInheritedList.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Copies the currently selected sub-user login and back-office ids into the deposit-level
    ''' value slots; the Id slot is left untouched.
    ''' </summary>
    Private Sub BackOfficeIdChanged()
        Me.mstrDepositLevelParameterValues(DepositLevelParameters.LoginId) = Me.ctlUSBackOfficeId.SubUserLoginId
        Me.mstrDepositLevelParameterValues(DepositLevelParameters.BackOfficeId) = Me.ctlUSBackOfficeId.SubUserBackOfficeId

    End Sub

    ''' <summary>
    ''' Only the User category disables the three location filters; Securities and Commodity enable
    ''' them so btnFind_Click reads their ids.
    ''' </summary>
    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged
        If Me.cboCategory.SelectedItem.id = frmAdminMarginSummary.CATEGORY.User Then
            Me.cboExchange.Enabled = False
            Me.cboMarket.Enabled = False
            Me.cboSegment.Enabled = False
        Else
            Me.cboExchange.Enabled = True
            Me.cboMarket.Enabled = True
            Me.cboSegment.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Passes all three linked combos to gobjUtilityEMS each time the exchange selection changes.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing)
    End Sub
    ''' <summary>
    ''' Same pattern for a market change, again handing over exchange, market and segment together.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing)
    End Sub
    ''' <summary>
    ''' Gathers the filter controls into mstrSummaryParameterValues, posts them to the margin
    ''' summary URL, and loads the parsed reply into ctlInheritedList.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Me.Cursor = Cursors.WaitCursor

        Me.btnFind.Focus()

        Me.mstrSummaryParameterValues(SummaryParameters.LoginId) = Me.ctlUSBackOfficeId.SubUserLoginId
        Me.mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = Me.ctlUSBackOfficeId.SubUserBackOfficeId

        ' For a disabled filter the slot is set to an empty string rather than left with a value
        ' from a previous search.
        If Me.cboExchange.Enabled Then
            Me.mstrSummaryParameterValues(SummaryParameters.Exchange) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
        Else
            Me.mstrSummaryParameterValues(SummaryParameters.Exchange) = ""
        End If

        If Me.cboMarket.Enabled Then
            Me.mstrSummaryParameterValues(SummaryParameters.Market) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
        Else
            Me.mstrSummaryParameterValues(SummaryParameters.Market) = ""
        End If

        If Me.cboSegment.Enabled Then
            Me.mstrSummaryParameterValues(SummaryParameters.Segment) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
        Else
            Me.mstrSummaryParameterValues(SummaryParameters.Segment) = ""
        End If

        ' 0 is CATEGORY.User. Each branch fills only its own slot. The values array lives across
        ' searches, so the slot not used is reset to its initial empty state.
        If Me.cboCategory.SelectedItem.id = 0 Then
            'User
            Me.mstrSummaryParameterValues(SummaryParameters.DepositLevel) = frmAdminMarginSummary.DEPOSIT_LEVEL.User
            Me.mstrSummaryParameterValues(SummaryParameters.Category) = Nothing
        Else
            Me.mstrSummaryParameterValues(SummaryParameters.Category) = System.Convert.ToInt16(Me.cboCategory.SelectedItem.id)
            Me.mstrSummaryParameterValues(SummaryParameters.DepositLevel) = Nothing
        End If

        ' Intraday goes to the server as the literal text "YES" or "NO".
        If Me.chkIntraday.Checked Then
            Me.mstrSummaryParameterValues(SummaryParameters.Intraday) = "YES"
        Else
            Me.mstrSummaryParameterValues(SummaryParameters.Intraday) = "NO"
        End If

        ' Filter types are coded 0 (none), 1 (<=) and 2 (>=), and the integers become strings on
        ' assignment. Blank or "ALL" sends type "0" with value "0". For <= or >=, a blank value
        ' box sends 0; otherwise the box text is sent as typed, so ">=" with 500 sends "2" and
        ' "500". Any other choice matches no branch and leaves both slots as the previous search
        ' set them.
        If Me.cboMTMPFilterType.SelectedItem.Trim.Length = 0 OrElse Me.cboMTMPFilterType.SelectedItem.Trim().ToUpper() = "ALL" Then
            Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 0
            Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0" ' To disable the Filter 
        ElseIf Me.cboMTMPFilterType.SelectedItem.ToUpper = "<=".ToUpper Then
            Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 1
            If Me.txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = 0
            Else
                Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = Me.txtMTMPFilterTypeValue.Text
            End If
        ElseIf Me.cboMTMPFilterType.SelectedItem.ToUpper = ">=".ToUpper Then
            Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = 2
            If Me.txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = 0
            Else
                Me.mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = Me.txtMTMPFilterTypeValue.Text
            End If
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            EnabledDisable(False)

            ' The reply is a record set whose first record starts with a status; field (0,0) must
            ' convert to 0 for success, otherwise field (0,1) holds the message shown.
            Dim pResponse As String = GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, Me.mstrSummaryParameterNames, Me.mstrSummaryParameterValues, False, Nothing, False, "")
            Dim m_RecordHelper As New RecordHelper(pResponse)

            ' The early Return still passes through Finally, so the buttons are re-enabled and the
            ' cursor is reset.
            If Convert.ToInt16(m_RecordHelper.getField(0, 0)) <> 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(m_RecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Me.ctlInheritedList.SetMessage(m_RecordHelper)
        Catch ex As Exception
            ' A non-numeric status or a failed request ends up here; the message is shown and
            ' SetMessage is not called, so the list keeps its previous contents.
            Trace.WriteLine("frmAdminMarginSummary Exception " + ex.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the orders on the checked rows: after confirmation it tags btnCancel so
    ''' SelectedNodes joins only checked rows, then posts that comma-separated list to the admin
    ''' delete-order servlet.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim mstrParamValues(5) As String
        Dim mstrParamNames(5) As String
        Dim pstrResponse As String
        Dim strArrResponse() As String

        Me.Cursor = Cursors.WaitCursor
        If Me.ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Return
        End If
        ' A blank first cell on the first checked row is treated as the list holding no real
        ' orders.
        If Me.ctlInheritedList.CheckedItems.Item(0).SubItems(0).Text = "" Then
            MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Return
        End If
        If MessageBox.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
            Me.Cursor = Cursors.Default
            Return
        End If
        ' This tag must be set before SelectedNodes is called, because SelectedNodes reads it to
        ' pick checked rows and then clears it.
        Me.btnCancel.Tag = "CANCEL".ToUpper()
        mstrParamNames(0) = Constants.SearchConstants.PARAMUSERID
        mstrParamValues(0) = Me.SelectedNodes()

        Try
            EnabledDisable(False)
            pstrResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, mstrParamNames, mstrParamValues, False, Nothing, False, "")
            ' The refresh timer is switched on once a reply arrives, whether it reports success or
            ' failure; an exception thrown before this line leaves the timer as it was.
            Me.tmrRefresh.Enabled = True
            ' The reply is pipe-separated: the first field is compared with SUCCESS_FLAG and, on
            ' mismatch, the second is shown as the error text. Failures that throw are only
            ' traced, with no message box.
            strArrResponse = pstrResponse.Split("|"c)
            If strArrResponse(0) <> Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(strArrResponse(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Trace.WriteLine("frmAdminMarginSummary btnCancel_Click Exception" + ex.Message)
        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same request as btnCancel_Click, but tags btnCancelAll so SelectedNodes joins the order
    ''' numbers of every row in the list, checked or not.
    ''' </summary>
    Private Sub btnCancelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click
        Dim strMsg As String
        Dim mstrParamValues(5) As String
        Dim mstrParamNames(5) As String
        Dim pstrResponse As String
        Dim strArrResponse() As String

        ' A blank first cell on the first row is treated as a result with no orders.
        If Me.ctlInheritedList.Items.Item(0).SubItems(0).Text = "" Then
            MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        strMsg = "Are you Sure you want to Cancel All Orders?"
        If MessageBox.Show(strMsg, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
            Return
        End If

        Me.btnCancelAll.Tag = "CANCELALL".ToUpper()

        mstrParamNames(0) = Constants.SearchConstants.PARAMUSERID
        mstrParamValues(0) = Me.SelectedNodes()
        Try
            Me.Cursor = Cursors.Default
            EnabledDisable(False)
            pstrResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, mstrParamNames, mstrParamValues, False, Nothing, False, "")
            Me.tmrRefresh.Enabled = True
            strArrResponse = pstrResponse.Split("|"c)
            If strArrResponse(0) <> Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(strArrResponse(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Trace.WriteLine("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Collects the "User Id" column of each checked row, joins the values with commas into the
    ''' single PARAMUSERID value, and, after confirmation, posts it to the admin square-off servlet.
    ''' Declining the confirmation sends nothing.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim pStrResponse As String
        Dim strArrResponse() As String
        Dim iOrderNo As Integer
        Dim breakCol As Byte = 0
        Dim iSequence As Integer = 0
        Dim strUserIds As String = ""
        ' The upper bound equals the checked count, so the array has one spare slot that the join
        ' below stops before. With 3 checked rows the slots run 0..3, and the loop from 1 to
        ' GetLength(0)-2 = 2 joins slots 0, 1 and 2.
        Dim arrUserIds(Me.ctlInheritedList.CheckedItems.Count) As String
        Dim intCheckRows As Integer
        If Me.ctlInheritedList.Items.Item(0).Text <> "" Then
            If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select orders to Squareoff", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        Else
            MessageBox.Show("There is no order to Squareoff", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            EnabledDisable(False)

            Me.Cursor = Cursors.WaitCursor
            Dim SquareOffParamName(Me.ctlInheritedList.CheckedItems.Count * 6 + 3) As String
            Dim SquareOffParamValue(Me.ctlInheritedList.CheckedItems.Count * 6 + 3) As String
            iSequence = 0
            SquareOffParamName(0) = Constants.SearchConstants.PARAMUSERID
            SquareOffParamValue(0) = ""
            If MessageBox.Show("Are you sure you want to SquareOff at Market Price ", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For iOrderNo = 0 To Me.ctlInheritedList.CheckedItems.Count - 1
                    ' Columns are matched by header text, so the user id is found wherever the
                    ' "User Id" column sits; each matching column adds one entry.
                    For breakCol = 0 To ctlInheritedList.Columns.Count - 1
                        If Me.ctlInheritedList.Columns(breakCol).Text = "User Id" Then
                            arrUserIds(iSequence) = Me.ctlInheritedList.CheckedItems.Item(iOrderNo).SubItems(breakCol).Text
                            iSequence = iSequence + 1
                        End If
                    Next
                Next
                strUserIds = arrUserIds(0)
                For intCheckRows = 1 To arrUserIds.GetLength(0) - 2
                    strUserIds = strUserIds & "," & arrUserIds(intCheckRows)
                Next
                SquareOffParamValue(0) = strUserIds

                pStrResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, SquareOffParamName, SquareOffParamValue, False, Nothing, False, "")
                strArrResponse = pStrResponse.Split("|"c)
                ' A first pipe-separated field of "1" is treated as failure and the second field
                ' is shown; any other first field is taken as success and nothing is displayed.
                If strArrResponse(0) = "1" Then
                    MessageBox.Show(strArrResponse(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnSquareOff_Click, but takes the user id of every row in the list rather than only
    ''' the checked ones. Failures that throw are only traced, with no message shown.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim pStrResponse As String
        Dim strArrResponse() As String
        Dim breakCol As Byte = 0
        Dim arrUserIds(Me.ctlInheritedList.Items.Count) As String
        Dim strUserIds As String = ""
        Dim iNoOfOrders As Integer
        Dim iOrderNo As Integer
        Dim CheckRows As Integer
        If Me.ctlInheritedList.Items.Item(0).Text = "" Then
            MessageBox.Show("There is no order to SquareoffAll", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor
            Dim SquareOffParamName(Me.ctlInheritedList.Items.Count * 6 + 3) As String
            Dim SquareOffParamValue(Me.ctlInheritedList.Items.Count * 6 + 3) As String
            SquareOffParamName(0) = Constants.SearchConstants.PARAMUSERID
            iNoOfOrders = 0
            If MessageBox.Show("Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For iOrderNo = 0 To Me.ctlInheritedList.Items.Count - 1
                    For breakCol = 0 To Me.ctlInheritedList.Columns.Count - 1
                        If Me.ctlInheritedList.Columns(breakCol).Text = "User Id" Then
                            arrUserIds(iNoOfOrders) = Me.ctlInheritedList.Items.Item(iOrderNo).SubItems(breakCol).Text
                            iNoOfOrders = iNoOfOrders + 1
                        End If
                    Next
                Next
                'Join values of userId separted by comma
                strUserIds = arrUserIds(0)
                ' Same join as the single square-off: with 4 rows the array spans 0..4 and the
                ' loop covers 1..3, joining slots 0 to 3.
                For CheckRows = 1 To arrUserIds.GetLength(0) - 2
                    strUserIds = strUserIds & "," & arrUserIds(CheckRows)
                Next
                SquareOffParamValue(0) = strUserIds
                pStrResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, SquareOffParamName, SquareOffParamValue, False, Nothing, False, "")
                strArrResponse = pStrResponse.Split("|"c)
                If strArrResponse(0) = "1" Then
                    MessageBox.Show(strArrResponse(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("frmAdminMarginSummary btnSquareOffAll_Click Exception " + ex.Message)

        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the five action buttons together; each server call disables them first and
    ''' re-enables them in its Finally block.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        Me.btnCancel.Enabled = pblnEnabled
        Me.btnCancelAll.Enabled = pblnEnabled
        Me.btnFind.Enabled = pblnEnabled
        Me.btnSquareOff.Enabled = pblnEnabled
        Me.btnSquareOffAll.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Returns a comma-separated list of the text in subitem 18 of either the checked rows or all
    ''' rows, chosen by which cancel button's Tag is set, with btnCancel tested first. Both tags are
    ''' reset to empty before returning, so each call consumes the request. If neither tag matches,
    ''' the function ends without a Return and yields Nothing.
    ''' </summary>
    Private Function SelectedNodes() As String
        Dim itm As ListViewItem
        Dim i As Integer
        ' Both arrays have one slot more than the rows they hold, and the joins stop at
        ' GetLength(0) - 2, the last filled slot. With 2 checked rows holding a and b, slots 0 and
        ' 1 of a three-slot array are filled and the result is "a,b".
        Dim pstrOrdNos(Me.ctlInheritedList.CheckedItems.Count) As String
        Dim pstrMainList(Me.ctlInheritedList.Items.Count) As String
        Dim strordnos As String
        i = 0
        strordnos = ""

        If Me.btnCancel.Tag.ToUpper() = "CANCEL".ToUpper() Then
            ' With no checked rows this returns an empty string and leaves both tags set.
            If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                Return ""
            End If
            For Each itm In Me.ctlInheritedList.CheckedItems
                pstrOrdNos(i) = itm.SubItems(18).Text.Trim
                i = i + 1
            Next

            strordnos = pstrOrdNos(0)
            For i = 1 To pstrOrdNos.GetLength(0) - 2
                strordnos = strordnos & "," & pstrOrdNos(i)
            Next
            Me.btnCancel.Tag = ""
            Me.btnCancelAll.Tag = ""
            Return strordnos
        ElseIf Me.btnCancelAll.Tag.ToUpper = "CANCELALL".ToUpper() Then
            For Each itm In Me.ctlInheritedList.Items
                pstrMainList(i) = itm.SubItems(18).Text.Trim
                i = i + 1
            Next

            strordnos = pstrMainList(0)
            For i = 1 To pstrMainList.GetLength(0) - 2
                strordnos = strordnos & "," & pstrMainList(i)
            Next
            Me.btnCancel.Tag = ""
            Me.btnCancelAll.Tag = ""
            Return strordnos
        End If
    End Function

    ''' <summary>
    ''' Resolves pstrName through the base form's key map to an actual column name and returns that
    ''' column's value from the selected summary row. The KEY name, an empty name, a name with no
    ''' mapping, or no key-map controller all give Nothing, and any exception is logged and also
    ''' yields Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim pstrData As Object = Nothing
        Dim strColName As String = ""

        Try
            Dim bIsNeeded As Boolean = False
            If pstrName Is Nothing = False AndAlso pstrName.Trim.Length > 0 Then
                'Basic logic -
                ' takes the pskname and check which pskfields are requred from this form. if any no of fields are required then pstrdata helps
                If gobjKeyMapController Is Nothing = False Then
                    Dim clnMap As KeyMaps.FormColumnMap
                    clnMap = MyBase.GetValue(pstrName, "")
                    If clnMap Is Nothing = False Then
                        strColName = clnMap.ActualColumnName
                        bIsNeeded = True
                    End If
                End If

                If bIsNeeded = True Then
                    Select Case pstrName.Trim.ToUpper()
                        ' This branch is empty, so a mapped KEY name returns Nothing.
                        Case KeyMaps.KeyMapConstants.KEY
                        Case Else
                            pstrData = Me.ctlInheritedList.GetSelectedValue(strColName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmAdminMarginSummary.GetValue : " & ex.Message)
        End Try

        Return pstrData
    End Function

    ''' <summary>
    ''' Double-clicking a summary row loads its details.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        DisplaySummary()
    End Sub

    ''' <summary>
    ''' Sends the selected row's first-column text as the summary key to the margin details URL. On
    ''' a zero status it shrinks the summary list to 200 pixels and shows the reply in the detail
    ''' list; a nonzero status or an exception shows a message and leaves the detail list as it was.
    ''' </summary>
    Private Sub DisplaySummary()

        Me.Cursor = Cursors.WaitCursor

        If Me.ctlInheritedList.SelectedItems.Count <> 0 Then

            Me.mstrDetailParameterValues(0) = Me.ctlInheritedList.SelectedItems(0).SubItems(0).Text 'Summary Key

            Try
                Dim pResponse As String = GetDataFromServer(Constants.RmsConstants.URL_MARGIN_DETAILS, Me.mstrDetailParameterNames, Me.mstrDetailParameterValues, False, Nothing, False, "")
                Dim m_RecordHelper As New RecordHelper(pResponse)

                If Convert.ToInt16(m_RecordHelper.getField(0, 0)) <> 0 Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(m_RecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                Me.ctlInheritedList.Height = 200
                Me.ctlDetailInheritedList.SetMessage(m_RecordHelper)
                Me.ctlDetailInheritedList.Visible = True
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Else
            Me.Cursor = Cursors.Default
            MessageBox.Show("Please select the summary row for which details is required.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Also reached after a caught exception or when no row is selected; only the
        ' nonzero-status Return skips it, and that path resets the cursor itself.
        Me.Cursor = Cursors.Default
    End Sub


End Class
