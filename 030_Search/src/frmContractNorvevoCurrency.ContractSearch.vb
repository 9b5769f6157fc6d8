' Looks up NORVEVO currency contracts and shows one contract's full details on a Windows Forms
' screen. btnFind_Click sends the search panel's criteria to the server, adds column names to the
' reply and lists the matches in lstContract. Picking a match stores its id in
' mlngNORVEVOContractId; FetchAllData then loads that record into mobjRecordHelper, and
' FillConrolsWithValues copies it into the tab page controls. ShowContracts runs the same path
' from code and hides the search panel once a record loads. mobjGetDataForStock and
' mobjUtilityScrip are singletons set in Load, and most handlers use them without a null check, so
' Load must run first.
Imports RecordSplitter
Imports DataForStocks
Imports InheritedList
Imports Constants
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Utilities
Imports GUI
Imports Utilities.UtilitiesHelper

Partial Public Class frmContractNorvevoCurrency

    Inherits GUI.cmpForm


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' The members' values 0 to 4 are the slot indexes btnFind_Click uses, so each field name and
    ''' its value share a slot; SIZE is 5.
    ''' </summary>
    Public Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum

    ''' <summary>
    ''' Load fetches the singletons before anything else because the expiry, symbol and search calls
    ''' below all go through them.
    ''' </summary>
    Private Sub frmContractNorvevoCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- Get singletone object
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance

        '-- Load all Expiry Dates
        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_NORVEVO_VALUE, General.MKT_CURRENCY_VALUE)

        '-- Load all symbol
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NORVEVO_VALUE, General.MKT_CURRENCY_VALUE, "", "")

        ' The tab page stays disabled until a contract is picked in btnGetSelectedContract_Click.
        Call EnableDisableControls(Me.tapNORVEVOContract.Controls, False)
        Call ShowDockableMsgPnl(Me, Me.pnlFindContract, "NORVEVOCurrency Contract", General.DISPLAY_PANEL_FIND, Me.pnlAllControls, Me.dockmanger)
    End Sub

    ''' <summary>
    ''' Reads and writes the same id that FetchAllData sends to the server, so setting it picks
    ''' which contract the next fetch returns.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNORVEVOContractId
        End Get
        Set(ByVal Value As Long)
            mlngNORVEVOContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()

        Me.txtNCCContractToken.Tag = General.NUMERIC_TAG
        Me.txtNCCCALevel.Tag = General.NUMERIC_TAG
        Me.txtNCCPermittedToTrade.Tag = General.NUMERIC_TAG
        Me.txtNCCWarningQty.Tag = General.NUMERIC_TAG
        Me.txtNCCVolFreezeQty.Tag = General.NUMERIC_TAG
        Me.txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCTradingStatusOddLot.Tag = General.NUMERIC_TAG
        Me.txtNCCTradingStatusAuvtionMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCIssueRate.Tag = General.NUMERIC_TAG
        Me.txtNCCBoardLotQty.Tag = General.NUMERIC_TAG
        Me.txtNCCTickSize.Tag = General.NUMERIC_TAG
        Me.txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCOldToken.Tag = General.NUMERIC_TAG
        Me.txtNCCAssetToken.Tag = General.NUMERIC_TAG
        Me.txtNCCPurpose.Tag = General.NUMERIC_TAG
        Me.txtNCCSCID.Tag = General.NUMERIC_TAG

        Me.btnGetSelectedContract.Enabled = False

        '-- Now set all controls of the NORVEVO Contract to be diabled
        Call EnableDisableControls(Me.tapNORVEVOContract.Controls, False)

        '-- Now assign key property of ESCAPE button
        Call MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Clears only the contract tab page; the search fields and the result list keep their
    ''' contents.
    ''' </summary>
    Private Sub ResetAllControls()
        Call ResetControls(Me.tapNORVEVOContract.Controls)
    End Sub

    ''' <summary>
    ''' Undoes what ShowContracts changed: the symbol list is reloaded unfiltered, the search fields
    ''' are emptied, and the docked contents hidden there are shown again.
    ''' </summary>
    Public Sub ResetSearchPanel()
        '-- Clear all the controls of the ticket panel
        Call ResetControls(Me.tapNORVEVOContract.Controls)

        '-- Reset the search panel
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NORVEVO_VALUE, General.MKT_CURRENCY_VALUE, "", "")
        Me.txtInstrumentName.Text = ""
        Me.txtOptionType.Text = ""
        Me.txtToken.Text = ""
        Me.ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()

    End Sub

    ''' <summary>
    ''' Returns False without calling the server when no contract is chosen (id zero or less), so
    ''' callers can call it unconditionally.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim arrstrFields(3) As String
        Dim arrstrValues(3) As String
        Dim strData As String

        If mlngNORVEVOContractId <= 0 Then
            FetchAllData = False
            Exit Function
        End If

        Me.Cursor = Cursors.WaitCursor
        arrstrFields(0) = "NCCID"
        arrstrValues(0) = mlngNORVEVOContractId
        ' The Finally block resets the cursor on both the success and failure paths.
        Try
            strData = mobjGetDataForStock.GetDataFromServer("ListNORVEVOCurrencyContract", arrstrFields, arrstrValues, False, Nothing)
        Catch Excp As Exception
            Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  FetchAllData", Excp.Message)
            Call ResetAllControls()
            MessageBox.Show(Excp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FetchAllData = False
            Exit Function
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A reply starting with "1" is an error, and the text after that first character is the
        ' message shown.
        If strData.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(strData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FetchAllData = False
            Exit Function
        End If

        ' Kept in a field, not returned, because btnGetSelectedContract_Click and ShowContracts
        ' read mobjRecordHelper after this returns True.
        mobjRecordHelper = New RecordHelper(strData)

        Me.Cursor = Cursors.Default
        FetchAllData = True
    End Function

    ''' <summary>
    ''' Rows before General.ROW_DATA_START hold header data, so when the record count is not above
    ''' it the list is left with column headers and no items.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim intRowIndex As Integer
        Dim lobjContractItem As ContractItem
        Dim strExpiryDate, strInstType, strId, strOptionType, strStrikePrice, strSymbol, strToken As String

        Me.lstContract.SuspendLayout()

        ' Items are cleared and the headers rebuilt on every search, so results from one search
        ' never mix with the next.
        lstContract.Items.Clear()
        Try
            FillUserHeader()

            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                For intRowIndex = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strId = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_Token)
                    strInstType = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intRowIndex, NORVEVOContractBean.f_OptionType)
                    ' The argument order matches the column order that FillUserHeader sets up.
                    lobjContractItem = New ContractItem(strId, strSymbol, strInstType, strExpiryDate, strStrikePrice, strOptionType, strToken)
                    lstContract.Items.Add(lobjContractItem)
                Next
            End If
            Me.lstContract.ResumeLayout()
        Catch Excp As Exception
            Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  FillContractListBox", Excp.Message)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected item is used, even when several are selected.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Dim objContractItem As ContractItem
        Try
            If lstContract.SelectedItems.Count <= 0 Then
                MessageBox.Show("Please select some contract first.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If lstContract.SelectedItems.Count > 0 Then

                '-- Enable the TabPage
                Me.tapNORVEVOContract.Enabled = True

                objContractItem = lstContract.SelectedItems(0)
                ' The id is stored before FetchAllData runs, because FetchAllData reads it from
                ' the field.
                mlngNORVEVOContractId = objContractItem.Id

                ' If these values fetched then fill th edata into the controls
                If FetchAllData() Then
                    FillConrolsWithValues(Me.tapNORVEVOContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If

        Catch e1 As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(e1.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '-- Reset Cursor
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays indexed by SearchParameters, so each criterion's name
    ''' and value share a slot.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strData, strNORVEVOCurrencyData As String
        Dim objRecordHelper As RecordHelper
        Dim arrstrFields(7) As String
        Dim arrstrValues(7) As String

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Exit Sub inside Try still runs the outer Finally, so the wait cursor is reset here
            ' too.
            If Me.txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSymbol.Focus()
                Exit Sub
            End If

            arrstrFields(SearchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            arrstrValues(SearchParameters.Symbol) = Me.txtSymbol.Text

            arrstrFields(SearchParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            arrstrValues(SearchParameters.InstrumentName) = Me.txtInstrumentName.Text

            arrstrFields(SearchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The picker's date is turned into the script's long expiry form before it is sent.
            arrstrValues(SearchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_NORVEVO_VALUE, Me.ctlExpiryDate.ExpiryDate, General.MKT_CURRENCY_VALUE)

            arrstrFields(SearchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            arrstrValues(SearchParameters.OptionType) = Me.txtOptionType.Text

            ' The token text is sent under the contract id parameter name.
            arrstrFields(SearchParameters.Token) = SearchConstants.PARAMCONTRACTID
            arrstrValues(SearchParameters.Token) = Me.txtToken.Text

            Try
                strData = mobjGetDataForStock.GetDataFromServer("NorvevoCurrencyContractSearch", arrstrFields, arrstrValues, False, Nothing)
            Catch e1 As Exception
                Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  btnFind_Click", e1.Message)
                Me.lstContract.Items.Clear()
                MessageBox.Show(e1.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' A reply starting with "1", or holding "NULL" in any case at positions 2 to 5, takes
            ' the error branch, which shows the reply from position 2 on.
            If strData.Substring(0, 1) <> "1" And strData.Substring(2, 4).ToUpper <> "NULL" Then
                ' The reply is split at its first "~", and a column-name record ("7" names from
                ' NCNID to NCNOptionType, the NORVEVOContractBean names FillContractListBox reads)
                ' is inserted there so RecordHelper can look fields up by name. The count 7 must
                ' match the number of names listed.
                strNORVEVOCurrencyData = strData.Substring(0, strData.IndexOf("~")) & "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" & strData.Substring(strData.IndexOf("~"))
                objRecordHelper = New RecordHelper(strNORVEVOCurrencyData)
                ' The select button becomes usable only after a search succeeds, so the
                ' double-click and Enter handlers do nothing before that.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecordHelper)
            Else
                MessageBox.Show(strData.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch eX As Exception
            Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  btnFind_Click", eX.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Call ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it stays hidden while still holding each row's id.
    ''' </summary>
    Private Sub FillUserHeader()
        Me.lstContract.Columns.Clear()
        Me.lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        Me.lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A second click on the same column sorts the other way and clears mintSelectedCol to -1; e.g.
    ''' clicking column 2 three times sorts normal, reversed, then normal again.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim SortClass As New InheritedList.InheritedList.SortClass
        Try
            SortClass.column = e.Column
            If mintSelectedCol = e.Column Then
                SortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Setting a new sorter makes the ListView re-sort at once.
            lstContract.ListViewItemSorter = SortClass

        Catch Excp As Exception
            Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  lstContract_ColumnClick", Excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Fills the search fields from the arguments and runs the search. A token of 0 means no token
    ''' filter, so the box is left empty.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            Me.txtSymbol.Text = pstrSymbol
            Me.txtInstrumentName.Text = pstrInstrument
            Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
            Me.txtOptionType.Text = pstrOptionType

            If plngToken = 0 Then
                Me.txtToken.Text = ""
            Else
                Me.txtToken.Text = plngToken
            End If

            '-- Hode all docking pannel
            dockmanger.HideAllContents()

            ' Called directly, as PerformClick does nothing on the button hidden above, so the
            ' list is filled before its count is checked.
            btnFind_Click(Me, System.EventArgs.Empty)

            ' With results, the first match is loaded; with none, the tab page is cleared.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                Call btnGetSelectedContract_Click(Me, System.EventArgs.Empty)
            Else
                Call btnClearAll_Click(Me, System.EventArgs.Empty)
            End If

            ' With no match, the passed token is used as the contract id for the fetch below.
            If lstContract.Items.Count = 0 Then
                mlngNORVEVOContractId = plngToken
            End If
            ' When a match was found, this fetches the same contract a second time. The search
            ' panel is hidden only when a record loads, so with token 0 and no match the id stays
            ' zero and the panel stays visible.
            If FetchAllData() Then
                pnlFind.Visible = False
                Me.pnlFindContract.Visible = False     'Hide the Panel
                FillConrolsWithValues(Me.tapNORVEVOContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)

            End If

        Catch e1 As Exception
            Debug.WriteLine("Error in frmContractNORVEVOCurrency inside  ShowContracts", e1.Message)
        Finally
            '-- Reset Cursor
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractNorvevoCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = (Keys.Escape) Then Me.Close()
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button is enabled and visible, so a double-click
    ''' before a successful search does nothing.
    ''' </summary>
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' When the search panel is hidden, the form shrinks by the panel's width; e.g. 900 wide with a
    ''' 300 panel gives width and minimum width 600. The minimum is lowered first so that a larger
    ''' earlier minimum does not block the shrink.
    ''' </summary>
    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged
        If pnlFindContract.Visible = False Then
            Me.MinimumSize = New Size(Me.Width - pnlFindContract.Width, Me.Height)
            Me.Width -= pnlFindContract.Width
        End If
    End Sub

    ''' <summary>
    ''' Replaces the full expiry list from Load with the dates for the typed symbol and instrument.
    ''' The check skips this while the utility object is not yet set.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip IsNot Nothing Then
            Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_NORVEVO_VALUE, General.MKT_CURRENCY_VALUE, Me.txtSymbol.Text, Me.txtInstrumentName.Text, False)
        End If
    End Sub

#End Region
End Class
