' Implements a WinForms search screen for currency contracts on the exchange chosen by EX_USE.
' Load fills the symbol choices and expiry dates, disables the detail tab and docks the find
' panel. A search, started from Find or ShowContracts, sends the filter fields to a server
' servlet, adds a header block to the reply and fills lstContract. Choosing a row by button,
' double-click or Enter copies its id into mlngBSECurrencyContractId. FetchAllData then reads that
' id and stores the parsed reply in mobjRecordHelper, which is used to fill the detail tab. Load
' must run first because it sets mobjUtilityScrip and mobjUtilityEMS, which later calls use.
Imports InheritedList.InheritedList
Imports System.Windows.Forms
Imports Constants
Imports Constants.General
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents
Imports GUI

Partial Public Class frmContractBSECurrency
    Inherits GUI.cmpForm

#Region "Enums"
    ''' <summary>
    ''' Each member is the slot index of one search filter in the field and value arrays built by
    ''' FillListView, so the two arrays stay aligned. SIZE equals the number of filters, five.
    ''' </summary>
    Public Enum FetchParameters
        Symbol          '0
        InstrumentType  '1
        ExpiryDate      '2
        OptionType      '3
        ContractID      '4
        SIZE
    End Enum
#End Region

#Region "Declarations"

#End Region

#Region "Initialize Components , Events related to form Load"


    ''' <summary>
    ''' The helper instances are taken first because every later statement here depends on them,
    ''' including the expiry list and the symbol choices for the currency market.
    ''' </summary>
    Private Sub frmContractBSECurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lstrBSECurrencyExchange As String
        Me.mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance
        mobjUtilityEMS = UtilityEMS.GetInstance
        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(EX_USE), MKT_CURRENCY_VALUE)

        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(mobjUtilityEMS.GetExchangeId(EX_USE)), CInt(MKT_CURRENCY_VALUE), "", "")

        ' The detail tab and the fetch button stay disabled until a list row is chosen.
        ' GetSelectedBSECurrencyContractDetails then re-enables the tab.
        EnableDisableControls(Me.tabBSECurrencyContract.Controls, False)
        Me.btnGetSelectedContract.Enabled = False

        lstrBSECurrencyExchange = ""

        lstrBSECurrencyExchange = mobjUtilityEMS.GetExchangeString(mobjUtilityEMS.GetExchangeId(EX_USE))
        Me.tabBSECurrencyContract.Text = lstrBSECurrencyExchange & " Currency Contract "

        ' The upper-cased exchange name becomes the caption of the find panel, which is docked
        ' over pnlAllControls through dockmanger.
        ShowDockableMsgPnl(Me, Me.pnlFindContract, lstrBSECurrencyExchange.ToUpper + " Currency Contract", DISPLAY_PANEL_FIND, Me.pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Reads and writes the same field that FetchAllData uses as its key. Setting the value does
    ''' not fetch anything by itself.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngBSECurrencyContractId
        End Get
        Set(ByVal Value As Long)
            mlngBSECurrencyContractId = Value
        End Set
    End Property


    Private Sub InitializeComponentCustom()

        Me.txtBCCToken.Tag = NUMERIC_TAG
        Me.txtBCCMarketLot.Tag = NUMERIC_TAG
        Me.txtBCCTickSize.Tag = NUMERIC_TAG

        MapSpecialKeyPressEvent(Me.Controls)

    End Sub


    ''' <summary>
    ''' The box is checked only when the trimmed text is exactly "1" or "Y". Empty text, "0", "N"
    ''' and lower-case "y" all clear it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)

        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If

    End Sub


    ''' <summary>
    ''' Clears only the detail tab; the search inputs and the list keep their contents.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(Me.tabBSECurrencyContract.Controls)
    End Sub

    ''' <summary>
    ''' Also clears the search filters and reloads every symbol using empty filters. It then shows
    ''' all docked contents again, which undoes the HideAllContents call in ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(Me.tabBSECurrencyContract.Controls)
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(mobjUtilityEMS.GetExchangeId(EX_USE)), CInt(MKT_CURRENCY_VALUE), "", "")
        Me.txtInstrumentName.Text = ""
        Me.txtToken.Text = ""
        Me.txtOptionType.Text = ""
        Me.ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()
    End Sub


    ''' <summary>
    ''' Returns False without calling the server when no id above zero is set. The request holds
    ''' only the id, in slot 0. A reply starting with "1" is an error: for example, "1No record"
    ''' shows "No record". Any other reply is parsed into mobjRecordHelper for the caller to read.
    ''' </summary>
    Private Function FetchAllData() As Boolean

        Dim asFetchResultFields(3) As String
        Dim asFetchResultValues(3) As String
        Dim lstrData As String

        If mlngBSECurrencyContractId <= 0 Then Return False
        Cursor = Cursors.WaitCursor

        asFetchResultFields(0) = BSECurrencyContractBean.f_Id
        asFetchResultValues(0) = CStr(mlngBSECurrencyContractId)

        Try
            lstrData = mobjGetDataForStock.GetDataFromServer(BSECurrencyContractBean.SERVLET_NAME_GET_BSE_Currency_CONTRACT_DETAILS, asFetchResultFields, asFetchResultValues, False, Nothing)
        Catch ex As Exception
            Cursor = Cursors.Default
            Debug.WriteLine("Error in frmContractBSECurrency inside FetchAllData", ex.Message)
            ResetAllControls()
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally restores the cursor even when the Catch returns early.
            Cursor = Cursors.Default
        End Try

        If lstrData.Substring(0, 1) = "1" Then
            Cursor = Cursors.Default
            MessageBox.Show(lstrData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        End If

        Cursor = Cursors.Default
        Return True

    End Function


    ''' <summary>
    ''' The columns are rebuilt on every call. Rows are read from ROW_DATA_START onward, and fields
    ''' are looked up by name, so the header block added in FillListView must be present.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lintCount As Integer
        Dim lstrId As String
        Dim lstrInstrument As String
        Dim lstrExpiryDate As String
        Dim lstrStrikePrice As String
        Dim lstrOptionType As String
        Dim lstrToken As String
        Dim lstrSeries As String

        Dim lintNumberOfRecords As Integer

        Me.lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()

        Try

            FillUserHeader()


            ' The strict comparison means the loop runs only when at least one record exists past
            ' ROW_DATA_START; otherwise the list is left with headers and no rows.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                lintNumberOfRecords = pobjRecordHelper.numberOfRecords
                For lintCount = ROW_DATA_START To lintNumberOfRecords - 1

                    lstrId = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_Token)
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_InstrumentType)
                    lstrSeries = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_SeriesCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintCount, BSECurrencyContractBean.f_OptionStyle)

                    Me.lstContract.Items.Add(New ContractItem(lstrId, lstrSeries, lstrInstrument, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))

                Next lintCount
            End If
            Me.lstContract.ResumeLayout()
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractBSECurrency inside FillContractListBox", ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected item is used, and its string Id is converted with CLng. The detail
    ''' controls are filled only when the fetch succeeds, using ROW_COLUMN_NAME as the header row
    ''' and ROW_DATA_START as the data row of the fetched record.
    ''' </summary>
    Private Sub GetSelectedBSECurrencyContractDetails()
        Try
            Dim lobjListItem As ContractItem
            If Me.lstContract.SelectedItems.Count > 0 Then
                Me.tabBSECurrencyContract.Enabled = True
                lobjListItem = CType(Me.lstContract.SelectedItems(0), ContractItem)
                Me.mlngBSECurrencyContractId = CLng(lobjListItem.Id)
                If FetchAllData() Then
                    FillConrolsWithValues(Me.tabBSECurrencyContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractBSECurrency inside btnGetSelectedContract_Click", ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedBSECurrencyContractDetails()
    End Sub

#End Region

#Region "Control Events"

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' The list is cleared before validation. Because of that, a search with an empty symbol leaves
    ''' the list empty, and the Finally still resets the cursor after the Exit Sub.
    ''' </summary>
    Private Sub FillListView()
        Dim lstrData As String
        Dim asFetchResultFields(7) As String
        Dim asFetchResultValues(7) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrModifiedData As String

        Cursor = Cursors.WaitCursor
        Me.lstContract.Items.Clear()
        Try


            If Me.txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSymbol.Focus()
                Exit Sub
            End If

            asFetchResultFields(CInt(FetchParameters.Symbol)) = SearchConstants.PARAMSYMBOL
            asFetchResultValues(CInt(FetchParameters.Symbol)) = Me.txtSymbol.Text

            asFetchResultFields(CInt(FetchParameters.InstrumentType)) = SearchConstants.PARAMINSTRUMENTTYPE
            asFetchResultValues(CInt(FetchParameters.InstrumentType)) = Me.txtInstrumentName.Text

            asFetchResultFields(CInt(FetchParameters.ExpiryDate)) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry chosen in ctlExpiryDate is converted to the long form before it is sent.
            ' The token box is sent in the contract-id slot.
            asFetchResultValues(CInt(FetchParameters.ExpiryDate)) = mobjUtilityScrip.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(EX_USE)), Me.ctlExpiryDate.ExpiryDate, "")

            asFetchResultFields(CInt(FetchParameters.OptionType)) = SearchConstants.PARAMOPTIONTYPE
            asFetchResultValues(CInt(FetchParameters.OptionType)) = Me.txtOptionType.Text

            asFetchResultFields(CInt(FetchParameters.ContractID)) = SearchConstants.PARAMCONTRACTID
            asFetchResultValues(CInt(FetchParameters.ContractID)) = txtToken.Text

            Try
                lstrData = Me.mobjGetDataForStock.GetDataFromServer(BSECurrencyContractBean.SERVLET_NAME_BSE_CURRENCY_CONTRACTS_SEARCH, asFetchResultFields, asFetchResultValues, False, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' The reply is treated as a success when its first character is not "1" and its
            ' characters at positions 2 to 5 do not spell NULL in any case. Otherwise the text
            ' from position 2 onward is shown as the error message.
            If lstrData.Substring(0, 1) <> "1" AndAlso lstrData.Substring(2, 4).ToUpper <> "NULL" Then

                'modified data structure for dislpaying the total record in fillcontract method
                lstrModifiedData = lstrData.Substring(0, lstrData.IndexOf("~")) & "~7|~BCCID|BCCToken|BCCInstrumentType|BCCSeriesCode|BCCExpiryDate|BCCStrikePrice|BCCOptionType" & lstrData.Substring(lstrData.IndexOf("~"))
                ' The reply is split at its first "~", and a block declaring seven columns named
                ' BCCID through BCCOptionType is inserted there. For example, "A~B" becomes
                ' "A~7|~BCCID|…|BCCOptionType~B". This lets getFieldByName resolve the names used
                ' in FillContractListBox.
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrModifiedData)

                Me.FillContractListBox(lobjRecordHelper)
                ' The fetch button is enabled only after a successful search has filled the list.
                Me.btnGetSelectedContract.Enabled = True
            Else
                MessageBox.Show(lstrData.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractBSECurrency inside  btnFind_Click", ex.Message)

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' Seven columns are added to match the seven values given to each ContractItem. The Id column
    ''' has width 0, so the id is kept in the item but not shown.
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
    ''' Clicking the same column twice in a row sets AltSort and resets mintSelectedCol to -1. For
    ''' example, clicks on column 2 sort it normally, then with AltSort, then normally again.
    ''' Assigning a new sorter makes the list re-sort.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSortClass As New InheritedList.InheritedList.SortClass
        Dim lintColumnNo As Integer

        Try
            lobjSortClass.column = e.Column
            lintColumnNo = e.Column

            If mintSelectedCol = lintColumnNo Then
                lobjSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = lintColumnNo
            End If

            Me.lstContract.ListViewItemSorter = lobjSortClass

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractBSECurrency inside lstContract_ColumnClick", ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Fills the search fields from the caller and hides the docked panel before searching. A token
    ''' of 0 means no token filter, so the box is left blank.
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
                Me.txtToken.Text = CStr(plngToken)
            End If

            Me.dockmanger.HideAllContents()

            FillListView()
            ' After the search, the first row is selected and its details are loaded. When the
            ' search returns no rows, the detail tab is cleared.
            If Me.lstContract.Items.Count > 0 Then
                Me.lstContract.Items(0).Selected = True
                GetSelectedBSECurrencyContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractBSECurrency inside ShowContracts", ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractBSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form from any control that passes the key to the form.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedBSECurrencyContractDetails()
    End Sub

    ''' <summary>
    ''' Enter inside the list is routed through PressedOnEnterInList with the fetch button.
    ''' Returning True marks the key as handled, so the default dialog handling is skipped.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If PressedOnEnterInList(keyData, lstContract, btnGetSelectedContract) Then Return True
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub txtSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The check skips the refresh if focus leaves the box before Load has set the helpers.
        ' Otherwise the expiry list is reloaded, filtered by the current symbol and instrument.
        If Not mobjUtilityScrip Is Nothing Then
            Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(mobjUtilityEMS.GetExchangeId(EX_USE)), CInt(MKT_CURRENCY_VALUE), Me.txtSymbol.Text, Me.txtInstrumentName.Text, False)
        End If
    End Sub

#End Region

End Class
