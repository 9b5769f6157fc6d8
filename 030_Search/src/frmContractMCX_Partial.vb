' Searches MCX commodity contracts by symbol, instrument, expiry, option type and token, lists the
' matches, and loads the chosen contract's full record into the controls of the tapMCXContract
' tab. Load gets the data and script helpers, fills the symbol choices and expiry list, and
' disables the detail controls until a contract is picked. FillListView sends the criteria to the
' search servlet and adds a column-name header to the reply, and FillContractListBox turns each
' record into a ContractItem row. GetSelectedContractDetails stores the selected row's Id in
' mlngMCXContractId, FetchAllData fetches that contract into mobjRecordHelper, and
' FillConrolsWithValues copies it into the tab. ShowContracts runs the whole chain from outside
' with given criteria.
Imports RecordSplitter
Imports GUI
Imports Constants
Imports Constants.AllOrdersConstants
Imports DataForStocks
Imports Utilities
Imports Utilities.CWrite
Imports Utilities.CRead
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents

Partial Public Class frmContractMCX
	Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

#End Region


	''' <summary>
	''' Members follow the order of criteria slots 0 to 4 filled in FillListView, and SIZE takes the
	''' value 5, the count of those slots.
	''' </summary>
	Enum FetchParameters
		Symbol
		InstrumentType
		ExpiryDate

		'sep elements
		OptionType
		ContractID
		SIZE
	End Enum

	Private Sub frmContractMCX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Both helpers must be assigned before any other step here, because every later call and
		' txtSymbol_LostFocus read mobjUtilityScrip.
		Me.mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
		mobjUtilityScrip = UtilityScript.GetInstance

		Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE)

		Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE)

		' Stays disabled until a search succeeds in FillListView, so Enter in the list cannot
		' trigger a details fetch before that, since PerformClick does nothing on a disabled
		' button.
		btnGetSelectedContract.Enabled = False

		' The detail controls stay read-only until GetSelectedContractDetails enables the tab for
		' a chosen contract.
		modGeneric.EnableDisableControls(tapMCXContract.Controls, False)

		modGeneric.ShowDockableMsgPnl(Me, pnlFindContract, "MCXContracts Search", General.DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)

	End Sub

	''' <summary>
	''' Exposes the contract id that GetSelectedContractDetails sets and FetchAllData reads, and
	''' FetchAllData refuses any value of zero or below.
	''' </summary>
	Public Property Id() As Long
		Get
			Return Me.mlngMCXContractId
		End Get
		Set(ByVal Value As Long)
			Me.mlngMCXContractId = Value
		End Set
	End Property


	Private Sub InitializeComponentCustom()
		MapSpecialKeyPressEvent(Me.Controls)
	End Sub

	Private Sub ResetAllControls()
		modGeneric.ResetControls(tapMCXContract.Controls)

	End Sub

	''' <summary>
	''' Clears every criterion, reloads the symbol choices and shows the docked contents again,
	''' undoing the HideAllContents done by ShowContracts.
	''' </summary>
	Public Sub ResetSearchPanel()

		ResetControls(tapMCXContract.Controls)
		Me.txtSymbol.Text = ""

		Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE)

		Me.txtInstrumentName.Text = ""
		Me.txtOptionType.Text = ""
		Me.txtToken.Text = ""
		Me.ctlExpiryDate.Text = ""

		Me.dockmanger.ShowAllContents()


	End Sub

	''' <summary>
	''' Asks the details servlet for one contract, sending only its id in slot 0, and on success
	''' keeps the parsed reply in mobjRecordHelper for GetSelectedContractDetails to read, returning
	''' True.
	''' </summary>
	Private Function FetchAllData() As Boolean
		Dim pstrData As String
		Dim larrStrFieldNames(3) As String
		Dim larrStrFieldValues(3) As String
		If (mlngMCXContractId <= 0) Then Return False

		Me.Cursor = Cursors.WaitCursor

		larrStrFieldNames(0) = MCXContractBean.f_Id
		larrStrFieldValues(0) = mlngMCXContractId & ""

		Try

			pstrData = mobjGetDataForStock.GetDataFromServer(MCXContractBean.SERVLET_NAME_GET_MCX_CONTRACT_DETAILS, larrStrFieldNames, larrStrFieldValues, False, Nothing)

		Catch ex As Exception
			Debug.WriteLine("Error in frmContractMCX inside FetchAllData", ex.Message)
			ResetAllControls()
			MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		Finally
			Me.Cursor = Cursors.Default
		End Try


		' A reply whose first character is "1" is an error, and the text after it is the message
		' shown, so "1xyz" shows "xyz" and returns False.
		If (pstrData.Substring(0, 1) = "1") Then
			Me.Cursor = Cursors.Default
			MessageBox.Show(pstrData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		Else
			mobjRecordHelper = New RecordHelper(pstrData)
			Me.Cursor = Cursors.Default
			Return True
		End If

	End Function

	''' <summary>
	''' Rebuilds the list from pobjRecordHelper, reading rows ROW_DATA_START through numberOfRecords
	''' - 1 by field name, and when there are no rows past ROW_DATA_START only the column header is
	''' shown.
	''' </summary>
	Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
		Dim ContractId As String
		Dim ContractCode As String
		Dim InstrumentName As String
		Dim ExpiryDate As String
		Dim StrikePrice As String
		Dim OptionType As String
		Dim Token As String
		Dim intCounter As Integer
		Dim intNoOfRows As Integer

		' Layout is paused while the items are cleared and added, then resumed after the loop.
		Me.lstContract.SuspendLayout()
		Me.lstContract.Items.Clear()

		Try
			Me.FillUserHeader()


			If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
				intNoOfRows = pobjRecordHelper.numberOfRecords
				For intCounter = General.ROW_DATA_START To intNoOfRows - 1


					ContractId = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_Id)
					Token = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_Token)
					InstrumentName = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_InstrumentName)
					ContractCode = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_ContractCode)
					ExpiryDate = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_ExpiryDate)
					StrikePrice = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_StrikePrice)
					OptionType = pobjRecordHelper.getFieldByName(intCounter, MCXContractBean.f_OptionType)

					'populate the listview with the filled data
					Me.lstContract.Items.Add(New ContractItem(ContractId, ContractCode, InstrumentName, ExpiryDate, StrikePrice, OptionType, Token))
				Next
			End If
			Me.lstContract.ResumeLayout()

		Catch ex As Exception
			Debug.WriteLine("Error in frmContractMCX inside FillContractListBox", ex.Message)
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
		'updates the header of the listview

		Me.lstContract.Columns.Clear()
		' Width 0 keeps the contract id in each row without showing it.
		Me.lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
		Me.lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
		Me.lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
		Me.lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
		Me.lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
		Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
		Me.lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

	End Sub

	''' <summary>
	''' Clicking the same column twice in a row sets AltSort and sets mintSelectedCol to -1, so
	''' clicks on column 2 sort normal, alternate, then normal again, while a click on another
	''' column always starts with a normal sort.
	''' </summary>
	Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lstContract.ColumnClick
		'sort according to one column and then an alternate sort on the same column
		'the member mintSelectedCol stores the clicked column index
		Dim objSortClass As New InheritedList.InheritedList.SortClass
		Try
			objSortClass.column = e.Column

			If mintSelectedCol = e.Column Then
				'alternate sort
				objSortClass.AltSort = True
				'reset
				mintSelectedCol = -1
			Else
				'first time normal sort
				mintSelectedCol = e.Column
			End If

			lstContract.ListViewItemSorter = objSortClass

		Catch excp As Exception
			Debug.WriteLine("Error in frmContractMCX inside lstContract_ColumnClick", excp.Message)

		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Lets another form fill the criteria and run the search, and a token of 0 means no token
	''' filter, so the box is left blank.
	''' </summary>
	Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

		Try
			'set all the search criteria for MCX contracts search
			'and then click the find button
			Me.txtSymbol.Text = pstrSymbol
			Me.txtInstrumentName.Text = pstrInstrument
			Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
			Me.txtOptionType.Text = pstrOptionType
			If (plngToken = 0) Then
				Me.txtToken.Text = ""
			Else
				Me.txtToken.Text = plngToken
			End If
			' The docked contents are hidden for this programmatic search, and ResetSearchPanel
			' shows them again.
			Me.dockmanger.HideAllContents()

			FillListView()
			' The first match is selected and its details loaded at once, and when nothing matches
			' the detail controls are cleared.
			If lstContract.Items.Count > 0 Then
				Me.lstContract.Items(0).Selected = True
				GetSelectedContractDetails()

			Else
				ResetAllControls()
			End If

		Catch ex As Exception
			Debug.WriteLine("Error in frmContractMCX inside ShowContracts", ex.Message)
		Finally
			Me.Cursor = Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' Sends the five criteria in slots 0 to 4 to the search servlet, and the symbol is the one
	''' required field.
	''' </summary>
	Public Sub FillListView()
		Dim strReply As String
		Dim pobjRecordHelper As RecordHelper
		Dim tempSearchString As String

		Dim larrStrFieldNames(7) As String
		Dim larrStrFieldValues(7) As String


		Me.Cursor = Cursors.WaitCursor

		Try


			If (Me.txtSymbol.Text = "") Then
				MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.txtSymbol.Focus()
				Exit Sub
			End If


			larrStrFieldNames(0) = SearchConstants.PARAMSYMBOL
			larrStrFieldValues(0) = Me.txtSymbol.Text

			larrStrFieldNames(1) = SearchConstants.PARAMINSTRUMENTTYPE
			larrStrFieldValues(1) = Me.txtInstrumentName.Text


			larrStrFieldNames(2) = SearchConstants.PARAMEXPIRYDATE

			' The expiry chosen in the control is converted by the script helper to the form sent
			' to the server, using the MCX exchange and commodities market values.
			larrStrFieldValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(CInt(General.EX_MCX_VALUE), Me.ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)

			larrStrFieldNames(3) = SearchConstants.PARAMOPTIONTYPE
			larrStrFieldValues(3) = Me.txtOptionType.Text

			larrStrFieldNames(4) = SearchConstants.PARAMCONTRACTID
			larrStrFieldValues(4) = Me.txtToken.Text



			' If the call throws, the error is shown to the user and the search ends here.
			Try

				strReply = mobjGetDataForStock.GetDataFromServer(MCXContractBean.SERVLET_NAME_MCX_CONTRACTS_SEARCH, larrStrFieldNames, larrStrFieldValues, False, Nothing)

			Catch ex As Exception
				Debug.WriteLine("Error in frmContractMCX inside btnFind_Click", ex.Message)
				lstContract.Items.Clear()
				MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			Finally
				Me.Cursor = Cursors.Default
			End Try

			' The reply is taken as data only when it does not start with "1" and the four
			' characters from position 2 are not "NULL" in any case, and otherwise the text from
			' position 2 on is shown as the message.
			If (strReply.Substring(0, 1) <> "1" AndAlso strReply.Substring(2, 4).ToUpper <> "NULL") Then

				'The total data has to be split at ~ 
				tempSearchString = strReply.Substring(0, strReply.IndexOf("~")) & _
								   "~7|~MCID|MCToken|MCInstrumentName|MCContractCode|MCExpiryDate|MCStrikePrice|MCOptionType" & _
								   strReply.Substring(strReply.IndexOf("~"))

				' The string built above inserts, just before the first "~", a header with the
				' field count 7 and the seven field names, so "AB~R1" becomes
				' "AB~7|~MCID|...|MCOptionType~R1", which lets FillContractListBox read each row
				' by name.
				pobjRecordHelper = New RecordHelper(tempSearchString)

				Me.btnGetSelectedContract.Enabled = True

				FillContractListBox(pobjRecordHelper)
			Else
				MessageBox.Show(strReply.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Catch ex As Exception
			Debug.WriteLine("Error in frmContractMCX inside btnFind_Click", ex.Message)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' Only the first selected item is used, and the tab is enabled before the fetch so the values
	''' can then be filled into its controls.
	''' </summary>
	Public Sub GetSelectedContractDetails()

		Try

			Dim lobjContractItem As ContractItem

			If lstContract.SelectedItems.Count = 0 Then
				MessageBox.Show("Please select some contract first.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			If (Me.lstContract.SelectedItems.Count > 0) Then

				Me.tapMCXContract.Enabled = True
				lobjContractItem = CType(lstContract.SelectedItems(0), ContractItem)

				mlngMCXContractId = CLng(lobjContractItem.Id)


				If (FetchAllData() = True) Then
					' The field names in ROW_COLUMN_NAME and the data from ROW_DATA_START are
					' matched to the controls inside tapMCXContract.
					FillConrolsWithValues(tapMCXContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
				End If
			End If

		Catch ex As Exception
			Me.Cursor = Cursors.Default
			MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
		End Try

	End Sub

	Private Sub frmContractMCX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Select Case e.KeyCode
			Case Keys.Escape
				Me.Close()
		End Select
	End Sub

	Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
		'there is one item which is selected .. Fill it
		GetSelectedContractDetails()
	End Sub

	''' <summary>
	''' Enter goes through the Get Selected button, so it does nothing until a search has enabled
	''' it.
	''' </summary>
	Private Sub lstContract_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
		Select Case e.KeyCode
			Case Keys.Enter, Keys.Return
				Me.btnGetSelectedContract.PerformClick()
		End Select
	End Sub

	''' <summary>
	''' Leaving the symbol box narrows the expiry list to the typed symbol and instrument, and the
	''' Nothing check skips this until Load has set the helper.
	''' </summary>
	Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
		If mobjUtilityScrip IsNot Nothing Then
			Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(General.EX_MCX_VALUE), CInt(General.MKT_COMMODITIES_VALUE), Me.txtSymbol.Text, Me.txtInstrumentName.Text, False)
		End If

	End Sub

End Class
