' Lets the user search BSE derivative contracts by symbol, instrument, expiry, option type and
' token, list the matches, and load one match's full details into the contract tab. Load gets the
' shared script, exchange and server helpers and fills the symbol and expiry choices. A search
' goes btnFind or ShowContracts, then FillListView, the server search, RecordHelper, and
' FillContractListBox. A detail load goes from the list selection (button, double-click or
' ShowContracts) to GetSelectedBSEContractDetails and FetchAllData, which share mlngBSEContractId
' and mobjRecordHelper. FetchAllData must store mobjRecordHelper before the tab controls are
' filled from it.
Option Strict Off
Option Explicit On
Imports RecordSplitter
Imports System.Windows.Forms
Imports Constants
Imports Utilities.UtilitiesHelper
Imports DataForStocks.GetDataForStocks
Imports GUI
Imports Utilities

Public Class frmContractBSE

    ''' <summary>
    ''' InitializeComponent must run first so the text boxes exist before InitializeComponentCustom
    ''' sets their validation tags and maps key events across Me.Controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponentCustom()
    End Sub

#Region " User Defined "
    ''' <summary>
    ''' Holds the parsed detail response from the most recent successful FetchAllData;
    ''' FillConrolsWithValues reads the tab values from it.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Id of the contract whose details FetchAllData requests; it is set from the selected list
    ''' item or through the Id property, and a value of zero or less makes FetchAllData return False
    ''' without a server call.
    ''' </summary>
    Private mlngBSEContractId As Long
    ''' <summary>
    ''' Last clicked list column, used to alternate the sort order; it is reset to -1 after a
    ''' repeated click.
    ''' </summary>
    Private mintSelectedCol As Integer

    ''' <summary>
    ''' These three helpers are obtained in Load, so members that use them before Load has run would
    ''' find Nothing; txtSymbol_LostFocus checks for this.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As UtilityScript
    Private mobjUtilityEMS As UtilityEMS

    ''' <summary>
    ''' Slot positions in the parameter arrays sent to the server, 0 to 4 in this order, with SIZE
    ''' equal to 5.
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
    ''' At load the expiry list holds every BSE derivative expiry date; txtSymbol_LostFocus later
    ''' narrows it to the typed symbol and instrument.
    ''' </summary>
    Private Sub frmBSEContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strExchange As String
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance 'For Script related information
        mobjUtilityEMS = UtilityEMS.GetInstance() ' For Exchange related information


        'Populate all the Expiry Dates for the Default 
        'series type on page load
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_BSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)


        'Populate all the Script Symbols for the BSE Exchange with Derivative segment
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(Constants.General.EX_BSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), "", "")

        'Disable the Data in All the controls
        modGeneric.EnableDisableControls(tapBSEContract.Controls, False)
        ' Stays disabled until a search succeeds, so no detail fetch can run before the list has
        ' items.
        btnGetSelectedContract.Enabled = False
        'Get Linked Physical Contract Exchange ID
        strExchange = ""
        ' The exchange display string is used both in the tab caption and in the title of the
        ' dockable search panel.
        strExchange = mobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
        'Change the Caption for the Physical Contract Tab
        tapBSEContract.Text = strExchange & " Contracts"

        'Call the Procedure for Showing the Message Text

        modGeneric.ShowDockableMsgPnl(Me, pnlFindContract, strExchange & " Contract Search", _
             Constants.General.DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)

    End Sub
#End Region
#Region "Properties"

    ''' <summary>
    ''' Setting Id only stores the value; details are fetched later by FetchAllData.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngBSEContractId
        End Get

        Set(ByVal Value As Long)
            mlngBSEContractId = Value
        End Set
    End Property

#End Region

#Region "Custom Code"
    Private Sub InitializeComponentCustom()

        'For Validations
        txtBCNToken.Tag = Constants.General.NUMERIC_TAG
        txtBCNMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtBCNTickSize.Tag = Constants.General.NUMERIC_TAG

        'Set Special Key event for all the controls.
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Only "1" or "Y" after trimming checks the box; anything else, including "y", "0" or an empty
    ''' string, unchecks it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)

        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    'Reset all controls to the default value.
    Private Sub ResetAllControls()

        ' Clears every control on the contract tab, the same set that
        ' GetSelectedBSEContractDetails fills.
        ResetControls(tapBSEContract.Controls)

    End Sub
#End Region


    '******************************************************************************************
    'To retrieve the data from Database and check the data for errors
    '******************************************************************************************
    Private Function FetchAllData() As Boolean

        ' Returns True only when the server answered without the "1" no-records code and
        ' mobjRecordHelper now holds the response; any other outcome returns False.
        Dim strServerData As String
        ' Four slots are declared, but only slot 0 is filled here, with the contract id.
        Dim aryServerFields(3) As String
        Dim aryServerValues(3) As String

        'For Physical Contracts
        If mlngBSEContractId <= 0 Then
            ' An unset or invalid id never reaches the server.
            Return False
        Else
            'Show cursor
            Me.Cursor = Cursors.WaitCursor

            aryServerFields(FetchParameters.Symbol) = Constants.BSEContractBean.f_Id
            aryServerValues(FetchParameters.Symbol) = CStr(mlngBSEContractId)

            Try
                ' A thrown call resets the controls and shows the error, so stale details from an
                ' earlier contract are not left on screen.
                strServerData = mobjGetDataForStock.GetDataFromServer(Constants.BSEContractBean.SERVLET_NAME_GET_BSE_CONTRACT_DETAILS, aryServerFields, aryServerValues, False, Nothing)
            Catch exp As Exception
                Me.Cursor = Cursors.Default
                Debug.WriteLine("Error in frmContractBSE inside FetchAllData", exp.Message)
                ResetAllControls()
                MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                ' Runs on both paths; the Catch also restores the cursor before its message box so
                ' the box is not shown under the wait cursor.
                Me.Cursor = Cursors.Default
            End Try

            'ReturnCode of 1 shows the success of the 
            'query with no records found, so by pass it
            If strServerData.Substring(0, 1) = "1" Then
                ' A leading "1" means the query found no records; the text after that first
                ' character is shown to the user as the message.
                Me.Cursor = Cursors.Default
                MessageBox.Show(strServerData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                'Create the Object of the RecordHelper 
                mobjRecordHelper = New RecordHelper(strServerData)
            End If

            Me.Cursor = Cursors.Default
            Return True

        End If
    End Function

#Region " Fetching and Showing Processing for Contract search "
    'Contract Code
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)


        'Prevents Drawing of List
        lstContract.SuspendLayout()

        lstContract.Items.Clear()

        ' Clears and refills the list from a search RecordHelper; rows before ROW_DATA_START are
        ' header rows, so they are skipped.
        Dim lngCntr As Integer
        Dim lngNoRecs As Integer
        Dim strSeriesId As String
        Dim strExpiryDate As String
        Dim strInstrType As String
        Dim strToken As String
        Dim strSeriesCode As String
        Dim strStrikePrice As String
        Dim strOptStyle As String
        Dim lvwItm As ContractItem

        Try

            ' Columns are rebuilt on every fill. The Id column has width 0, so the id travels with
            ' each item without being seen.
            FillUserHeader()
            ' A response holding only header rows adds no items, but the columns are still
            ' rebuilt.
            If (pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START) Then
                lngNoRecs = pobjRecordHelper.numberOfRecords

                For lngCntr = Constants.General.ROW_DATA_START To lngNoRecs - 1

                    ' Fields are read by column name, so they resolve through the header
                    ' FillListView spliced into the response, not through column order.
                    strSeriesId = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_Token)

                    strInstrType = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_InstrumentType)
                    strSeriesCode = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_StrikePrice)
                    strOptStyle = pobjRecordHelper.getFieldByName(lngCntr, Constants.BSEContractBean.f_OptionStyle)

                    ' Argument order matches the header columns: id, then series code under
                    ' Symbol, instrument, expiry, strike, option style and token.
                    lvwItm = New modGeneric.ContractItem(strSeriesId, strSeriesCode, strInstrType, _
                                strExpiryDate, strStrikePrice, strOptStyle, strToken)

                    'Add a record in Listview when the records are found 
                    lstContract.Items.Add(lvwItm)

                Next

            End If

            'shows the listview's newly drawn items
            lstContract.ResumeLayout()

        Catch excp As Exception

            ' Errors are only logged; the list keeps whatever items were added before the failure.
            Debug.WriteLine("Error in frmContractBSE inside FillContractListBox", excp.Message)
        Finally
            'Hide Cursor
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    'Fetch Contract Code
    Private Sub GetSelectedBSEContractDetails()


        Try
            ' Without a selection nothing is fetched and the tab keeps its current values.
            If lstContract.SelectedItems.Count > 0 Then
                Dim lvwItm As modGeneric.ContractItem

                'show and enable all the controls of the Tab PhysicalContract
                tapBSEContract.Enabled = True

                lvwItm = CType(lstContract.SelectedItems(0), modGeneric.ContractItem)
                ' The hidden id from the item is stored before FetchAllData, which reads
                ' mlngBSEContractId rather than taking a parameter.
                mlngBSEContractId = CLng(lvwItm.Id)

                If FetchAllData() Then
                    'Fill all the controls with Values
                    modGeneric.FillConrolsWithValues(tapBSEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                Else
                    ' On failure the controls are left as FetchAllData left them; it resets them
                    ' only when the server call throws.
                    Exit Try
                End If

            End If

        Catch excp As Exception
            Debug.WriteLine("Error in frmContractBSE inside btnGetSelectedContract_Click", excp.Message)
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        'will get the selected record details of Physical Contract
        GetSelectedBSEContractDetails()

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()

    End Sub


    Private Sub FillListView()
        Dim strResponse As String
        Dim pobjRecordHelper As RecordHelper
        ' Eight slots are declared; only indices 0 to 4 from FetchParameters are filled.
        Dim aryServerFields(7) As String
        Dim aryServerValues(7) As String
        Me.Cursor = Cursors.WaitCursor

        'clean the listview
        lstContract.Items.Clear()
        Try
            If txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSymbol.Focus()
            Else
                aryServerFields(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
                aryServerValues(FetchParameters.Symbol) = txtSymbol.Text

                aryServerFields(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
                aryServerValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

                'Fetch LongExpiryDate format for display on application
                aryServerFields(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
                ' The selected expiry is converted by the script helper to the long format before
                ' it is sent.
                aryServerValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(CInt(Constants.General.EX_BSE_VALUE), ctlExpiryDate.ExpiryDate, "")

                aryServerFields(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
                aryServerValues(FetchParameters.OptionType) = txtOptionType.Text

                aryServerFields(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
                aryServerValues(FetchParameters.ContractID) = txtToken.Text
                ' A failed server call shows its message here; strResponse then stays Nothing, and
                ' the check below raises, which the outer Catch logs.
                Try
                    'For BSE Contract
                    strResponse = mobjGetDataForStock.GetDataFromServer(Constants.BSEContractBean.SERVLET_NAME_BSE_CONTRACTS_SEARCH, aryServerFields, aryServerValues, False, Nothing)

                Catch excp As Exception
                    MessageBox.Show(excp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                'ReturnCode of 1 shows some error in the query
                If strResponse.Substring(0, 1) <> "1" AndAlso strResponse.Substring(2, 4).ToUpper <> "NULL" Then
                    'append the Physical Contract Field Column names for efficient Indexing as it returns only the 
                    'four only four column data
                    Dim Str As String
                    ' The search response carries no column names, so a count-and-names segment is
                    ' spliced in after the first "~"; for example "0~R1~R2" becomes
                    ' "0~7|~BCNID|...|BCNOptionType~R1~R2", which lets getFieldByName find each
                    ' column by name.
                    Str = strResponse.Substring(0, strResponse.IndexOf("~")) + "~7|~BCNID|BCNToken|BCNInstrumentType|BCNSeriesCode|BCNExpiryDate|BCNStrikePrice|BCNOptionType" + strResponse.Substring(strResponse.IndexOf("~"))
                    'Create a RecordHelper for Physical Contracts
                    pobjRecordHelper = New RecordHelper(Str)
                    'Fill the Data into the List from base class
                    'Fill all the Rows
                    FillContractListBox(pobjRecordHelper)
                    ' Enabled only after a successful parse and fill, so Get Selected always works
                    ' on a populated list.
                    btnGetSelectedContract.Enabled = True

                Else
                    ' Reached for a leading "1" or for "NULL" in characters 2 to 5; for example
                    ' "0~NULL" shows "NULL", the text from index 2 onward.
                    MessageBox.Show(strResponse.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        Catch excp As Exception
            Debug.WriteLine("Error in frmContractBSE inside btnFind_Click", excp.Message)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    'Clear All the Textboxes
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click

        ResetAllControls()

    End Sub

    Private Sub FillUserHeader()
        ' Column order must match the ContractItem constructor arguments used in
        ' FillContractListBox.
        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

#End Region

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        ' A fresh sorter is built on every click, so a repeated click sorts in the default order
        ' unless AltSort is set below.
        Dim ascendingSort As New InheritedList.InheritedList.SortClass
        Try
            ascendingSort.column = e.Column
            'reverse the flag if clicked on same column
            If mintSelectedCol = e.Column Then
                ' Clicking column 2 gives the default order and stores 2; clicking it again sets
                ' AltSort and stores -1; a third click sees -1 and returns to the default order.
                ascendingSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning the sorter makes the ListView re-sort its items immediately.
            lstContract.ListViewItemSorter = ascendingSort
        Catch excp As Exception
            Debug.WriteLine("Error in frmContractBSE inside lstContract_ColumnClick", excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Lets other screens open this form already filtered: it fills the search fields, runs the
    ''' search and, if anything matches, loads the first row's details.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter, so the box is left blank.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                ' Option Strict Off allows the Long token to be assigned to Text without an
                ' explicit conversion.
                txtToken.Text = plngToken
            End If
            ' Runs synchronously, so the item count checked next reflects this search.
            FillListView()
            'if the count is greator than o then i.e. if any value is returned
            If lstContract.Items.Count > 0 Then
                ' The search panel is hidden and the first row is selected, because
                ' GetSelectedBSEContractDetails reads SelectedItems(0).
                Me.dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True
                'Call the Procedure for Adding the Contract Code to the List
                GetSelectedBSEContractDetails()
            Else
                ' No match leaves the tab empty, so no details from an earlier contract remain.
                ResetAllControls()
            End If
        Catch excp As Exception
            Debug.WriteLine("Error in frmContractBSE inside ShowContracts", excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractBSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form from any control that passes the key through to the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedBSEContractDetails()
    End Sub
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' Guards against the event firing before Load has assigned the helper.
        If Not mobjUtilityScrip Is Nothing Then
            ' Narrows the expiry choices to the typed symbol and instrument, unlike Load, which
            ' loaded every expiry for the segment.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(Constants.General.EX_BSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), txtSymbol.Text, txtInstrumentName.Text, False)
        End If
    End Sub
End Class
