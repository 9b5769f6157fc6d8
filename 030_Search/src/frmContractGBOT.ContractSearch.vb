' Searches GBOT commodity contracts by symbol, instrument, expiry, option type and token, lists
' the matches, and loads the chosen contract's details into the controls on tapGBOTContract. Load
' must run first, because it sets mobjUtilityScrip and mobjGetDataForStock, which the search,
' reset and focus handlers use. A search goes from FillListView to the server, adds a header to
' the reply, and passes it through RecordHelper to FillContractListBox, which builds ContractItem
' rows. Choosing a row by button, double-click or Enter runs GetSelectedContractDetails. That
' stores the id in mlngGBOTContractId, then FetchAllData fetches the details into
' mobjRecordHelper, and the controls are filled from it.
Imports GUI
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Utilities.UtilityKeyEvents
Imports Constants

Partial Public Class frmContractGBOT
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Member values run from Symbol = 0 to ContractID = 4, so SIZE equals 5, the count of the
    ''' members before it.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    ''' <summary>
    ''' Gets the shared data and script helpers, then fills the unfiltered expiry dates and symbol
    ''' choices for the GBOT commodities market.
    ''' </summary>
    Private Sub frmContractGBOT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance()
        'Fetch the Expiry date records.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_GBOT_VALUE, General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_GBOT_VALUE, General.MKT_COMMODITIES_VALUE, "", "")
        btnGetSelectedContract.Enabled = False
        ' The detail controls stay disabled until GetSelectedContractDetails enables
        ' tapGBOTContract for a chosen contract.
        EnableDisableControls(tapGBOTContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "GBOTContracts Search", General.DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)
    End Sub
    ''' <summary>
    ''' Backs mlngGBOTContractId, the same field that GetSelectedContractDetails sets and
    ''' FetchAllData sends to the server.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngGBOTContractId
        End Get
        Set(ByVal value As Long)
            mlngGBOTContractId = value
        End Set
    End Property


    Private Sub InitializeComponentCustom()
        MapSpecialKeyPressEvent(Me.Controls)
    End Sub
    ''' <summary>
    ''' Clears only the detail tab and leaves the search inputs and the result list as they are.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapGBOTContract.Controls)
    End Sub
    ''' <summary>
    ''' Also empties every search input and reloads the full symbol list with blank filters. It
    ''' shows the dock contents again, undoing the HideAllContents call made by ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapGBOTContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_GBOT_VALUE, General.MKT_COMMODITIES_VALUE, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub
    ''' <summary>
    ''' Returns False in three cases: no contract id is set (zero or less), the server call throws,
    ''' or the reply is flagged as an error. On success it leaves the parsed reply in
    ''' mobjRecordHelper for the caller to read. Only the first slot of each parameter array is
    ''' used.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim lstrFetchParamsArr(3) As String
        Dim lstrFetchParamsValueArr(3) As String
        Dim lstrResult As String

        If mlngGBOTContractId <= 0 Then
            Return (False)
        End If
        Me.Cursor = Cursors.WaitCursor
        lstrFetchParamsArr(0) = GBOTContractBean.f_Id
        lstrFetchParamsValueArr(0) = CStr(mlngGBOTContractId)
        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(GBOTContractBean.SERVLET_NAME_GET_GBOT_CONTRACT_DETAILS, lstrFetchParamsArr, lstrFetchParamsValueArr, False, Nothing)
        Catch ex As Exception
            Debug.WriteLine("Error in frmContrctGBOT while FetchAllData", ex.Message)
            ResetAllControls()
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' The first character of the reply is a status flag. "1" means failure, and everything
        ' after it is the message shown to the user.
        If lstrResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(lstrResult.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)

        End If
        ' Kept in a field rather than returned, so GetSelectedContractDetails can pass it to
        ' FillConrolsWithValues.
        mobjRecordHelper = New RecordHelper(lstrResult)
        Me.Cursor = Cursors.Default
        Return (True)
    End Function
    ''' <summary>
    ''' Rows before General.ROW_DATA_START are header rows. Data rows run from ROW_DATA_START to
    ''' numberOfRecords - 1, so the loop runs only when there is at least one data row. The by-name
    ''' lookups depend on the header that FillListView inserts.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lstrContractCode, lstrExpiryDate, lngContractId, lngToken, lstrInstrumentName, _
                lstrStrikePrice, lstrOptionType As String
        Dim lintRowCount As Integer
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            ' Rebuilds the columns on every fill, so the column layout is reset along with the
            ' rows.
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                Dim llngNoOfRow As Integer = pobjRecordHelper.numberOfRecords()
                For lintRowCount = General.ROW_DATA_START To llngNoOfRow - 1
                    lngContractId = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_Id)
                    lngToken = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_Token)
                    lstrInstrumentName = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_InstrumentName)
                    lstrContractCode = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_ContractCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintRowCount, GBOTContractBean.f_OptionType)

                    lstContract.Items.Add(New ContractItem(lngContractId, lstrContractCode, _
                    lstrInstrumentName, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lngToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Debug.WriteLine("Error in frmContrctGBOT while FillContractListBox", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' Width 0 hides the Id column while the id stays with the row.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A second click on the same column sets AltSort and resets mintSelectedCol to -1. For
    ''' example, clicking column 2 three times sorts normal, then with AltSort set, then normal
    ''' again.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjsort As New InheritedList.InheritedList.SortClass
        Try
            lobjsort.column = e.Column
            If mintSelectedCol = e.Column Then
                lobjsort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a new sorter makes the ListView sort at once.
            lstContract.ListViewItemSorter = lobjsort
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractGBOT inside lstContract_ColumnClick", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Fills the search fields from the caller, with a token of 0 meaning no token filter, and runs
    ''' the search. If there are any results it selects the first row and loads its details;
    ''' otherwise it clears the detail tab.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
            ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = CStr(plngToken)
            End If
            dockmanger.HideAllContents()
            FillListView()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ShowContracts", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The symbol is required. Five parameters are filled: symbol, instrument, expiry, option type
    ''' and token. The token text goes under PARAMCONTRACTID.
    ''' </summary>
    Public Sub FillListView()
        Dim strGBOTContract As String
        Dim lobjRecordHelper As RecordHelper
        Dim lstrFetchParamsArr(7) As String
        Dim lstrFetchParamsValueArr(7) As String
        Me.Cursor = Cursors.WaitCursor
        Try

            If txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSymbol.Focus()
                Exit Sub
            End If
            lstrFetchParamsArr(0) = SearchConstants.PARAMSYMBOL
            lstrFetchParamsValueArr(0) = txtSymbol.Text

            lstrFetchParamsArr(1) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrFetchParamsValueArr(1) = txtInstrumentName.Text

            lstrFetchParamsArr(2) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry shown in the picker is converted to its long form for the GBOT
            ' commodities market before it is sent.
            lstrFetchParamsValueArr(2) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_GBOT_VALUE, ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)

            lstrFetchParamsArr(3) = SearchConstants.PARAMOPTIONTYPE
            lstrFetchParamsValueArr(3) = txtOptionType.Text

            lstrFetchParamsArr(4) = SearchConstants.PARAMCONTRACTID
            lstrFetchParamsValueArr(4) = txtToken.Text


            Try
                strGBOTContract = mobjGetDataForStock.GetDataFromServer(GBOTContractBean.SERVLET_NAME_GBOT_CONTRACTS_SEARCH, lstrFetchParamsArr, lstrFetchParamsValueArr, False, Nothing)
            Catch ex As Exception
                Debug.WriteLine("Error in FillListView in frmContractGBOT ", ex.Message)
                lstContract.Items.Clear()
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try
            ' A reply is treated as an error when its first character is "1" or characters 2 to 5
            ' read "NULL" in any case. The text from index 2 onward is shown as the message.
            If strGBOTContract.Substring(0, 1) = "1" OrElse strGBOTContract.Substring(2, 4).ToUpper = "NULL" Then
                MessageBox.Show(strGBOTContract.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim strGBOTContractData As String
                ' Inserts a seven-field header row before the first "~", giving RecordHelper the
                ' column names. For example, "0~a" becomes "0~7|~GBID|GBToken|...|MCOptionType~a".
                strGBOTContractData = strGBOTContract.Substring(0, strGBOTContract.IndexOf("~")) & _
                                "~7|~GBID|GBToken|GBInstrumentName|GBContractCode|GBExpiryDate|GBStrikePrice|MCOptionType" & _
                                strGBOTContract.Substring(strGBOTContract.IndexOf("~"))

                lobjRecordHelper = New RecordHelper(strGBOTContractData)
                ' The details button is enabled only after a search reply has been accepted.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(lobjRecordHelper)
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractGBOT in btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uses only the first selected item, cast to ContractItem, and stores its id in the shared
    ''' field. Controls are filled only if FetchAllData succeeds: values come from row
    ''' ROW_DATA_START, with names from row ROW_COLUMN_NAME of mobjRecordHelper.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Dim lobjContractItem As ContractItem
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select some contract first.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstContract.SelectedItems.Count > 0 Then
                tapGBOTContract.Enabled = True
                lobjContractItem = lstContract.SelectedItems(0)
                mlngGBOTContractId = lobjContractItem.Id
                If FetchAllData() Then
                    FillConrolsWithValues(tapGBOTContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form.
    ''' </summary>
    Private Sub frmContractGBOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' Enter on the list loads details, just like a double-click or the details button.
    ''' </summary>
    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
            GetSelectedContractDetails()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the expiry list to the typed symbol and instrument. The Nothing check covers a
    ''' LostFocus that fires before Load has set mobjUtilityScrip.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip Is Nothing = False Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_GBOT_VALUE, General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, _
                            False)
        End If
    End Sub

#Region " Windows Form Designer generated code "

#End Region


End Class
