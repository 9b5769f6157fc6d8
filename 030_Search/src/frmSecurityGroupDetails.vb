' Maintains security groups on a server: the user searches groups by name, loads one group's
' members into the assigned list box, and in add or edit mode builds that list from equity,
' derivative or commodity search results before saving. Every server exchange goes through
' GetDataForStocks.GetDataFromServer with parallel parameter-name and value arrays, and each reply
' is parsed by RecordHelper, whose row 0 carries a status (0 means success) and a message. Loading
' a group's details stores both its name and a snapshot collection of its members. Edit mode later
' compares the list box against that snapshot to send separate add and delete id lists. The flgAdd
' and flgEdit flags, set by the Add and Edit buttons, decide which servlet Save calls and which
' parameters it sends, so Save depends on one of those buttons having run first.
Imports GUI
Imports DataForStocks
Imports RecordSplitter
Imports Utilities
Imports Constants

Public Class frmSecurityGroupDetails

#Region "Variables"
    ''' <summary>
    ''' Parser for the most recent server reply. Every request replaces it and Cancel sets it to
    ''' Nothing, so it only reflects the last call made by any handler.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    Private mstrMarketId As String   'equity,norvevo derivatives, ncdex commodities market
    ''' <summary>
    ''' Edit compares this with the selected group's name and refuses to start unless the selection
    ''' is still the group whose details were loaded.
    ''' </summary>
    Private mstrGroupName As String  'Old Group Name when found using GetGroupDetails
    ''' <summary>
    ''' Set by Add and cleared by Load and Edit. Save tests it before flgEdit, so after an Add that
    ''' follows an Edit the add path is taken even though flgEdit is still True.
    ''' </summary>
    Private flgAdd As Boolean        'Flag for Addition
    ''' <summary>
    ''' Set by Edit and cleared only on form load; it selects the diff-based save path when flgAdd
    ''' is False.
    ''' </summary>
    Private flgEdit As Boolean       'Flag for Editing
    ''' <summary>
    ''' Shared singleton through which every servlet request on this form is sent.
    ''' </summary>
    Private mobjGetDataForStock As GetDataForStocks
    ''' <summary>
    ''' Supplies the logged-in user type for Edit's permission check; when it is Nothing that check
    ''' is skipped.
    ''' </summary>
    Private mobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Snapshot of the members loaded by Get Details, each with an Id and MarketId. Save in edit
    ''' mode compares the list box against it to find additions and removals. After Cancel it is
    ''' Nothing, and an edit save would then treat every listed item as an addition and send no
    ''' deletions.
    ''' </summary>
    Private mobjSecurityContractCollection As Collection
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


#Region "Form Load"
    ''' <summary>
    ''' Fetches the shared singleton helpers, fills the market combo and starts the form in browse
    ''' state. Save, Edit, Delete, Get Details, the name box and the assign/remove buttons all begin
    ''' disabled; a successful group search or the Add button enables them.
    ''' </summary>
    Private Sub frmSecurityGroupDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        mobjUtilityEMS.FillMarketCombo(Me.cboMarket, False)
        lvwSecurityGroup.Columns.Add("SECURITY GROUPS", lvwSecurityGroup.Width - 4, HorizontalAlignment.Center)
        ' Items are shown by their Text property. MultiExtended lets the user pick several with
        ' Shift or Ctrl, so Remove Selected can act on many at once.
        Me.lbxAssignedSecurities.DisplayMember = "Text"
        Me.lbxAssignedSecurities.SelectionMode = SelectionMode.MultiExtended
        Me.lbxAssignedSecurities.HorizontalScrollbar = True
        btnSaveSecurityGroupDetails.Enabled = False
        btnGetSecurityGroupDetails.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnDeleteSecurityGroup.Enabled = False
        txtSGName.Enabled = False
        EnableDisableSelectionButtons(False)
        flgAdd = False
        flgEdit = False
    End Sub

#End Region


#Region "Find  SecurityGroups "
    ''' <summary>
    ''' Searches groups by the name text and lists every group returned. On success each group is
    ''' rebuilt as a SecurityGroup and added to the list view, and Details and Delete are enabled
    ''' only when at least one group came back.
    ''' </summary>
    Private Sub btnFindSecurityGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSecurityGroups.Click
        Dim objSecurityGroups As SecurityGroup
        Dim strValues(3) As String
        Dim strParams(3) As String
        Dim strResult As String
        ' Blank or whitespace-only names are rejected before any server call.
        If txtSecurityGroupName.Text.Trim = "" Then
            MessageBox.Show("Please Enter a securityGroup Name ", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Earlier results, search inputs and any loaded members are cleared first, so a previous
        ' group's items never sit beside the new search results.
        lvwSecurityGroup.Items.Clear()
        ClearControls()
        Call EnableDisableSelectionButtons(False)
        txtSGName.Enabled = False
        strParams(0) = SecuritiesConstants.PARAMSECURITYGROUPNAME
        strValues(0) = txtSecurityGroupName.Text
        Try
            ' If the request throws, the cursor is restored before the message and the handler
            ' leaves with the lists already cleared.
            strResult = mobjGetDataForStock.GetDataFromServer(SecurityGroupDetailBean.SERVLET_LIST_SECURITYGROUP, strParams, strValues)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        mobjRecordHelper = New RecordHelper(strResult)
        ' A zero status means success. Any other value makes field 1 of row 0 the error text shown
        ' in the Else branch.
        If CDbl(mobjRecordHelper.getField(0, 0)) = 0 Then
            Dim intCtr As Integer
            ' Field 2 of row 0 holds the group count. A count of 3 reads groups at index 0, 1 and
            ' 2; a count of 0 gives the range 0 to -1, so the body never runs.
            For intCtr = 0 To CInt(CDbl(mobjRecordHelper.getField(0, 2)) - 1)
                ' The i-th group's four constructor values are read from field i of rows 1 to 4.
                objSecurityGroups = New SecurityGroup(mobjRecordHelper.getField(1, intCtr), mobjRecordHelper.getField(2, intCtr), mobjRecordHelper.getField(3, intCtr), mobjRecordHelper.getField(4, intCtr))
                lvwSecurityGroup.Items.Add(objSecurityGroups)
            Next
            If CDbl(mobjRecordHelper.getField(0, 2)) = 0 Then
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            Else
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            End If
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Find Securities And Contracts "

    ''' <summary>
    ''' Searches one market by the typed initials and picks the servlet from the market combo text.
    ''' It then rewrites the reply so RecordHelper can read fields by name, and fills the results
    ''' list through the fill method for that market. Each branch also records the market's value in
    ''' mstrMarketId.
    ''' </summary>
    Private Sub btnFindSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSecurities.Click
        Dim strResult As String
        Dim strValues(3) As String
        Dim strParams(3) As String
        Dim strDetails As String
        ' The symbol parameter is prepared before validation. The same one-entry parameter set
        ' goes to whichever market servlet is chosen below.
        strParams(0) = SearchConstants.PARAMSYMBOL
        strValues(0) = Me.txtSelectSecurityName.Text.Trim
        If Me.cboMarket.SelectedIndex = -1 Then
            MessageBox.Show("Please select a Market", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The length test uses the untrimmed text, so input of spaces alone passes this check and
        ' is sent as the trimmed value.
        If txtSelectSecurityName.Text.Length = 0 Then
            MessageBox.Show("Please Enter initials for security/Contract", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Both items and columns are cleared because equity and contract results use different
        ' column layouts, which the fill method rebuilds.
        Me.lvwSecurities.Items.Clear()
        lvwSecurities.Columns.Clear()
        Me.Cursor = Cursors.WaitCursor
        Try
            If Me.cboMarket.Text = General.MKT_EQUITY Then

                strResult = mobjGetDataForStock.GetDataFromServer(SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, strParams, strValues)

            ElseIf Me.cboMarket.Text = General.MKT_DERIVATIVE Then
                strResult = mobjGetDataForStock.GetDataFromServer(NORVEVOContractBean.SERVLET_NAME_CONTRACTS_SEARCH, strParams, strValues)

            ElseIf Me.cboMarket.Text = General.MKT_COMMODITIES Then
                strResult = mobjGetDataForStock.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, strParams, strValues)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        ' This reply is checked on its raw text rather than through RecordHelper. A first
        ' character of 1 marks an error, and the text from index 2 onward is shown as the message.
        If Not (CDbl(strResult.Substring(0, 1)) = 1) Then
            Dim strFieldNames, strRecords As String
            If Me.cboMarket.Text = General.MKT_EQUITY Then
                mstrMarketId = General.MKT_EQUITY_VALUE
                ' The reply is split at its first tilde. Everything before it stays as the leading
                ' part, and the rest, tilde included, is the record data. A block of field names
                ' is spliced in between, so a reply shaped "H~r1~r2" becomes
                ' "H~6|~SCID|...|BSCID~r1~r2". This gives the fill method names to look fields up
                ' by.
                strDetails = strResult.Substring(0, strResult.IndexOf("~"))
                strRecords = strResult.Substring(strResult.IndexOf("~"))
                ' The leading 6 equals the number of names that follow it; the two contract
                ' layouts use 7 for their seven names.
                strFieldNames = "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID"
                strDetails = strDetails & strFieldNames & strRecords
                mobjRecordHelper = New RecordHelper(strDetails)
                Call FillSecurityListBox(mobjRecordHelper)
            ElseIf Me.cboMarket.Text = General.MKT_DERIVATIVE Then
                mstrMarketId = General.MKT_DERIVATIVE_VALUE
                strDetails = strResult.Substring(0, strResult.IndexOf("~"))
                strRecords = strResult.Substring(strResult.IndexOf("~"))
                ' These must match the NORVEVOContractBean field names read in FillContractListBox.
                strFieldNames = "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType"
                strDetails = strDetails & strFieldNames & strRecords
                mobjRecordHelper = New RecordHelper(strDetails)
                Call FillContractListBox(mobjRecordHelper)
            ElseIf Me.cboMarket.Text = General.MKT_COMMODITIES Then
                mstrMarketId = General.MKT_COMMODITIES_VALUE
                strDetails = strResult.Substring(0, strResult.IndexOf("~"))
                strRecords = strResult.Substring(strResult.IndexOf("~"))
                ' Same splice as the equity branch, using the commodity field names read by
                ' FillCommodityContractListBox.
                strFieldNames = "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType"
                strDetails = strDetails & strFieldNames & strRecords
                mobjRecordHelper = New RecordHelper(strDetails)
                Call FillCommodityContractListBox(mobjRecordHelper)

            End If
        Else
            MessageBox.Show(strResult.Substring(2), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region


#Region "Assign  SecurityGroup  To Portfolio "

    ''' <summary>
    ''' Copies every search result into the assigned list, skipping any result whose Id and market
    ''' already appear there. Equity items are rebuilt from id, symbol and series; derivative and
    ''' commodity items are rebuilt from the six contract fields. Each is a new object, so the
    ''' assigned entry is separate from the results list, which later searches clear.
    ''' </summary>
    Private Sub btnAssignAllSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignAllSecurities.Click
        If lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        Dim intCount As Integer
        Dim objSecurity, objContract As SecurityContractItem
        For intCount = 0 To Me.lvwSecurities.Items.Count - 1
            objSecurity = DirectCast(Me.lvwSecurities.Items(intCount), SecurityContractItem)
            ' The check runs against the list as it grows, so a result repeated within the same
            ' search is added only once.
            If Not IsSecurityAssigned(objSecurity) Then
                If objSecurity.MarketId = General.MKT_EQUITY_VALUE Then
                    objContract = New SecurityContractItem(objSecurity.Id, objSecurity.Symbol, objSecurity.Series, objSecurity.MarketId)
                Else
                    objContract = New SecurityContractItem(objSecurity.Id, objSecurity.Instrument, objSecurity.Symbol, objSecurity.ExpiryDate, objSecurity.StrikePrice, objSecurity.OptionType, objSecurity.MarketId)
                End If
                Me.lbxAssignedSecurities.Items.Add(objContract)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like assign-all but only over the selected results. It prompts when nothing is
    ''' selected and clears the selection afterwards so the next pick starts fresh.
    ''' </summary>
    Private Sub btnAssignSelectedSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignSelectedSecurities.Click
        If Me.lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If Me.lvwSecurities.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select  the Securities to be Assigned", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If
        Dim intCount As Integer
        Dim objSecurity, objContract As SecurityContractItem
        For intCount = 0 To Me.lvwSecurities.SelectedItems.Count - 1
            objSecurity = DirectCast(Me.lvwSecurities.SelectedItems(intCount), SecurityContractItem)
            If Not IsSecurityAssigned(objSecurity) Then
                If objSecurity.MarketId = General.MKT_EQUITY_VALUE Then
                    objContract = New SecurityContractItem(objSecurity.Id, objSecurity.Symbol, objSecurity.Series, objSecurity.MarketId)
                Else
                    objContract = New SecurityContractItem(objSecurity.Id, objSecurity.Instrument, objSecurity.Symbol, objSecurity.ExpiryDate, objSecurity.StrikePrice, objSecurity.OptionType, objSecurity.MarketId)
                End If
                Me.lbxAssignedSecurities.Items.Add(objContract)
            End If
        Next
        Me.lvwSecurities.SelectedItems.Clear()
    End Sub
#End Region

#Region "Remove Assigned  Securities From Portfolio "
    ''' <summary>
    ''' After a Yes confirmation, removes every selected assigned item. Nothing reaches the server
    ''' until Save.
    ''' </summary>
    Private Sub btnRemSelectedSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemSelectedSecurities.Click
        If Me.lbxAssignedSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If Me.lbxAssignedSecurities.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select Securities to be removed", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If
        Dim objResult As DialogResult
        objResult = MessageBox.Show("Do you really want to remove Selected Securities?", MyText, MessageBoxButtons.YesNo)
        If objResult = DialogResult.Yes Then
            Dim intCount As Integer
            Dim objSecurity As SecurityContractItem
            ' The end bound is evaluated once, so the loop runs for the original selection count.
            ' Each removal shrinks SelectedItems, which is why index 0 is always taken: with three
            ' selected items, each one sits at index 0 in turn.
            For intCount = 0 To Me.lbxAssignedSecurities.SelectedItems.Count - 1
                objSecurity = DirectCast(Me.lbxAssignedSecurities.SelectedItems(0), SecurityContractItem)
                Me.lbxAssignedSecurities.Items.Remove(objSecurity)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before emptying the assigned list; as with single removals, the server
    ''' only learns of it on Save.
    ''' </summary>
    Private Sub btnRemAllSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllSecurities.Click
        If Me.lbxAssignedSecurities.Items.Count <= 0 Then
            Exit Sub
        End If
        Dim objResult As DialogResult
        objResult = MessageBox.Show("Do you really want to remove all Assigned Securities?", MyText, MessageBoxButtons.YesNo)
        If objResult = DialogResult.Yes Then
            Me.lbxAssignedSecurities.Items.Clear()
        End If
    End Sub

#End Region

#Region " Get  SecurityGroupsDetails "
    ''' <summary>
    ''' Loads the selected group's members, sending the symbol text along with the group id. The
    ''' members go into both the assigned list and the snapshot collection, and the form enters view
    ''' mode with Edit enabled. Double-click calls this handler, and so does Save after an edit.
    ''' </summary>
    Private Sub btnGetSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSecurityGroupDetails.Click
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select a SecurityGroup", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim intEquityIndex, intDerivativeIndex, intCommodityIndex, intCount, intSecurityCount, intContractCount, intCommodityCount As Integer
        Dim objSecurityContract As SecurityContractItem
        Dim strValues() As String = New String(4) {}
        Dim strParams() As String = New String(4) {}
        Dim strResult As String
        ' The list is cleared before the request, so it stays empty if the call throws or the
        ' status is non-zero.
        Me.lbxAssignedSecurities.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        Dim objSecurityGroup As SecurityGroup
        objSecurityGroup = DirectCast(Me.lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        strParams(0) = SecurityGroupBean.f_Id
        strValues(0) = objSecurityGroup.SecurityGroupId
        strParams(1) = SearchConstants.PARAMSYMBOL
        strValues(1) = txtSymbol.Text.Trim
        Try
            strResult = mobjGetDataForStock.GetDataFromServer(SecurityGroupDetailBean.SERVLET_GET_SECURITYGROUPDETAILS, strParams, strValues)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End Try
        mobjRecordHelper = New RecordHelper(strResult)
        ' A fresh, empty snapshot replaces the old one even when the status turns out to be
        ' non-zero.
        mobjSecurityContractCollection = New Collection
        ' On a non-zero status the server message is shown and the list box stays empty, because it
        ' was cleared before the call.
        If CDbl(mobjRecordHelper.getField(0, 0)) = 0 Then
            ' Remembering the name lets Edit confirm that the current selection is still this
            ' group.
            mstrGroupName = objSecurityGroup.SecurityGroupName
            txtSGName.Text = objSecurityGroup.SecurityGroupName
            txtSGName.Enabled = False
            EnableDisableSelectionButtons(False)
            btnSaveSecurityGroupDetails.Enabled = False
            btnEditSecurityGroup.Enabled = True
            ' The reply holds three market blocks in sequence. Row 3 field 0 holds the equity
            ' count, and equity rows begin at row 4 with id, symbol and series in fields 0 to 2.
            intEquityIndex = 4
            intSecurityCount = CInt(mobjRecordHelper.getField(3, 0))
            If CInt(mobjRecordHelper.getField(3, 0)) > 0 Then
                For intCount = intEquityIndex To intEquityIndex + intSecurityCount - 1
                    objSecurityContract = New SecurityContractItem(mobjRecordHelper.getField(intCount, 0), mobjRecordHelper.getField(intCount, 1), mobjRecordHelper.getField(intCount, 2), General.MKT_EQUITY_VALUE)
                    Me.lbxAssignedSecurities.Items.Add(objSecurityContract)
                    Me.mobjSecurityContractCollection.Add(objSecurityContract)
                Next
            End If

            ' The derivative count row sits one row past the last equity row, and its items follow
            ' directly. With 2 securities in rows 4 and 5, the count is read from row 4 + 2 + 1 =
            ' 7 and items start at row 8.
            intDerivativeIndex = intEquityIndex + intSecurityCount + 1
            intContractCount = CInt(mobjRecordHelper.getField(intDerivativeIndex, 0))
            If intContractCount > 0 Then
                For intCount = intDerivativeIndex + 1 To intDerivativeIndex + intContractCount
                    ' Contract rows carry id, instrument, symbol, expiry date, strike price and
                    ' option type in fields 0 to 5, in the constructor's parameter order.
                    objSecurityContract = New SecurityContractItem(mobjRecordHelper.getField(intCount, 0), mobjRecordHelper.getField(intCount, 1), mobjRecordHelper.getField(intCount, 2), mobjRecordHelper.getField(intCount, 3), mobjRecordHelper.getField(intCount, 4), mobjRecordHelper.getField(intCount, 5), General.MKT_DERIVATIVE_VALUE)
                    Me.lbxAssignedSecurities.Items.Add(objSecurityContract)
                    Me.mobjSecurityContractCollection.Add(objSecurityContract)
                Next
            End If

            ' The commodity count row is two rows past the derivative count row plus its item
            ' count. Continuing the example, 3 contracts in rows 8 to 10 put the commodity count
            ' at 7 + 3 + 2 = 12, with items from row 13.
            intCommodityIndex = intDerivativeIndex + intContractCount + 2
            intCommodityCount = CInt(mobjRecordHelper.getField(intCommodityIndex, 0))
            If intCommodityCount > 0 Then
                For intCount = intCommodityIndex + 1 To intCommodityIndex + intCommodityCount
                    objSecurityContract = New SecurityContractItem(mobjRecordHelper.getField(intCount, 0), mobjRecordHelper.getField(intCount, 1), mobjRecordHelper.getField(intCount, 2), mobjRecordHelper.getField(intCount, 3), mobjRecordHelper.getField(intCount, 4), mobjRecordHelper.getField(intCount, 5), General.MKT_COMMODITIES_VALUE)
                    Me.lbxAssignedSecurities.Items.Add(objSecurityContract)
                    Me.mobjSecurityContractCollection.Add(objSecurityContract)
                Next


            End If
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.Default
            MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

#Region " Save  SecurityGroup  Or  Modification "

    ''' <summary>
    ''' Sends the group to the add or the edit servlet depending on the flags. In add mode each
    ''' assigned item's Id goes into one comma list per market. In edit mode the list box is
    ''' compared with the snapshot, matching on Id and MarketId, to build per-market add and delete
    ''' lists. On success the group list is updated in place and the form returns to browse state.
    ''' </summary>
    Private Sub btnSaveSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSecurityGroupDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim objFound As Boolean
        Dim objOldSecurityGroup As SecurityGroup
        Dim strAddCommodityContractId As String
        Dim strAddContractId As String
        Dim strAddSecurityId As String
        Dim strDeleteCommodityContractId As String
        Dim strDeleteContractId As String
        Dim strDeleteSecurityId As String
        Dim strResult As String
        Try
            If flgAdd = True Then
                ' Each Id is prepended, so items with Ids 11, 12 and 13 in list order produce
                ' "13,12,11". A market with no items leaves its string as Nothing.
                For Each objSecurityContract As SecurityContractItem In Me.lbxAssignedSecurities.Items
                    ' An item whose MarketId matches none of the three cases is left out of every
                    ' list.
                    Select Case objSecurityContract.MarketId
                        Case General.MKT_EQUITY_VALUE
                            If strAddSecurityId Is Nothing Then
                                strAddSecurityId = objSecurityContract.Id
                            Else
                                strAddSecurityId = objSecurityContract.Id & "," & strAddSecurityId
                            End If
                        Case General.MKT_DERIVATIVE_VALUE
                            If strAddContractId Is Nothing Then
                                strAddContractId = objSecurityContract.Id
                            Else
                                strAddContractId = objSecurityContract.Id & "," & strAddContractId
                            End If
                        Case General.MKT_COMMODITIES_VALUE
                            If strAddCommodityContractId Is Nothing Then
                                strAddCommodityContractId = objSecurityContract.Id
                            Else
                                strAddCommodityContractId = objSecurityContract.Id & "," & strAddCommodityContractId
                            End If
                    End Select
                Next
            ElseIf flgEdit = True Then
                ' The group being edited comes from the list view selection. That selection cannot
                ' change during editing because the list view is disabled.
                objOldSecurityGroup = DirectCast(Me.lvwSecurityGroup.SelectedItems(0), SecurityGroup)
                ' Items in the list box but not in the snapshot are additions. With snapshot {11,
                ' 12} and list {12, 13} in one market, 13 is added here and 11 is found for
                ' deletion by the reverse pass below.
                For Each objNewSecurityContract As SecurityContractItem In Me.lbxAssignedSecurities.Items
                    objFound = False
                    If Not mobjSecurityContractCollection Is Nothing Then
                        For Each objOldSecurityContract As SecurityContractItem In Me.mobjSecurityContractCollection
                            If objNewSecurityContract.Id = objOldSecurityContract.Id And objNewSecurityContract.MarketId = objOldSecurityContract.MarketId Then
                                objFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If objFound = False Then
                        Select Case objNewSecurityContract.MarketId
                            Case General.MKT_EQUITY_VALUE
                                If strAddSecurityId Is Nothing Then
                                    strAddSecurityId = objNewSecurityContract.Id
                                Else
                                    strAddSecurityId = objNewSecurityContract.Id & "," & strAddSecurityId
                                End If
                            Case General.MKT_DERIVATIVE_VALUE
                                If strAddContractId Is Nothing Then
                                    strAddContractId = objNewSecurityContract.Id
                                Else
                                    strAddContractId = objNewSecurityContract.Id & "," & strAddContractId
                                End If
                            Case General.MKT_COMMODITIES_VALUE
                                If strAddCommodityContractId Is Nothing Then
                                    strAddCommodityContractId = objNewSecurityContract.Id
                                Else
                                    strAddCommodityContractId = objNewSecurityContract.Id & "," & strAddCommodityContractId
                                End If
                        End Select
                    End If
                Next
                ' Reverse pass: snapshot items that are no longer in the list box become deletions
                ' for their market.
                If Not mobjSecurityContractCollection Is Nothing Then
                    For Each objOldSecurityContract As SecurityContractItem In mobjSecurityContractCollection
                        objFound = False
                        For Each objNewSecurityContract As SecurityContractItem In Me.lbxAssignedSecurities.Items
                            If objOldSecurityContract.Id = objNewSecurityContract.Id And objOldSecurityContract.MarketId = objNewSecurityContract.MarketId Then
                                objFound = True
                                Exit For
                            End If
                        Next
                        If objFound = False Then
                            Select Case objOldSecurityContract.MarketId
                                Case General.MKT_EQUITY_VALUE
                                    If strDeleteSecurityId Is Nothing Then
                                        strDeleteSecurityId = objOldSecurityContract.Id
                                    Else
                                        strDeleteSecurityId = objOldSecurityContract.Id & "," & strDeleteSecurityId
                                    End If
                                Case General.MKT_DERIVATIVE_VALUE
                                    If strDeleteContractId Is Nothing Then
                                        strDeleteContractId = objOldSecurityContract.Id
                                    Else
                                        strDeleteContractId = objOldSecurityContract.Id & "," & strDeleteContractId
                                    End If
                                Case General.MKT_COMMODITIES_VALUE
                                    If strDeleteCommodityContractId Is Nothing Then
                                        strDeleteCommodityContractId = objOldSecurityContract.Id
                                    Else
                                        strDeleteCommodityContractId = objOldSecurityContract.Id & "," & strDeleteCommodityContractId
                                    End If
                            End Select
                        End If
                    Next
                End If

            End If

            Dim strParams() As String
            Dim strValues() As String
            ' Add sends name, purpose, for-limits and the three add lists in slots 0 to 5; the two
            ' remaining slots stay Nothing.
            If flgAdd = True Then
                ReDim strParams(7)
                ReDim strValues(7)
                strParams(0) = SecurityGroupBean.f_Name
                strValues(0) = txtSGName.Text.Trim
                strParams(1) = SecurityGroupBean.f_Purpose
                strValues(1) = txtSGPurpose.Text.Trim
                strParams(2) = SecurityGroupBean.f_ForLimits
                strValues(2) = txtSGForLimits.Text.Trim
                strParams(3) = SecuritiesConstants.PARAMADDSECURITIES
                strValues(3) = strAddSecurityId
                strParams(4) = SecuritiesConstants.PARAMADDCONTRACTS
                strValues(4) = strAddContractId
                strParams(5) = SecuritiesConstants.PARAMADDNCDEXCONTRACTS
                strValues(5) = strAddCommodityContractId

            ElseIf flgEdit = True Then
                ' Edit also sends the group id and the row state held by the selected group, then
                ' the three add lists in slots 5 to 7 and the three delete lists in slots 8 to 10.
                ReDim strParams(12)
                ReDim strValues(12)
                strParams(0) = SecurityGroupBean.f_Id
                strValues(0) = objOldSecurityGroup.SecurityGroupId
                strParams(1) = SecurityGroupBean.f_Name
                strValues(1) = txtSGName.Text.Trim
                strParams(2) = SecurityGroupBean.f_Purpose
                strValues(2) = txtSGPurpose.Text.Trim
                strParams(3) = SecurityGroupBean.f_ForLimits
                strValues(3) = txtSGForLimits.Text.Trim
                strParams(4) = SecurityGroupBean.f_RowState
                strValues(4) = objOldSecurityGroup.Rowstate

                strParams(5) = SecuritiesConstants.PARAMADDSECURITIES
                strValues(5) = strAddSecurityId

                strParams(6) = SecuritiesConstants.PARAMADDCONTRACTS
                strValues(6) = strAddContractId

                strParams(7) = SecuritiesConstants.PARAMADDNCDEXCONTRACTS
                strValues(7) = strAddCommodityContractId

                strParams(8) = SecuritiesConstants.PARAMDELETESECURITIES
                strValues(8) = strDeleteSecurityId

                strParams(9) = SecuritiesConstants.PARAMDELETECONTRACTS
                strValues(9) = strDeleteContractId

                strParams(10) = SecuritiesConstants.PARAMDELETENCDEXCONTRACTS
                strValues(10) = strDeleteCommodityContractId

            End If
            If flgAdd = True Then
                strResult = mobjGetDataForStock.GetDataFromServer(SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, strParams, strValues)
            ElseIf flgEdit = True Then
                strResult = mobjGetDataForStock.GetDataFromServer(SecurityGroupDetailBean.SERVLET_EDIT_SECURITYGROUPDETAILS, strParams, strValues)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Field 1 of row 0 is shown in both cases, as an error or as information depending on the
        ' status.
        mobjRecordHelper = New RecordHelper(strResult)
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim objSecurityGroup As SecurityGroup
            ' ClearControls also empties the assigned list; an edit reloads it further down.
            ClearControls()
            If flgAdd = True Then
                ' For an add, row 1 of the reply supplies the new group's other constructor values
                ' in fields 0, 1 and 2, while the name comes from the text box. The name is read
                ' before the box is blanked on the next line.
                objSecurityGroup = New SecurityGroup(mobjRecordHelper.getField(1, 0), Me.txtSGName.Text.Trim, mobjRecordHelper.getField(1, 1), mobjRecordHelper.getField(1, 2))
                lvwSecurityGroup.Items.Add(objSecurityGroup)
                txtSGName.Text = ""
            ElseIf flgEdit = True Then
                ' The edited group is found by id and updated in place with the new name and with
                ' the row state returned in field 0 of row 1. A later edit therefore sends the
                ' current row state.
                For Each objSecurityGroup In lvwSecurityGroup.Items
                    If objSecurityGroup.SecurityGroupId = objOldSecurityGroup.SecurityGroupId Then
                        objSecurityGroup.SecurityGroupName = txtSGName.Text.Trim
                        objSecurityGroup.Rowstate = mobjRecordHelper.getField(1, 0)
                        Exit For
                    End If
                Next
                ' Reloading refreshes both the list box and the snapshot, so a second edit
                ' compares against what was just saved. This relies on the group still being
                ' selected.
                Call btnGetSecurityGroupDetails_Click(sender, e)
            End If
            ' Returns to browse state: Save and the assign/remove buttons are off, and search,
            ' add, delete and details are back on.
            btnSaveSecurityGroupDetails.Enabled = False
            Call EnableDisableSelectionButtons(False)
            Call EnableDisableButtons(True)
            txtSGName.Enabled = False
            btnAddSecurityGroup.Enabled = True
            lvwSecurityGroup.Enabled = True

        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Cancel Modification"

    ''' <summary>
    ''' Abandons add or edit: clears the inputs and the selection, drops the parsed reply and the
    ''' snapshot, and restores the browse buttons. The flags are left as they are; the next Add or
    ''' Edit sets them again.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ClearControls()
        txtSGName.Text = ""
        Me.lvwSecurityGroup.SelectedItems.Clear()
        Me.lvwSecurityGroup.Enabled = True
        mobjRecordHelper = Nothing
        mobjSecurityContractCollection = Nothing
        Call EnableDisableButtons(True)
        txtSGName.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = False
        Call EnableDisableSelectionButtons(False)
    End Sub

#End Region

#Region "Add Group"

    ''' <summary>
    ''' Enters add mode. Group browsing and the search, delete and details buttons are locked, and
    ''' the name box is enabled and emptied. Purpose and for-limits are preset to "0", and Save
    ''' sends those values.
    ''' </summary>
    Private Sub btnAddSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSecurityGroup.Click
        Call EnableDisableButtons(False)
        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        Call EnableDisableSelectionButtons(True)
        txtSGName.Enabled = True
        txtSGName.Text = ""
        txtSGName.Focus()
        lvwSecurityGroup.Enabled = False
        flgAdd = True
        ' Clearing here empties the search fields and any loaded members, so the new group starts
        ' with an empty assigned list.
        ClearControls()
        Me.lvwSecurityGroup.SelectedItems.Clear()
        txtSGPurpose.Text = CStr(0)
        txtSGForLimits.Text = CStr(0)
    End Sub

#End Region

#Region "Modify     SecurityGroup  Name "

    ''' <summary>
    ''' Enters edit mode for the group whose details are loaded, then checks the logged-in user type
    ''' against the group type. If the user is not allowed, Save and the assign/remove buttons go
    ''' back off, while the form stays locked in edit mode until Cancel.
    ''' </summary>
    Private Sub btnEditSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSecurityGroup.Click
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim objSecurityGroup As SecurityGroup
        objSecurityGroup = DirectCast(Me.lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        ' mstrGroupName is set only by Get Details, so editing is refused when the selection was
        ' moved to another group without loading it.
        If mstrGroupName <> objSecurityGroup.SecurityGroupName Then
            MessageBox.Show("Group Can not be changed from '" & mstrGroupName & "' to  '" & objSecurityGroup.SecurityGroupName & " during Edit", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        flgAdd = False
        flgEdit = True
        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        txtSGName.Enabled = True
        Call EnableDisableButtons(False)
        Call EnableDisableSelectionButtons(True)
        Me.lvwSecurityGroup.Enabled = False
        txtSGPurpose.Text = CStr(0)
        txtSGForLimits.Text = CStr(0)
        If Not mobjUtilityLoginDetails Is Nothing Then
            ' Group types are compared as strings against the user-type constants, while the login
            ' type is compared as a number. Administrator groups need an administrator, employee
            ' groups accept an administrator or an employee, and any other group type has no check
            ' here.
            Select Case objSecurityGroup.SecurityGroupType
                Case CStr(UserBean.USER_TYPE_ADMINISTRATOR)
                    If CDbl(mobjUtilityLoginDetails.UserType) <> UserBean.USER_TYPE_ADMINISTRATOR Then
                        MessageBox.Show("Loggedin User can not Modify Selected Group", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.btnSaveSecurityGroupDetails.Enabled = False
                        Call EnableDisableSelectionButtons(False)
                    End If
                Case CStr(UserBean.USER_TYPE_EMPLOYEE)
                    If Not (CDbl(mobjUtilityLoginDetails.UserType) = UserBean.USER_TYPE_ADMINISTRATOR) And Not (CDbl(mobjUtilityLoginDetails.UserType) = UserBean.USER_TYPE_EMPLOYEE) Then
                        MessageBox.Show("Loggedin User can not Modify Selected Group", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.btnSaveSecurityGroupDetails.Enabled = False
                        Call EnableDisableSelectionButtons(False)
                        'Only administrator and employee can modify Employee  Created Group
                    End If
            End Select
        End If
    End Sub

#End Region

#Region "Delete   SecurityGroup "

    ''' <summary>
    ''' Deletes the selected group on the server. On success it is removed from the list view, and
    ''' Details and Delete stay enabled only while groups remain.
    ''' </summary>
    Private Sub btnDeleteSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSecurityGroup.Click
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select the Security group to be deleted", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The form is cleared before the request, so the assigned list is emptied whether or not
        ' the delete succeeds.
        ClearControls()
        Call EnableDisableSelectionButtons(False)
        Me.txtSGName.Text = ""
        txtSGName.Enabled = False
        Dim objSecurityGroup As SecurityGroup
        Dim strValues(3) As String
        Dim strParams(3) As String
        objSecurityGroup = DirectCast(Me.lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        Dim strResult As String
        Try
            strParams(0) = SecurityGroupBean.f_Id
            strValues(0) = objSecurityGroup.SecurityGroupId
            strResult = mobjGetDataForStock.GetDataFromServer(SecurityGroupDetailBean.SERVLET_DELETE_SECURITYGROUP, strParams, strValues)
        Catch ex As Exception
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        mobjRecordHelper = New RecordHelper(strResult)
        If CDbl(mobjRecordHelper.getField(0, 0)) = 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            lvwSecurityGroup.Items.Remove(objSecurityGroup)
            btnAddSecurityGroup.Enabled = True
            btnFindSecurityGroups.Enabled = True
            If lvwSecurityGroup.Items.Count > 0 Then
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            Else
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            End If
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.Cursor = Cursors.Default

    End Sub
#End Region

    ''' <summary>
    ''' Double-click loads details exactly as the Details button does, including its prompt when
    ''' nothing is selected.
    ''' </summary>
    Private Sub lvwSecurityGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurityGroup.DoubleClick
        btnGetSecurityGroupDetails_Click(Me, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Private Methods "

    ''' <summary>
    ''' Toggles the browse-mode buttons together. It locks them during add or edit and releases them
    ''' after a save or a cancel.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnabled As Boolean)

        btnFindSecurityGroups.Enabled = pblnEnabled
        btnAddSecurityGroup.Enabled = pblnEnabled
        btnDeleteSecurityGroup.Enabled = pblnEnabled
        btnGetSecurityGroupDetails.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Equity column layout; the zero-width Id column keeps the id out of sight.
    ''' </summary>
    Private Sub FillSecurityHeader()
        Me.lvwSecurities.Columns.Clear()
        Me.lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lvwSecurities.Columns.Add("Symbol", 130, HorizontalAlignment.Left)
        Me.lvwSecurities.Columns.Add("Series", 100, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' The assign and remove buttons are enabled only by Add and by Edit, and Edit turns them off
    ''' again when the user may not change the group.
    ''' </summary>
    Private Sub EnableDisableSelectionButtons(ByVal pEnabled As Boolean)
        Me.btnAssignAllSecurities.Enabled = pEnabled
        Me.btnAssignSelectedSecurities.Enabled = pEnabled
        Me.btnRemAllSecurities.Enabled = pEnabled
        Me.btnRemSelectedSecurities.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Resets the search inputs and both item lists but not the group name, purpose or limits
    ''' boxes. Callers clear txtSGName themselves where needed.
    ''' </summary>
    Private Sub ClearControls()
        txtSymbol.Text = ""
        txtSelectSecurityName.Text = ""
        cboMarket.SelectedIndex = -1
        Me.lvwSecurities.Columns.Clear()
        Me.lvwSecurities.Items.Clear()
        Me.lbxAssignedSecurities.Items.Clear()
    End Sub

    ''' <summary>
    ''' Builds equity rows from the spliced reply, reading each data row from General.ROW_DATA_START
    ''' to the last record by field name. Every item is tagged with the equity market value, and
    ''' layout is suspended during the adds and resumed afterwards.
    ''' </summary>
    Private Sub FillSecurityListBox(ByVal pobjRecordHelper As RecordHelper)
        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()
        Call FillSecurityHeader()
        Dim intCount As Integer
        Dim strSecurityId, strSymbol, strSeries As String
        ' When no rows lie past the start index, the list stays empty but the headers remain.
        If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
            For intCount = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                strSecurityId = pobjRecordHelper.getFieldByName(intCount, SecurityBean.f_Id)
                strSymbol = pobjRecordHelper.getFieldByName(intCount, SecurityBean.f_Symbol)
                strSeries = pobjRecordHelper.getFieldByName(intCount, SecurityBean.f_Series)
                Me.lvwSecurities.Items.Add(New SecurityContractItem(strSecurityId, strSymbol, strSeries, General.MKT_EQUITY_VALUE))
            Next
        End If
        lvwSecurities.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Commodity counterpart of FillContractListBox: same columns and fields, read with the
    ''' commodity bean's names and tagged with the commodities market value. Any error goes only to
    ''' debug output, and Finally restores the cursor.
    ''' </summary>
    Private Sub FillCommodityContractListBox(ByRef pobjRecordHelper As RecordHelper)
        lvwSecurities.SuspendLayout()
        Me.lvwSecurities.Items.Clear()
        Try
            Call FillUserHeader()
            Dim intCount As Integer
            Dim strContractId, strSymbol, strExpDate, strInstType, StrikePrice, optionType As String
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                For intCount = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strContractId = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_Id)
                    strInstType = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_Symbol)
                    strExpDate = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_ExpiryDate)
                    StrikePrice = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_StrikePrice)
                    optionType = pobjRecordHelper.getFieldByName(intCount, NCDEXContractBean.f_OptionType)
                    Me.lvwSecurities.Items.Add(New SecurityContractItem(strContractId, strInstType, strSymbol, strExpDate, StrikePrice, optionType, General.MKT_COMMODITIES_VALUE))
                Next
            End If
            lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Debug.WriteLine("Error in frmSecurityGroupDetails inside FillContractListBox", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' For derivative results, reads the six contract fields by name from each data row into items
    ''' tagged with the derivative market value. Errors are written to debug output, and Finally
    ''' restores the cursor.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        lvwSecurities.SuspendLayout()
        Me.lvwSecurities.Items.Clear()
        Try

            Call FillUserHeader()
            Dim intCount As Integer
            Dim strContractId, strSymbol, strExpDate, strInstType, StrikePrice, optionType As String
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                For intCount = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strContractId = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_Id)
                    strInstType = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_Symbol)
                    strExpDate = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_ExpiryDate)
                    StrikePrice = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_StrikePrice)
                    optionType = pobjRecordHelper.getFieldByName(intCount, NORVEVOContractBean.f_OptionType)
                    Me.lvwSecurities.Items.Add(New SecurityContractItem(strContractId, strInstType, strSymbol, strExpDate, StrikePrice, optionType, General.MKT_DERIVATIVE_VALUE))
                Next
            End If
            lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Debug.WriteLine("Error in frmSecurityGroupDetails inside FillContractListBox", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Contract column layout shared by derivative and commodity results; the Id column is hidden
    ''' with zero width.
    ''' </summary>
    Private Sub FillUserHeader()
        Me.lvwSecurities.Columns.Clear()
        Me.lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lvwSecurities.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        Me.lvwSecurities.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        Me.lvwSecurities.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        Me.lvwSecurities.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        Me.lvwSecurities.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' Linear scan of the assigned list, so assigning n results into a list of m items takes up to
    ''' n times m comparisons.
    ''' </summary>
    Public Function IsSecurityAssigned(ByVal pobjSecurity As SecurityContractItem) As Boolean
        Dim found As Boolean = False
        Dim objContract As SecurityContractItem
        Dim counter As Integer
        For counter = 0 To Me.lbxAssignedSecurities.Items.Count - 1
            objContract = DirectCast(Me.lbxAssignedSecurities.Items(counter), SecurityContractItem)
            ' This matches on Id and market together. Both assign buttons use it to skip
            ' anything already in the list box.
            If objContract.Id = pobjSecurity.Id And objContract.MarketId = pobjSecurity.MarketId Then
                found = True
                Exit For
            End If
        Next
        Return found
    End Function
#End Region


End Class
