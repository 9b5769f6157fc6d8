' Searches NMCE commodity contracts and shows the full details of one chosen contract. Load
' fetches the symbol and expiry-date choices, disables the detail tab and shows the find panel.
' FillListView sends the search fields to the server, adds a column-name segment to the reply, and
' hands the parsed records to FillContractListBox, which fills lstContract. Choosing a row, by
' button or double-click, sets mlngNMCEContractId; FetchAllData then loads that contract into
' mobjRecordHelper, which FillConrolsWithValues copies into the tab. ShowContracts lets other code
' fill the search fields, run the search and open the first hit in one call.
Imports System.Windows.Forms

Imports ConstantsPricing = Constants
Imports ConstantsGeneral = Constants.General



Public Class frmContractNMCE
    Inherits GUI.cmpForm
    'Form level variables
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are wanted. A value of zero or less makes FetchAllData
    ''' return False without calling the server.
    ''' </summary>
    Private mlngNMCEContractId As Long
    ''' <summary>
    ''' The values run 0 to 4 in the same order as the parameter slots FillListView fills, and SIZE
    ''' comes out as 5, the number of members before it.
    ''' </summary>
    Enum FetchParameters
        Symbol = 0
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum
    ''' <summary>
    ''' Goes back to -1 after a repeat click, so the third click on the same column is treated as a
    ''' new column and sorts in the normal order again.
    ''' </summary>
    Private mintSelectedCol As Integer 'Shared by column click event and sort function while sorting the listview columns


    ''' <summary>
    ''' Both helpers are set only in Load; FillListView, ResetSearchPanel and txtSymbol_LostFocus
    ''' call into mobjUtilityScrip, so they depend on Load having run.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()

    End Sub

#End Region

    Private Sub frmNMCEContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance()

        '-------------------------------------------------------------------------------------
        'This function initalizes the utility scripts class.
        '-------------------------------------------------------------------------------------
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance()
        '-------------------------------------------------------------------------------------
        'This function loads the symbols from database and fills the symbols combo box.
        '-------------------------------------------------------------------------------------
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(ConstantsPricing.General.EX_NMCE_VALUE, ConstantsPricing.General.MKT_COMMODITIES_VALUE)
        ' Symbol choices are limited to the NMCE exchange and the commodities market, and
        ' ResetSearchPanel reloads them with the same call.
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(ConstantsPricing.General.EX_NMCE_VALUE, ConstantsPricing.General.MKT_COMMODITIES_VALUE)
        ' The detail tab stays disabled until GetSelectedNMCEContractDetails enables it for a
        ' chosen contract.
        modGeneric.EnableDisableControls(tapNMCEContract.Controls, False)
        ' Enabled again by FillListView only after a search reply that is not an error.
        btnGetSelectedContract.Enabled = False
        ShowDockableMsgPnl(Me, pnlFindContract, "NMCEContracts Search.", ConstantsGeneral.DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' Setting Id only stores the value; details are fetched later through FetchAllData.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNMCEContractId
        End Get
        Set(ByVal Value As Long)
            mlngNMCEContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        txtNMToken.Tag = ConstantsGeneral.NUMERIC_TAG
        txtNMMarketLot.Tag = ConstantsGeneral.NUMERIC_TAG
        txtNMTickSize.Tag = ConstantsGeneral.NUMERIC_TAG

        '-------------------------------------------------------------------------------------
        'This function initialises all the ctrl events, Maps keypress events for special ctrls
        '-------------------------------------------------------------------------------------
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Checks the box only for "1" or "Y" after trimming, so " Y " is checked, while "y", "0" and
    ''' "" are all unchecked.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)

        If Trim$(strData) = "1" OrElse Trim$(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If

    End Sub

    Private Sub ResetAllControls()
        modGeneric.ResetControls(Me.tapNMCEContract.Controls)
    End Sub

    ''' <summary>
    ''' Clears the detail tab and every search field, reloads the symbol choices, and shows the
    ''' docked contents again, which undoes the HideAllContents call made in ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        modGeneric.ResetControls(Me.tapNMCEContract.Controls)
        Me.txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(ConstantsPricing.General.EX_NMCE_VALUE, ConstantsPricing.General.MKT_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Asks the server for one contract by id and keeps the parsed reply in mobjRecordHelper. It
    ''' returns True only when that reply was parsed. A server exception resets the detail controls
    ''' and shows the error, and a reply flagged as an error shows its text. Either way it returns
    ''' False.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Const CONST_METHODNAME As String = "FetchAllData"
        ' Upper bound 3 gives four slots each, but only slot 0 is filled and the rest stay
        ' Nothing.
        Dim strParameterNames(3) As String
        Dim strParameterValues(3) As String
        If (mlngNMCEContractId <= 0) Then Return False
        Me.Cursor = Cursors.WaitCursor
        strParameterNames(0) = Constants.NMCEContractBean.f_Id
        ' The Long is converted to its text form, so id 42 is sent as "42".
        strParameterValues(0) = mlngNMCEContractId
        Dim strResponse As String
        Try
            strResponse = mobjGetDataForStock.GetDataFromServer(Constants.NMCEContractBean.SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS, strParameterNames, strParameterValues)
        Catch e As Exception
            Me.Cursor = Cursors.Default
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, e.Message)
            ResetAllControls()
            MessageBox.Show(e.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try


        ' The first character is a status flag: a reply "1Contract not found" shows "Contract not
        ' found" and stops here.
        If strResponse.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(strResponse.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        Me.Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the column headers, then adds one ContractItem per data row, from ROW_DATA_START up
    ''' to the last record. When the record count is not above ROW_DATA_START there are no data
    ''' rows, so the list ends up with headers only. Exceptions are only logged, so a bad row leaves
    ''' the rows added before it in place.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Const CONST_METHODNAME As String = "FillContractListBox"
        Dim lintLoopCount As Integer
        Dim llngRecordCount As Integer
        Dim lstrSeriesCode As String
        Dim lstrInstrumentType As String
        Dim lstrExpiryDate As String
        Dim lstrStrikePrice As String
        Dim lstrContractId As String
        Dim lstrToken As String
        Dim lstrOptionStyle As String
        Me.lstContract.SuspendLayout()
        Dim lstObjContract As ListViewItem
        lstContract.Items.Clear()
        Try
            FillUserHeader()
            If (pobjRecordHelper.numberOfRecords() > Constants.General.ROW_DATA_START) Then
                'For loop moves from first data row to last data row
                llngRecordCount = pobjRecordHelper.numberOfRecords()
                For lintLoopCount = Constants.General.ROW_DATA_START To (llngRecordCount - 1)
                    ' The argument order of ContractItem follows the FillUserHeader columns: id,
                    ' series code, instrument type, expiry date, strike price, option style, token.
                    lstrContractId = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_Token)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_InstrumentType)
                    lstrSeriesCode = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_SeriesCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_StrikePrice)
                    lstrOptionStyle = pobjRecordHelper.getFieldByName(lintLoopCount, Constants.NMCEContractBean.f_OptionStyle)
                    lstObjContract = New ContractItem(lstrContractId, lstrSeriesCode, lstrInstrumentType, lstrExpiryDate, lstrStrikePrice, lstrOptionStyle, lstrToken)
                    lstContract.Items.Add(lstObjContract)
                Next
            End If
            lstContract.ResumeLayout()
        Catch e As Exception
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, e.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads details for the first selected row only; nothing happens when no row is selected.
    ''' </summary>
    Private Sub GetSelectedNMCEContractDetails()
        Const CONST_METHODNAME As String = "btnGetSelectedContract_Click"
        Try
            Dim lobjItem As ContractItem
            If lstContract.SelectedItems.Count > 0 Then
                tapNMCEContract.Enabled = True
                ' The ListViewItem is assigned straight to a ContractItem variable, which works
                ' because FillContractListBox adds only ContractItem instances to this list.
                lobjItem = lstContract.SelectedItems.Item(0)
                mlngNMCEContractId = lobjItem.Id
                If FetchAllData() Then
                    ' Runs only after a successful fetch, so the controls are never filled from a
                    ' stale or missing mobjRecordHelper.
                    FillConrolsWithValues(tapNMCEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch e As Exception
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, e.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedNMCEContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Needs a symbol; the instrument, option type and token may be blank. Five name/value pairs
    ''' are sent in arrays of eight slots. The expiry date is converted by
    ''' GetLongExpiryDateForScript before it is sent, and the token text goes under PARAMCONTRACTID.
    ''' </summary>
    Private Sub FillListView()
        Const CONST_METHODNAME As String = "btnFind_Click"
        Dim strParameterNames(7) As String
        Dim strParameterValues(7) As String
        Dim strResponse As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim strRecord As String

        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()

        Try
            If Me.txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSymbol.Focus()
                ' Leaving from inside Try still runs Finally, so the wait cursor is reset.
                Exit Sub
            End If

            strParameterNames(0) = ConstantsPricing.SearchConstants.PARAMSYMBOL
            strParameterValues(0) = Me.txtSymbol.Text
            strParameterNames(1) = ConstantsPricing.SearchConstants.PARAMINSTRUMENTTYPE
            strParameterValues(1) = Me.txtInstrumentName.Text
            strParameterNames(2) = ConstantsPricing.SearchConstants.PARAMEXPIRYDATE
            strParameterValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(ConstantsPricing.General.EX_NMCE_VALUE, Me.ctlExpiryDate.ExpiryDate, ConstantsGeneral.MKT_COMMODITIES_VALUE)
            strParameterNames(3) = ConstantsPricing.SearchConstants.PARAMOPTIONTYPE
            strParameterValues(3) = Me.txtOptionType.Text
            strParameterNames(4) = ConstantsPricing.SearchConstants.PARAMCONTRACTID
            strParameterValues(4) = Me.txtToken.Text

            Try
                strResponse = mobjGetDataForStock.GetDataFromServer(Constants.NMCEContractBean.SERVLET_NAME_NMCE_CONTRACTS_SEARCH, strParameterNames, strParameterValues)
            Catch e As Exception
                MessageBox.Show(e.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' A reply counts as results only when it does not start with "1" and the four
            ' characters from index 2 are not NULL in any case. For "0~null" the check finds
            ' "NULL" and the else branch shows "null".
            If strResponse.Substring(0, 1) <> "1" AndAlso strResponse.Substring(2, 4).ToUpper <> "NULL" Then
                ' Puts a header segment after the text before the first "~": the seven column
                ' names, led by their count 7. A reply "0~rowA~rowB" becomes
                ' "0~7|~NMID|NMToken|NMInstrumentType|NMSeriesCode|NMExpiryDate|NMStrikePrice|NMOptionType~rowA~rowB".
                strRecord = strResponse.Substring(0, strResponse.IndexOf("~")) & "~7|~NMID|NMToken|NMInstrumentType|NMSeriesCode|NMExpiryDate|NMStrikePrice|NMOptionType" & strResponse.Substring(strResponse.IndexOf("~"))
                lobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
                FillContractListBox(lobjRecordHelper)
                btnGetSelectedContract.Enabled = True
            Else
                ' Shows the reply from index 2 onward, skipping the status character and the
                ' character after it.
                MessageBox.Show(strResponse.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch e As Exception
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, e.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Resets only the detail tab; the search fields and the result list are kept.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' Rebuilt on every fill so the column order matches the ContractItem argument order. The Id
    ''' column has width 0, which hides it while still keeping each row's id.
    ''' </summary>
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        '--------------------------------------------------------
        'Sort the items of the list view by the column clicked
        '-------------------------------------------------------
        Const CONST_METHODNAME As String = "lstContract_ColumnClick"
        ' A new sorter is built on each click, so AltSort is False unless this click repeats the
        ' previous column.
        Dim lobjSorter As New InheritedList.InheritedList.SortClass()
        Try
            'Perform the sort with these new sort options.
            lobjSorter.column = e.Column
            'sort ascending if col already sorted else sort descending
            If mintSelectedCol = e.Column Then
                ' For example, the first click on column 2 sorts normally and stores 2, a second
                ' click sorts with AltSort and stores -1, and a third click sorts normally again.
                lobjSorter.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Assigning ListViewItemSorter makes the ListView sort its items at once, so no
            ' separate Sort call is needed.
            lstContract.ListViewItemSorter = lobjSorter

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search fields from the caller and runs the search with the find panel hidden. The
    ''' first result is then selected and its details loaded; with no results the detail tab is
    ''' cleared. A token of 0 leaves the token field blank, while 1234 is entered as "1234".
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Const CONST_METHODNAME As String = "ShowContracts"
        Try
            Me.txtSymbol.Text = pstrSymbol
            Me.txtInstrumentName.Text = pstrInstrument
            Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
            Me.txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then Me.txtToken.Text = "" Else Me.txtToken.Text = plngToken
            Me.dockmanger.HideAllContents()
            FillListView()
            ' FillListView can stop early, for example when the symbol is blank, and then the list
            ' is empty, so the count check decides between loading details and clearing them.
            If lstContract.Items.Count > 0 Then
                lstContract.Items.Item(0).Selected = True
                GetSelectedNMCEContractDetails()
            Else
                ResetAllControls()
            End If
        Catch e As Exception
            Debug.WriteLine("Error in frmContractNMCE inside " & CONST_METHODNAME, e.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractNMCE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedNMCEContractDetails()
    End Sub

    ''' <summary>
    ''' Narrows the expiry dates to the symbol and instrument just entered. The Nothing check skips
    ''' this when focus leaves the box before Load has set mobjUtilityScrip.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(ConstantsPricing.General.EX_NMCE_VALUE, ConstantsPricing.General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False)
        End If
    End Sub

End Class
