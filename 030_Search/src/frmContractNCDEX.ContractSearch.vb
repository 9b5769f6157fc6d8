' Drives an NCDEX commodities contract search form. On load it fills the symbol and expiry
' choices, disables the detail tab and docks a find panel. FillListView sends the filter boxes to
' a search servlet, splices a column header into the reply and passes it to FillContractListBox to
' fill the list. Selecting, double-clicking or pressing Enter on an item leads to
' btnGetSelectedContract_Click. That handler stores the item's id in mlngNCDEXContractId, calls
' FetchAllData to load the full record into mobjRecordHelper, and fills the detail tab from it.
' ShowContracts runs this same path with filters supplied by the caller.
Imports DataForStocks
Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm
#Region "Constant"
    ''' <summary>
    ''' Slot indexes into the parameter and value arrays built in FillListView, so Symbol through
    ''' ContractID fill slots 0 to 4 of those eight-slot arrays.
    ''' </summary>
    Public Enum FetchParameters As Integer

        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum
#End Region

#Region "Variables"
#End Region

    ''' <summary>
    ''' Both helpers are fetched here through GetInstance, and every later search and reset uses
    ''' them, so this handler must run before FillListView or ResetSearchPanel.
    ''' </summary>
    Private Sub frmContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = GetDataForStocks.GetInstance

        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ' The expiry list starts with all NCDEX commodity expiries; txtSymbol_LostFocus later
        ' narrows it to the symbol typed.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE, "", "")
        ' The detail controls start disabled, and the Get button stays off until FillListView
        ' fills the list successfully.
        EnableDisableControls(tapNCDEXContract.Controls, False)
        btnGetSelectedContract.Enabled = False
        ShowDockableMsgPnl(Me, pnlFindContract, mstrFormNameUse & " Search", Constants.General.DISPLAY_PANEL_FIND, pnlAllControls, DockManger)
    End Sub

    ''' <summary>
    ''' Holds the id that FetchAllData sends to the server, so a caller can set it to choose which
    ''' contract record gets loaded.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngNCDEXContractId
        End Get
        Set(ByVal Value As Long)
            mlngNCDEXContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        Try
            Dim objUEMS As Utilities.UtilitiesHelper.UtilityEMS
            objUEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            If objUEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) Then
                mstrFormNameUse = objUEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE) & " Contract "
                Me.MyText = mstrFormNameUse
                Me.Text = mstrFormNameUse
                Me.tapNCDEXContract.MyText = mstrFormNameUse
                Me.tapNCDEXContract.Text = mstrFormNameUse
            End If

            objUEMS = Nothing
        Catch ex As Exception

        End Try

        txtNCDToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDCALevel.Tag = Constants.General.NUMERIC_TAG
        txtNCDPermittedToTrade.Tag = Constants.General.NUMERIC_TAG
        txtNCDWarningPercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDFreezePercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDNormalStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDOddlotStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDAuctionStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDIssueRate.Tag = Constants.General.NUMERIC_TAG
        txtNCDBoardLotQuantity.Tag = Constants.General.NUMERIC_TAG
        txtNCDTickSize.Tag = Constants.General.NUMERIC_TAG
        txtNCDEligibilityIndicator.Tag = Constants.General.NUMERIC_TAG
        txtNCDOldToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDAssetToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDPurpose.Tag = Constants.General.NUMERIC_TAG
        txtNCDSCID.Tag = Constants.General.NUMERIC_TAG
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)


    End Sub

    ''' <summary>
    ''' After trimming, both "1" and "Y" tick the box, so " Y " is checked. Any other text,
    ''' including an empty string or "N", clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only the detail tab, leaving the search filters and the result list as they are.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapNCDEXContract.Controls)
    End Sub

    ''' <summary>
    ''' Unlike ResetAllControls, this also empties every filter box and reloads the symbol choices
    ''' with the same call the Load handler uses.
    ''' </summary>
    Public Sub ResetSearchPanel()
        'reset all the controls


        ResetControls(tapNCDEXContract.Controls)

        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        ' Reverses the HideAllContents done in ShowContracts, bringing the docked find panel back.
        DockManger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Sends only the contract id as a parameter, leaving the other three slots Nothing. Returns
    ''' True only when the reply is parsed into mobjRecordHelper.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim aparameter(3) As String
        Dim avalues(3) As String
        Dim lstrResult As String
        ' With an id of 0 or less no server call is made, and the function ends without a Return,
        ' so it yields the Boolean default False.
        If mlngNCDEXContractId > 0 Then
            Me.Cursor = Cursors.WaitCursor
            aparameter(0) = Constants.NCDEXContractBean.f_Id

            avalues(0) = CStr(mlngNCDEXContractId)
            Try
                ' If this call throws, the Catch restores the cursor, clears the detail tab, shows
                ' the message and returns False.
                lstrResult = mobjGetDataForStock.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_LIST_NCDEX_CONTRACT, aparameter, avalues, False, Nothing)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Debug.WriteLine("Error in frmContractNCDEX inside FetchAllData", ex.Message)
                ResetAllControls()
                MessageBox.Show(ex.Message(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                Me.Cursor = Cursors.Default

            End Try
            ' A reply beginning with "1" marks a server error, and the text after it is the
            ' message. So a reply "1abc" shows "abc" and returns False.
            If lstrResult.Substring(0, 1) = "1" Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(lstrResult.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The parsed record is kept in the field because btnGetSelectedContract_Click reads it
            ' right after this returns True.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' ***************************************************************
    ''' Summary : This procedure adds into the list box the items that
    '''           passed been passed to it.
    ''' Input  : object of record helper class filled with the records
    '''           that are to be populated into the listbox.
    ''' Return  : void
    ''' ***************************************************************
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Dim ilngCounter As Integer
        Try
            Dim lintNoOfRows As Integer
            Dim lstrContractId As String
            Dim lstrInstrumentName As String
            Dim lstrExpiryDate As String
            Dim lstrOptionType As String
            Dim lstrToken As String
            Dim lstrStrikePrice As String
            Dim lstrSymbol As String
            ' The columns are rebuilt on each fill, in the same order as the ContractItem
            ' constructor arguments: id, symbol, instrument, expiry, strike, option type, token.
            FillUserHeader()

            ' Records below ROW_DATA_START are header rows. With N records, rows ROW_DATA_START
            ' through N-1 each become one list item.
            If pobjRecordHelper.numberOfRecords() > Constants.General.ROW_DATA_START Then
                lintNoOfRows = pobjRecordHelper.numberOfRecords()
                'fill the listbox
                For ilngCounter = Constants.General.ROW_DATA_START To lintNoOfRows - 1
                    ' Fields are looked up by name, so these names must match the header that
                    ' FillListView splices into the reply.
                    lstrContractId = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_Token)
                    lstrInstrumentName = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_InstrumentType)
                    lstrSymbol = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_Symbol)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(ilngCounter, Constants.NCDEXContractBean.f_OptionType)
                    lstContract.Items.Add(New ContractItem(lstrContractId, lstrSymbol, lstrInstrumentName, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))
                Next
            End If

            lstContract.ResumeLayout()

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNCDEX inside FillContractListBox", ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#Region "Events"
    ''' <summary>
    ''' Loads the first selected contract into the detail tab. It is also reached from selection
    ''' changes, double-clicks and Enter in the list.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Try

            If lstContract.SelectedItems.Count > 0 Then
                tapNCDEXContract.Enabled = True
                Dim lobjContractItem As ContractItem
                lobjContractItem = lstContract.SelectedItems.Item(0)
                ' Storing the id in the field is what tells FetchAllData which record to request.
                mlngNCDEXContractId = CType(lobjContractItem.Id, Long)
                If FetchAllData() Then
                    ' Passes the loaded record, with its data-row and column-name-row indexes, to
                    ' fill each control on the detail tab.
                    FillConrolsWithValues(tapNCDEXContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNCDEX inside btnGetSelectedContract_Click", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()

    End Sub
    ''' <summary>
    ''' Runs the contract search. The symbol is required; the other filters are sent even when
    ''' empty.
    ''' </summary>
    Public Sub FillListView()
        Dim lstrResult As String
        Dim aparameter(7) As String
        Dim avalues(7) As String
        Dim lobjRH As RecordSplitter.RecordHelper

        Me.Cursor = Cursors.WaitCursor

        ' The list is cleared before validation, so an empty symbol still leaves the list empty.
        lstContract.Items.Clear()

        Try
            If txtSymbol.Text = "" Then
                MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSymbol.Focus()
                ' Leaving here still runs the Finally block below, so the cursor is restored.
                Exit Sub
            End If
            aparameter(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            avalues(FetchParameters.Symbol) = txtSymbol.Text
            ' --- Instrument type
            aparameter(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            avalues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            aparameter(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' Converts the chosen expiry into the long form the server expects for NCDEX commodity
            ' scripts.
            avalues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_NCDEX_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)
            aparameter(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            avalues(FetchParameters.OptionType) = txtOptionType.Text
            aparameter(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            avalues(FetchParameters.ContractID) = txtToken.Text
            Try
                lstrResult = mobjGetDataForStock.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, aparameter, avalues, False, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The reply is accepted only when its first character is not "1" and the four
            ' characters from index 2 are not "NULL", in any letter case.
            If lstrResult.Substring(0, 1) <> "1" AndAlso (lstrResult.Substring(2, 4).ToUpper <> "NULL") Then
                ' Inserts "~7|~" plus seven column names just before the first "~". So a reply
                ' "0~rows" becomes
                ' "0~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType~rows",
                ' and 7 matches the number of names.
                lstrResult = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType" & lstrResult.Substring(lstrResult.IndexOf("~"))
                lobjRH = New RecordSplitter.RecordHelper(lstrResult)
                FillContractListBox(lobjRH)
                btnGetSelectedContract.Enabled = True
            Else
                ' Error and empty replies are shown from index 2 onward, dropping the leading
                ' status characters.
                MessageBox.Show(lstrResult.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNCDEX inside btnFind_Click", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub
    Private Sub FillUserHeader()

        lstContract.Columns.Clear()
        ' A width of 0 hides the Id column while keeping the id available on each item.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub
    ''' <summary>
    ''' The first click on a column sorts normally, and a second click on that same column sets
    ''' AltSort. It also resets mintSelectedCol to -1, so a third click sorts normally again.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSC As New InheritedList.InheritedList.SortClass()
        Try
            lobjSC.column = e.Column

            If mintSelectedCol = e.Column Then
                lobjSC.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Assigning a new sorter makes the ListView re-sort its items straight away with this
            ' column and direction.
            Me.lstContract.ListViewItemSorter = lobjSC
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNCDEX inside lstContract_ColumnClick", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Searches with filters supplied by a caller and loads the first match. A token of 0 means no
    ''' token filter.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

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

            ' The find panel is hidden before searching, and ResetSearchPanel's ShowAllContents is
            ' what brings it back.
            DockManger.HideAllContents()

            FillListView()
            If lstContract.Items.Count > 0 Then
                DockManger.HideAllContents()
                ' Selecting the item raises SelectedIndexChanged, which already calls
                ' btnGetSelectedContract_Click. PerformClick then runs that handler once more for
                ' the same item.
                lstContract.Items(0).Selected = True
                btnGetSelectedContract.PerformClick()
            Else
                ' With no matches only the detail tab is cleared, so the filter boxes keep the
                ' values just searched.
                ResetAllControls()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmContractNCDEX inside ShowContract", ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Loads the details as soon as any item is selected, without waiting for a button press.
    ''' </summary>
    Private Sub lstContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.SelectedIndexChanged
        If lstContract.SelectedItems.Count > 0 Then
            btnGetSelectedContract_Click(Me, New System.EventArgs())
        End If
    End Sub

    ''' ***************************************************************
    ''' Summary : This procedure closes the form if escap key is pressed
    ''' Input  : 2 events object,key event 
    ''' 
    ''' Return  : void
    ''' ***************************************************************
    Private Sub frmContractNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form whether or not a search is in progress.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' ***************************************************************
    ''' Summary : This procedure is trigered when user double clicks any item 
    ''' in list box.Used to retrieve values from database & display it in controls.
    '''           
    ''' Input  : ByVal sender As System.Object, ByVal e As System.EventArgs
    ''' 
    ''' Return  : void
    ''' ***************************************************************
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' Double-clicking loads the item through the same handler as the Get button.
        btnGetSelectedContract.PerformClick()
    End Sub

    ''' <summary>
    ''' When PressedOnEnterInList reports the key handled, returning True stops the base form's
    ''' dialog-key processing. Otherwise the default handling applies.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If PressedOnEnterInList(keyData, lstContract, btnGetSelectedContract) Then Return True
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' ***************************************************************
    ''' Summary : Updates the expirydate control depending on the symbol
    '''           entered
    ''' Input  : ByVal sender As System.Object, ByVal e As System.EventArgs
    ''' 
    ''' Return  : void
    ''' ***************************************************************
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus

        ' Guards against this event firing before the Load handler has assigned the helper. Once
        ' it is set, the expiry list is narrowed to the symbol and instrument entered.
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False)
        End If
    End Sub

#End Region


End Class
