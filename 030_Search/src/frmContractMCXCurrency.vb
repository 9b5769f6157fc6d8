' Searches MCX currency contracts and shows the details of the one picked. FillListView sends the
' symbol, instrument, expiry, option type and token to a search servlet, and FillContractListBox
' lists the matching rows. Picking a row runs GetSelectedContractDetails, which stores the row's
' id in mlngMCXContractId; FetchAllData then fetches that contract into mobjRecordHelper, and the
' tab page's controls are filled from it. ShowContracts runs the same path for a caller's criteria
' with the search panel hidden, and ResetSearchPanel brings the panel back. Load must run first,
' because it sets the two helper instances that every search uses.
#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
#End Region

Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents tabContract As GUI.cmpTabControl
    ''' <summary>
    ''' Holds both the list of expiries offered and the picked ExpiryDate; the list is set in Load
    ''' and again whenever txtSymbol loses focus.
    ''' </summary>
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtMCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtOptionType As GUI.cmpTextbox

#Region "Component Designer generated code"
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer
#End Region

#Region " Class Member Declarations "
    ''' <summary>
    ''' Parsed detail reply from the last successful FetchAllData; a failed fetch leaves the
    ''' previous one in place.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are wanted; FetchAllData sends no request while it is 0 or
    ''' less.
    ''' </summary>
    Private mlngMCXContractId As Long
    ''' <summary>
    ''' Column sorted last, or -1 right after a reverse sort, so the next click on that column sorts
    ''' it normally again.
    ''' </summary>
    Private mintSelectedCol As Integer
    ''' <summary>
    ''' Both helpers are taken from GetInstance in Load and are Nothing until then.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
#End Region

#Region "Constructor and Dispose"

    ''' <summary>
    ''' InitializeComponent must come first, because the key mapping walks the controls it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    ''' <summary>
    ''' Only on an explicit dispose are the designer components released; the base class disposes in
    ''' both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Private Sub frmContractMCXCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ' Every MCX currency expiry at first; leaving the symbol box narrows the list.
        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_MCX_VALUE, Constants.General.MKT_CURRENCY_VALUE)

        ' Offers the MCX currency symbols as auto-complete choices; ResetSearchPanel reloads the
        ' same list.
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(Constants.General.EX_MCX_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE), "", "")

        ' There is nothing to fetch until a search returns rows; FillListView enables the button
        ' then.
        btnGetSelectedContract.Enabled = False

        ' The detail fields stay disabled; they only show the contract.
        modGeneric.EnableDisableControls(tapMCXCurrencyContract.Controls, False)

        ' Docks pnlFindContract through dockmanger, which ShowContracts later hides and
        ' ResetSearchPanel shows again.
        modGeneric.ShowDockableMsgPnl(Me, (pnlFindContract), "MCXCurrencyContracts Search", Constants.General.DISPLAY_PANEL_FIND, (pnlAllControls), dockmanger)
    End Sub

    ''' <summary>
    ''' Setting Id alone fetches nothing, and GetSelectedContractDetails overwrites it with the
    ''' selected row's id.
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
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Resets only the controls on the contract tab page; the search boxes keep their text.
    ''' </summary>
    Private Sub ResetAllControls()
        modGeneric.ResetControls(tapMCXCurrencyContract.Controls)
    End Sub

    ''' <summary>
    ''' Clears both the detail tab page and every search box, and reloads the symbol choices, so the
    ''' form is ready for a new search.
    ''' </summary>
    Public Sub ResetSearchPanel()
        modGeneric.ResetControls(tapMCXCurrencyContract.Controls)
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(Constants.General.EX_MCX_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE), "", "")
        Me.txtInstrumentName.Text = ""
        Me.txtOptionType.Text = ""
        Me.txtToken.Text = ""
        Me.ctlExpiryDate.Text = ""

        ' Brings the search panel back after ShowContracts has hidden it.
        Me.dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only when a reply was parsed into mobjRecordHelper. It returns False with no
    ''' id, when the server call throws (the tab page is reset and the message shown) or on an error
    ''' reply. For id 42, slot 0 pairs f_Id with "42", and only that slot is filled.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim lstrData As String
        Dim larrStrFieldNames(3) As String
        Dim larrStrFieldValues(3) As String
        ' No contract picked, no request.
        If (mlngMCXContractId <= 0) Then Return False

        ' The Finally below restores the cursor whether the call succeeds or throws.
        Me.Cursor = Cursors.WaitCursor

        larrStrFieldNames(0) = Constants.MCXCurrencyContractBean.f_Id
        larrStrFieldValues(0) = mlngMCXContractId.ToString

        Try
            lstrData = mobjGetDataForStock.GetDataFromServer(Constants.MCXCurrencyContractBean.SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS, larrStrFieldNames, larrStrFieldValues, False, Nothing)
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractMCXCurrency inside FetchAllData", ex.Message)
            ResetAllControls()
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A leading "1" marks an error reply; its message follows.
        If (lstrData.Substring(0, 1) = "1") Then
            MessageBox.Show(lstrData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' Kept in the field so that GetSelectedContractDetails can read it after this returns
        ' True.
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns and adds one ContractItem per data row. With numberOfRecords equal to
    ''' ROW_DATA_START + 3, the loop reads rows ROW_DATA_START to ROW_DATA_START + 2 and adds three
    ''' items. At or below ROW_DATA_START, the list keeps its headers and no rows. An exception is
    ''' only written to the debug output.
    ''' </summary>
    Private Sub FillContractListBox(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lintCounter As Integer

        ' Holds off the layout while items are cleared and added, and ResumeLayout redraws once.
        Me.lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()
        Try
            Me.FillUserHeader()

            ' Data rows begin at ROW_DATA_START, after the header rows.
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For lintCounter = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    ' The argument order follows the columns of FillUserHeader.
                    Me.lstContract.Items.Add(New ContractItem(pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_Id), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_ContractCode), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_InstrumentType), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_ExpiryDate), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_StrikePrice), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_OptionType), _
                        pobjRecordHelper.getFieldByName(lintCounter, Constants.MCXCurrencyContractBean.f_Token)))
                Next
            End If
            Me.lstContract.ResumeLayout()
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractMCXCurrency inside FillContractListBox", ex.Message)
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

    ''' <summary>
    ''' Clear All resets the detail tab page only, not the search criteria.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' Columns are rebuilt on every fill, so the item layout and the headers always match.
    ''' </summary>
    Private Sub FillUserHeader()
        Me.lstContract.Columns.Clear()
        ' Width 0 hides the id, which stays in column 0 of each item.
        Me.lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        Me.lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A new SortClass is assigned on every click, and setting ListViewItemSorter sorts the list at
    ''' once.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSortClass As New InheritedList.InheritedList.SortClass
        Try
            lobjSortClass.column = e.Column
            ' A second click on the same column sorts the other way; a third sorts normally again.
            If mintSelectedCol = e.Column Then
                lobjSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = lobjSortClass
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractMCXCurrency inside lstContract_ColumnClick", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search boxes from the arguments and runs the search as if Find were clicked, then
    ''' shows the first match or clears the details when nothing matches.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            Me.txtSymbol.Text = pstrSymbol
            Me.txtInstrumentName.Text = pstrInstrument
            ' Sets the single picked expiry, not the list of choices.
            Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
            Me.txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter.
            If (plngToken = 0) Then
                Me.txtToken.Text = ""
            Else
                Me.txtToken.Text = plngToken.ToString
            End If
            ' The criteria come from the caller, so the search panel is hidden.
            Me.dockmanger.HideAllContents()

            FillListView()
            ' The first match is picked and its details loaded.
            If lstContract.Items.Count > 0 Then
                Me.lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ' With no match, the detail fields are cleared so that an earlier contract is not
                ' left showing.
                ResetAllControls()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractMCXCurrency inside ShowContracts", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Five of the eight slots are filled: symbol, instrument, long-form expiry, option type and
    ''' token. The reply is then checked and, once the column names are spliced in, listed. A server
    ''' exception clears the list and shows its message; other exceptions are only written to the
    ''' debug output.
    ''' </summary>
    Public Sub FillListView()
        Dim lstrReply As String = Nothing
        Dim lstrSearchString As String
        Dim larrStrFieldNames(7) As String
        Dim larrStrFieldValues(7) As String

        Me.Cursor = Cursors.WaitCursor
        Try
            ' An empty symbol stops before any server call, and the outer Finally resets the wait
            ' cursor.
            If (Me.txtSymbol.Text = "") Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSymbol.Focus()
                Exit Sub
            End If

            larrStrFieldNames(0) = Constants.SearchConstants.PARAMSYMBOL
            larrStrFieldValues(0) = Me.txtSymbol.Text
            larrStrFieldNames(1) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            larrStrFieldValues(1) = Me.txtInstrumentName.Text
            larrStrFieldNames(2) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry goes to the server in its long form.
            larrStrFieldValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(CInt(Constants.General.EX_MCX_VALUE), Me.ctlExpiryDate.ExpiryDate, Constants.General.MKT_CURRENCY_VALUE)
            larrStrFieldNames(3) = Constants.SearchConstants.PARAMOPTIONTYPE
            larrStrFieldValues(3) = Me.txtOptionType.Text
            larrStrFieldNames(4) = Constants.SearchConstants.PARAMCONTRACTID
            ' The token box value goes out under the contract-id parameter name.
            larrStrFieldValues(4) = Me.txtToken.Text

            Try
                lstrReply = mobjGetDataForStock.GetDataFromServer(Constants.MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH, larrStrFieldNames, larrStrFieldValues, False, Nothing)
            Catch ex As Exception
                Debug.WriteLine("Error in frmContractMCXCurrency inside FillListView", ex.Message)
                lstContract.Items.Clear()
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' "1" first is an error and "NULL" from index 2 means no match; both show the text
            ' from index 2.
            If (lstrReply.Substring(0, 1) <> "1" AndAlso lstrReply.Substring(2, 4).ToUpper <> "NULL") Then
                ' The reply has no column names; they are put in after its first record.
                lstrSearchString = lstrReply.Substring(0, lstrReply.IndexOf("~")) & _
                                   "~7|~MCCID|MCCToken|MCCInstrumentName|MCCContractCode|MCCExpiryDate|MCCStrikePrice|MCCOptionType" & _
                                   lstrReply.Substring(lstrReply.IndexOf("~"))
                ' Once a search has returned rows, the button stays enabled for later searches.
                Me.btnGetSelectedContract.Enabled = True
                ' After the splice, a reply "A~B" becomes "A~7|~MCCID|…|MCCOptionType~B", so
                ' RecordHelper finds the column names right after the first record.
                FillContractListBox(New RecordSplitter.RecordHelper(lstrSearchString))
            Else
                ' Shows the reply from index 2 onward, for both the error case and the no-match
                ' case.
                MessageBox.Show(lstrReply.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractMCXCurrency inside FillListView", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the first selected row. Its Id is converted to Long and stored, FetchAllData runs, and
    ''' the tab page is filled only when the fetch succeeds. Any exception, such as a row that is
    ''' not a ContractItem, is shown in a message box.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select some contract first.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Enables the tab page itself; its child controls were disabled one by one in Load.
            Me.tapMCXCurrencyContract.Enabled = True
            mlngMCXContractId = CLng(CType(lstContract.SelectedItems(0), ContractItem).Id)
            If FetchAllData() Then
                ' The detail reply's first data row fills the tab page.
                modGeneric.FillConrolsWithValues(tapMCXCurrencyContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form from any control that passes the key to this handler.
    ''' </summary>
    Private Sub frmContractMCXCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' When PressedOnEnterInList handles Enter for the list and the fetch button, returning True
    ''' stops further dialog-key processing; other keys go to the base class.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If PressedOnEnterInList(keyData, lstContract, btnGetSelectedContract) Then Return True
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Narrows the expiry choices to the typed symbol and instrument each time the symbol box loses
    ''' focus.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' Focus can leave before Load has set the helper.
        If mobjUtilityScrip IsNot Nothing Then
            Me.ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(Constants.General.EX_MCX_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE), Me.txtSymbol.Text, Me.txtInstrumentName.Text, False)
        End If
    End Sub

End Class
