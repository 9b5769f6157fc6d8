''' <summary>
''' A form that lists auctions for one exchange, filtered by the symbol and series typed in the
''' search panel, and opens a modify form for a single checked auction. A search builds index-paired
''' parameter and value arrays and sends them through GetDataFromServer. The reply arrives on the
''' HTTP thread and is passed by BeginInvoke to RefreshForm on the UI thread, which fills the list
''' or shows the server's error. Changing the exchange, through the ExchangeId property or the
''' exchange combo, switches the list's ScreenId and the tab caption. Closing only hides the form,
''' so the same instance is kept and reused.
''' </summary>
Public Class frmListAuction
#Region "Variable Declaration"
    Enum Auctions_Fetch_List
        Exchange
        Symbol
        Series
    End Enum
    ''' <summary>
    ''' With a bound of 5 each array has six slots (0 to 5), but only slots 0 to 2 are filled,
    ''' through the Auctions_Fetch_List values. A name at index i pairs with the value at the same
    ''' index in mstrListAuctionValues.
    ''' </summary>
    Private mstrListAuctionParameters(5) As String
    Private mstrListAuctionValues(5) As String
    ''' <summary>
    ''' Stays on BSE until the ExchangeId setter or the exchange combo changes it.
    ''' </summary>
    Private mstrExchangeId As String = Constants.General.EX_BSE_VALUE
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Private Members"
    ''' <summary>
    ''' Shared re-query entry, used by the Find button and after a column resize.
    ''' </summary>
    Public Function FindAuctions()
        GetDataByCallingServlet()
    End Function

    Public Property ExchangeId() As String
        Get
            Return mstrExchangeId
        End Get
        Set(ByVal Value As String)
            mstrExchangeId = Value
            ' The list layout and the caption follow the new exchange at once, before any search
            ' is run.
            Call SetListViewScreenId()
        End Set
    End Property
    ''' <summary>
    ''' Only BSE and NORVEVO ids change ScreenId; any other id keeps the previous one.
    ''' </summary>
    Public Sub SetListViewScreenId()
        If mstrExchangeId = Constants.General.EX_BSE_VALUE Then
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_AUCTIONS_BSE
        ElseIf mstrExchangeId = Constants.General.EX_NORVEVO_VALUE Then
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_AUCTIONS_NORVEVO
        End If
        ' The caption is only written when a tab page is attached.
        If Not Me.TabPags Is Nothing Then
            Me.TabPags.Text = gobjUtilityEMS.GetExchangeString(mstrExchangeId) & " Auction List"
        End If
    End Sub
    ''' <summary>
    ''' Returns True as soon as the request is sent, not when data arrives. The Find button stays
    ''' disabled until RefreshForm re-enables it, or until this method re-enables it after an
    ''' exception.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        mstrListAuctionParameters(Auctions_Fetch_List.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrListAuctionValues(Auctions_Fetch_List.Exchange) = mstrExchangeId
        mstrListAuctionParameters(Auctions_Fetch_List.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrListAuctionValues(Auctions_Fetch_List.Symbol) = Me.txtSymbol.Text
        mstrListAuctionParameters(Auctions_Fetch_List.Series) = Constants.SearchConstants.PARAMSERIES
        mstrListAuctionValues(Auctions_Fetch_List.Series) = Me.txtSeries.Text
        Try
            EnabledDisableButton(False)
            Cursor = Cursors.WaitCursor

            ' The reply comes on the HTTP thread; the list is filled on the UI thread.
            Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(pstrResult As String) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), New Object() {pstrResult}))
            GetDataFromServer(Constants.OrderConstants.URL_LIST_AUCTION, mstrListAuctionParameters, mstrListAuctionValues, False, objDelegate, False, "")
            Return True
        Catch exp As Exception
            Trace.WriteLine("frmListAuction GetDataByCallingServlet Exception" & exp.Message)
            EnabledDisableButton(True)
            Return False
        Finally
            ' The wait cursor covers only the send, and RefreshForm sets it again while it parses
            ' the reply.
            Cursor = Cursors.Default
        End Try
    End Function

    Private Sub RefreshForm(ByVal pstrResult As String)
        ' Serializes the reply handling with any other code that locks on this form.
        SyncLock (Me)
            Try
                Cursor = Cursors.WaitCursor
                ' The list is cleared first, so an error reply leaves it empty.
                ctlInheritedList.Clear()
                Dim l_RecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                ' Field (0,0) is a status. For example, a reply whose first field is 3 shows field
                ' (0,1) as an error message. A value of 0 or less hands the whole reply to the
                ' list. A non-numeric status throws, is traced, and Finally still re-enables Find.
                If CType(l_RecordHelper.getField(0, 0), Integer) > 0 Then
                    Cursor = Cursors.Default
                    MessageBox.Show(l_RecordHelper.getField(0, 1), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ctlInheritedList.SetMessage(l_RecordHelper)
                End If
            Catch exp As Exception
                Trace.WriteLine("frmListAuction RefreshForm Exception" & exp.Message)
            Finally
                Cursor = Cursors.Default
                EnabledDisableButton(True)
            End Try
        End SyncLock
    End Sub

    Private Sub cboFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFind.Click
        FindAuctions()
    End Sub

    Private Sub frmListAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Enter in the search panel runs Find.
        Me.AcceptButton = cboFind
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchanges, True)
        Call SetListViewScreenId()

        Dim strMsg As String = gobjUtilityEMS.GetExchangeString(mstrExchangeId) & " Auction List"
        ShowDockableMsgPnl(Me, Me.pnlSearch, strMsg, 3, Me.ctlInheritedList, dockmanger)
    End Sub

    ''' <summary>
    ''' A column resize re-runs the search, so the rows are loaded again under the new layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        FindAuctions()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmListAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' Cancelling the close keeps this instance alive, so btnCancel only hides the form.
        e.Cancel = True
    End Sub

    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        cboFind.Enabled = pblnEnabled
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Exactly one checked auction is required.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please Select an Auction", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Select only one auction", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The first subitem holds the auction id, and the code converts it to Long below.
            ' Blank text means the row has no id.
            If ctlInheritedList.CheckedItems(0).SubItems(0).Text.Trim.Length > 0 Then
                'code here for selling the auction
                Dim frmModify As frmModifyAuction
                ' Any modify form returned here is closed before a new one is created for this
                ' auction.
                frmModify = CType(GetHandleFormAlreadyOpen(GetType(frmModifyAuction)), frmModifyAuction)
                If Not (frmModify Is Nothing) AndAlso (Not frmModify.IsDisposed) Then
                    Call frmModify.Close()
                End If
                frmModify = Nothing
                frmModify = New frmModifyAuction()
                frmModify.MdiParent = Me.MdiParent
                ' The form is shown only when EditAuction reports success for the id.
                If frmModify.EditAuction(CType(ctlInheritedList.CheckedItems(0).SubItems.Item(0).Text, Long)) = True Then
                    frmModify.Show()
                End If
            Else
                MessageBox.Show("There is no order to modify", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub cboExchanges_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchanges.SelectedIndexChanged
        ' Sets the field directly instead of using the property, so the ScreenId and caption are
        ' refreshed by the explicit call.
        mstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchanges.Text)
        Call SetListViewScreenId()
    End Sub

    Public Overrides Function ToString() As String
        Try
            ' Form.ToString gives "TypeName, Text: caption". For example, "frmListAuction, Text:
            ' X" becomes "frmListAuction" followed by the exchange string.
            Dim l_Array() As String = MyBase.ToString.Split(New Char() {","c})
            Return l_Array(0).Trim() & gobjUtilityEMS.GetExchangeString(mstrExchangeId)
        Catch
            Return MyBase.ToString()
        End Try
    End Function

    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        Try
            ' Runs only when a row is being checked. It unchecks the first already-checked row,
            ' which keeps at most one row checked, and selects the newly checked row.
            If e.CurrentValue = CheckState.Unchecked Then
                If Not ctlInheritedList.CheckedItems Is Nothing AndAlso ctlInheritedList.CheckedItems.Count > 0 Then
                    ctlInheritedList.CheckedItems.Item(0).Checked = False
                End If

                ctlInheritedList.Items.Item(e.Index).Selected = True
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
#End Region
End Class
