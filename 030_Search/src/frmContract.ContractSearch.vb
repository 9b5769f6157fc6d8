' Provides the contract lookup on frmContract. The user enters a symbol and optional instrument,
' expiry, option type and token, btnFind_Click sends these to the contract search servlet, and the
' matching rows appear in lstContract. Picking a row stores its Id in mlngNORVEVOContractId, and
' FetchAllData loads that contract into mobjRecordHelper, from which the tab page's controls are
' filled. The tab page's controls start disabled and are only filled once a row has been picked.
' ShowContracts drives the same find-then-select path from code.
#Region "Imports"
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports RecordSplitter
Imports System
Imports System.Drawing
#End Region

Partial Public Class frmContract
    Inherits GUI.cmpForm

#Region "Enumerations"
    ''' <summary>
    ''' Members index the strFieldNames and strFieldValues arrays in btnFind_Click: Symbol is 0,
    ''' InstrumentName 1, ExpiryDate 2, OptionType 3 and Token 4.
    ''' </summary>
    Public Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token = 4
        SIZE = 5
    End Enum
#End Region

#Region "Member Variables"
#End Region

#Region "Designer Variables"
#End Region

#Region "Events"

    Private Sub frmContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers are read in other methods, so the search and lookup paths depend on Load
        ' having run first.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtiliytScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ' Starts with every NORVEVO derivative expiry; txtSymbol_LostFocus later narrows this to the
        ' typed symbol and instrument.
        ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.FetchScriptExpiryDates(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        ' Offers every symbol for this exchange and derivative market as typing choices;
        ' ResetSearchPanel restores the same list.
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Call EnableDisableControls(tapNORVEVOContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "NORVEVOContract Search.", Constants.General.DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)
    End Sub

#End Region

#Region "Property Procedures"
    ''' <summary>
    ''' Chooses which contract FetchAllData loads; a value of zero or less makes FetchAllData return
    ''' False without calling the server.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNORVEVOContractId
        End Get
        Set(ByVal Value As Long)
            mlngNORVEVOContractId = Value
        End Set
    End Property
#End Region

#Region "Custom Methods"

    Private Sub InitializeComponentCustom()
        ' Add Numeric TAG to some the text box for KeyPress event
        txtNCNToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNCALevel.Tag = Constants.General.NUMERIC_TAG
        txtNCNPermittedToTrade.Tag = Constants.General.NUMERIC_TAG
        txtNCNWarningPercent.Tag = Constants.General.NUMERIC_TAG
        txtNCNFreezePercent.Tag = Constants.General.NUMERIC_TAG
        txtNCNNormalStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNOddlotStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNAuctionStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNIssueRate.Tag = Constants.General.NUMERIC_TAG
        txtNCNBoardLotQuantity.Tag = Constants.General.NUMERIC_TAG
        txtNCNTickSize.Tag = Constants.General.NUMERIC_TAG
        txtNCNEligibilityIndicator.Tag = Constants.General.NUMERIC_TAG
        txtNCNOldToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNAssetToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNPurpose.Tag = Constants.General.NUMERIC_TAG
        txtNCNSCID.Tag = Constants.General.NUMERIC_TAG
        btnGetSelectedContract.Enabled = False
        Call EnableDisableControls(tapNORVEVOContract.Controls, False)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)
    End Sub
    ''' <summary>
    ''' Reset all the control in the tab 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetAllControls()
        ' Clears only the detail controls on the tab page, not the search criteria or the result
        ' list.
        ResetControls(tapNORVEVOContract.Controls)
    End Sub
    ''' <summary>
    ''' reset the searh panel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetSearchPanel()
        'reset all control
        ResetAllControls()
        txtSymbol.Text = ""
        ' Rebuilds the symbol choices so the panel returns to its state after Load.
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        txtInstrumentName.Text = ""
        ctlExpiryDate.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ' Reverses the HideAllContents call made by ShowContracts.
        dockmanger.ShowAllContents()
    End Sub


    ''' <summary>
    ''' it will fetch all the required data from the server
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FetchAllData() As Boolean
        Dim strResult As String
        ' Four slots are allocated but only slot 0, the contract Id, is filled.
        Dim strFieldNames(3) As String
        Dim strFieldValues(3) As String

        If mlngNORVEVOContractId > 0 Then
            Cursor = Cursors.WaitCursor
            strFieldNames(0) = Constants.NORVEVOContractBean.f_Id
            strFieldValues(0) = mlngNORVEVOContractId
            Try
                strResult = mobjGetDataForStock.GetDataFromServer(Constants.NORVEVOContractBean.SERVLET_NAME_LIST_NORVEVO_CONTRACT, strFieldNames, strFieldValues, False, Nothing)
            Catch Ex As Exception
                Diagnostics.Debug.WriteLine("Error in frmContract in FetchAllData", Ex.Message)
                ResetAllControls()
                MessageBox.Show(Ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                Cursor = Cursors.Default
            End Try
            ' Error Code
            If strResult.Substring(0, 1) = "1" Then
                Cursor = Cursors.Default
                MessageBox.Show(strResult.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The stored helper is what btnGetSelectedContract_Click passes to
            ' FillConrolsWithValues, so it must be set before that call.
            mobjRecordHelper = New RecordHelper(strResult)
            Cursor = Cursors.Default
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' searh result is filled in the list box
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim intNoOfRecords As Integer
        Dim intRowIndex As Integer
        Dim strExpiryDate As String
        Dim strTokenNumber As String
        Dim strInstrumentType As String
        Dim strSymbol As String
        Dim strStrikePrice As String
        Dim strOptionType As String
        Dim strId As String
        lstContract.SuspendLayout()
        ' Clear the listbox before filling it.
        lstContract.Items.Clear()
        Try
            ' The column header is rebuilt on every fill, so it appears even when no rows follow.
            FillUserHeader()
            ' Rows before ROW_DATA_START hold field names, so a count no greater than it means the
            ' search returned no contracts.
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then

                intNoOfRecords = pobjRecordHelper.numberOfRecords()
                ' first record contains the field name
                For intRowIndex = Constants.General.ROW_DATA_START To intNoOfRecords - 1

                    strId = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_Id)
                    strTokenNumber = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_Symbol)

                    strExpiryDate = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intRowIndex, Constants.NORVEVOContractBean.f_OptionType)

                    ' Each ContractItem carries the Id, which btnGetSelectedContract_Click later
                    ' converts to Long for the detail lookup.
                    lstContract.Items.Add(New ContractItem(strId, strSymbol, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strTokenNumber))
                Next
            End If
            lstContract.ResumeLayout()
        Catch Ex As Exception
            Diagnostics.Debug.WriteLine("Error in frmContract inside FillContractListBox", Ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click

        Try
            Dim lobjContractItem As ContractItem
            If lstContract.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select some contract first.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            With lstContract
                If .SelectedItems.Count > 0 Then
                    ' once the contract is selected enable the tab page.
                    tapNORVEVOContract.Enabled = True
                    ' Only the first selected row is used, even when more are selected.
                    lobjContractItem = CType(.SelectedItems.Item(0), ContractItem)
                    ' A non-numeric Id makes CType throw, and the outer Catch shows the exception
                    ' message.
                    mlngNORVEVOContractId = CType(lobjContractItem.Id, Long)
                    ' first select the record from the GetDataFromServer corresponding to the selected contract' 
                    If FetchAllData() Then
                        ' Fills controls from the first data row, matching them by the column
                        ' names held in the ROW_COLUMN_NAME row.
                        FillConrolsWithValues(tapNORVEVOContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                    End If
                End If
            End With

        Catch Ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strTempResult As String
        Dim strResult As String
        Dim lobjRecordHelper As RecordHelper
        ' Eight slots are allocated; SearchParameters fills indices 0 to 4 and indices 5 to 7 stay
        ' unset.
        Dim strFieldNames(7) As String
        Dim strFieldValues(7) As String
        Cursor = Cursors.WaitCursor
        Try
            If (txtSymbol.Text() = "") Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSymbol.Focus()
                ' Exit Sub inside the Try still runs the Finally, so the wait cursor is reset.
                Exit Sub
            End If
            strFieldNames(SearchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            strFieldValues(SearchParameters.Symbol) = txtSymbol.Text
            strFieldNames(SearchParameters.InstrumentName) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            strFieldValues(SearchParameters.InstrumentName) = txtInstrumentName.Text
            strFieldNames(SearchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The picker's expiry is converted into the longer form passed to the server, unlike
            ' the other criteria, which are sent as typed.
            strFieldValues(SearchParameters.ExpiryDate) = mobjUtiliytScrip.GetLongExpiryDateForScript(Constants.General.EX_NORVEVO_VALUE, ctlExpiryDate.ExpiryDate, "")
            strFieldNames(SearchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            strFieldValues(SearchParameters.OptionType) = txtOptionType.Text
            strFieldNames(SearchParameters.Token) = Constants.SearchConstants.PARAMCONTRACTID
            strFieldValues(SearchParameters.Token) = txtToken.Text
            Try

                strResult = mobjGetDataForStock.GetDataFromServer(Constants.NORVEVOContractBean.SERVLET_NAME_CONTRACTS_SEARCH, strFieldNames, strFieldValues, False, Nothing)

            Catch Ex As Exception
                Diagnostics.Debug.WriteLine("Error in frmContract inside btnFind_Click", Ex.Message)
                lstContract.Items.Clear()
                MessageBox.Show(Ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try
            ' Error check
            If Not (strResult.Substring(0, 1) = "1") And Not (strResult.Substring(2, 4).ToUpper = "NULL") Then
                ' Inserts a field-name record after the first "~", so the first record names the
                ' seven columns FillContractListBox reads. For example "0~X" becomes
                ' "0~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType~X".
                strTempResult = strResult.Substring(0, strResult.IndexOf("~")) + _
                   "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" + _
                   strResult.Substring(strResult.IndexOf("~"))

                lobjRecordHelper = New RecordHelper(strTempResult)
                ' The select button stays disabled until a find succeeds, so double-click and
                ' Enter on the list do nothing before then.
                btnGetSelectedContract.Enabled = True
                'Fill the contract in the contract list box
                Call FillContractListBox(lobjRecordHelper)
            Else
                MessageBox.Show(strResult.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch Ex As Exception
            ' Also reached when strResult is too short for the checks above, or has no "~".
            ' These cases are only logged, and the list keeps its previous rows.
            Diagnostics.Debug.WriteLine("Error in frmContract inside  btnFind_Click", Ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' Leaves the search criteria and result list as they are.
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' Width 0 keeps the Id column out of view while it stays available in each row.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSort As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass
        Try
            lobjSort.column = e.Column

            ' Clicking the same column twice gives the alternate order and resets the marker to
            ' -1, so a third click gives the normal order again. For example, clicks on column 2
            ' go normal, alternate, normal.
            If mintSelectedCol = e.Column Then
                lobjSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a new sorter makes the ListView re-sort its items.
            lstContract.ListViewItemSorter = lobjSort
        Catch Ex As Exception
            Diagnostics.Debug.WriteLine("Error in frmContract inside lstContract_ColumnClick", Ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search criteria from the caller and runs the same path a user would. It finds,
    ''' selects the first match and loads its details, or clears the details when nothing matches.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token criterion, so the box is left empty.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            Me.MyText = "Contract Details"
            ' Hides the docked search panel for this code-driven view; ResetSearchPanel shows it
            ' again.
            dockmanger.HideAllContents()
            btnFind_Click(Me, EventArgs.Empty)
            If lstContract.Items.Count > 0 Then
                ' Selecting the row first is required because btnGetSelectedContract_Click reads
                ' SelectedItems.
                lstContract.Items(0).Selected = True
                btnGetSelectedContract_Click(Me, EventArgs.Empty)
            Else
                btnClearAll_Click(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            Diagnostics.Debug.WriteLine("Error in frmContract inside ShowContracts", ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' PerformClick raises Click only while the button can be selected, so this reuses the
        ' button's enabled state.
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged

    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' Skips the update while the helper from Load has not been assigned.
        If Not mobjUtiliytScrip Is Nothing Then
            ' Narrows the expiry picker to dates for the typed symbol and instrument, replacing
            ' the full list that Load set.
            ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.GetExpiryDates(Constants.General.EX_NORVEVO_VALUE, _
                                            Constants.General.MKT_DERIVATIVE_VALUE, txtSymbol.Text, _
                                            txtInstrumentName.Text, False)
        End If
    End Sub
End Class
