' Searches for securities on a server and loads the chosen one into three tab pages: security,
' NORVEVO and BSE. FindScrip sends symbol, series and company name to the search servlet, splices
' a column header into the reply and passes a RecordHelper to FillSecurityListBox. Picking a row
' (button, double-click or Enter) looks up the script by its SCId, calls FetchAllData with its
' ISIN and exchange, then fills each tab from name/value index pairs. ShowSecurityDetails drives
' the same path from code: it fills the text boxes, runs the extended FindScrip, selects the first
' row and picks a tab by exchange. The field mlngSecurityId is set by the selection handler, and
' mintselectedcol is shared across column-sort clicks.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports InheritedList.InheritedList
Imports RecordSplitter

Imports Utilities.UtilitiesHelper
Imports Utilities.TextFormatingHelper
Imports Constants.LogConstants
Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    'Enum used to maintain the ndexes of different fields used by Search
    Enum NameValueIndexes
        ''' <summary>
        ''' Each section uses a pair: a name index and the value index right after it (2/3, 4/5,
        ''' 6/7). Callers pass the value index before the name index.
        ''' </summary>
        SecurityNameIndex = 2
        SecurityValueIndex = 3
        NORVEVONameIndex = 4
        NORVEVOValueIndex = 5
        BSENameIndex = 6
        BSEValueIndex = 7
    End Enum

#Region " Class Declaration Section "
#End Region

#Region " Inner Classes "
    ''' <summary>
    ''' A list row whose Text and subitems follow the column order set by FillSecurityHeader. The
    ''' selection handler casts the selected row to this type, so the list must hold these items.
    ''' </summary>
    Public Class SecurityItem
        Inherits ListViewItem
        Private mstrSCId As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrCompanyName As String
        Private mstrNSCID As String
        Private mstrBSCID As String

        ''' <summary>
        ''' The setters only change the backing fields. Changing a value after construction does not
        ''' update the Text or subitems shown in the list.
        ''' </summary>
        Public Property SCId() As String
            Get
                Return Me.mstrSCId
            End Get
            Set(ByVal Value As String)
                mstrSCId = Value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return Me.mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property

        Public Property Series() As String
            Get
                Return Me.mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return Me.mstrCompanyName
            End Get
            Set(ByVal Value As String)
                mstrCompanyName = Value
            End Set
        End Property

        Public Property NSCID() As String
            Get
                Return Me.mstrNSCID
            End Get
            Set(ByVal Value As String)
                mstrNSCID = Value
            End Set
        End Property

        Public Property BSCID() As String
            Get
                Return Me.mstrBSCID
            End Get
            Set(ByVal Value As String)
                mstrBSCID = Value
            End Set
        End Property

        Public Sub New(ByVal pstrSCId As String, _
                        ByVal pstrSymbol As String, _
                        ByVal pstrSeries As String, _
                        ByVal pstrCompanyName As String, _
                        ByVal pstrNSCID As String, _
                        ByVal pstrBSCID As String)
            Me.mstrSCId = pstrSCId
            Me.mstrSymbol = pstrSymbol
            Me.mstrCompanyName = pstrCompanyName
            Me.mstrSeries = pstrSeries
            Me.mstrNSCID = pstrNSCID
            Me.mstrBSCID = pstrBSCID
            ' The id goes in Text, the first and hidden column. Company name is added before
            ' series even though the constructor takes series first, so each subitem lines up with
            ' its header.
            Me.Text = pstrSCId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrCompanyName)
            Me.SubItems.Add(pstrSeries)
            Me.SubItems.Add(pstrNSCID)
            Me.SubItems.Add(pstrBSCID)
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' Columns with width 0 (Id, NSC Id, BSC Id) stay hidden. Only Symbol, Company Name and Series
    ''' are visible, but all six hold data for the row.
    ''' </summary>
    Private Sub FillSecurityHeader()
        lvwSecurity.Columns.Clear()
        lvwSecurity.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Company Name", 120, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Series", 50, HorizontalAlignment.Center)
        lvwSecurity.Columns.Add("NSC Id", 0, HorizontalAlignment.Right)
        lvwSecurity.Columns.Add("BSC Id", 0, HorizontalAlignment.Right)
    End Sub

    ''' <summary>
    ''' Loads the selected row into all three tabs. The fetch runs only when exactly one pass of the
    ''' guards succeeds, and every error is reported in a message box instead of being raised.
    ''' </summary>
    Private Sub btnGetSelectedSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedSecurity.Click
        Dim blnReturn As Boolean
        Dim item As SecurityItem
        Try
            If lvwSecurity.SelectedItems.Count > 0 Then
                If lvwSecurity.SelectedIndices(0) <> -1 Then
                    ' The tab control is enabled before the fetch, so it stays enabled even if the
                    ' fetch fails or returns False.
                    tabSecurity.Enabled = True
                    item = CType(lvwSecurity.SelectedItems(0), SecurityItem)
                    ' CLng throws on a non-numeric id. The Catch reports it and the tabs are not
                    ' filled.
                    Me.mlngSecurityId = CLng(item.SCId)
                    Dim oScript As Utilities.Security = DirectCast(mobjUtilityScrip.GetScript(0, Me.mlngSecurityId, CInt(Constants.General.MKT_EQUITY_VALUE)), Utilities.Security)
                    ' The tabs are filled only when FetchAllData reports success.
                    If (Me.FetchAllData(oScript.ISIN, CStr(oScript.ExchangeId))) Then

                        Me.FillConrolsWithValues(tapSecurity.Controls, CType(NameValueIndexes.SecurityValueIndex, Integer), CType(NameValueIndexes.SecurityNameIndex, Integer))
                        ' Permissions is read from the security section and parsed as an Integer.
                        ' An empty or non-numeric value throws here, so the NORVEVO and BSE tabs
                        ' are skipped and stay disabled.
                        Me.SetPermissionsControls(Integer.Parse(Me.mobjRecordHelper.getFieldByName(CType(NameValueIndexes.SecurityValueIndex, Integer), Constants.SecurityBean.f_Permissions, CType(NameValueIndexes.SecurityNameIndex, Integer))))

                        Me.FillConrolsWithValues(tapNORVEVOSecurity.Controls, CType(NameValueIndexes.NORVEVOValueIndex, Integer), CType(NameValueIndexes.NORVEVONameIndex, Integer))
                        Me.FillConrolsWithValues(tapBSESecurity.Controls, CType(NameValueIndexes.BSEValueIndex, Integer), CType(NameValueIndexes.BSENameIndex, Integer))
                        blnReturn = True
                        tapNORVEVOSecurity.Enabled = True
                        tapBSESecurity.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        ' These run on every path, including after an error, so the loaded fields are always left
        ' disabled (read-only) after a load.
        Me.EnableDisableButttons(True)

        Me.EnableDisableControls(tapSecurity.Controls, False)
        Me.EnableDisableControls(tapNORVEVOSecurity.Controls, False)
        Me.EnableDisableControls(tapBSESecurity.Controls, False)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindScrip()
    End Sub

    ''' <summary>
    ''' Uses the search fields on the form. Symbol is required, while series and company name are
    ''' sent even when blank. The wait cursor is reset on every exit path.
    ''' </summary>
    Private Sub FindScrip()
        Dim mstrResult As String
        Dim mobjRecordHelper As RecordHelper
        Dim mstrParam(4) As String
        Dim mstrValue(4) As String
        Me.Cursor = Cursors.WaitCursor

        If txtSymbol.Text = "" Then
            MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        mstrParam(0) = Constants.SearchConstants.PARAMSYMBOL
        mstrValue(0) = txtSymbol.Text
        mstrParam(1) = Constants.SearchConstants.PARAMSERIES
        mstrValue(1) = txtSeries.Text
        mstrParam(2) = Constants.SearchConstants.PARAMCOMPANYNAME
        mstrValue(2) = txtCompanyName.Text
        Try
            mstrResult = mobjGetDataForStock.GetDataFromServer( _
                                    Constants.SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, _
                                    mstrParam, _
                                    mstrValue, _
                                    False, _
                                    Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Try
            ' A reply counts as a match list only when its first character is not "1" and
            ' characters 2 to 5 are not "NULL". "And" evaluates both Substring calls, so a
            ' reply under six characters throws into the Catch below.
            If (mstrResult.Substring(0, 1) <> "1" And Not (mstrResult.Substring(2, 4).ToUpper = "NULL")) Then
                ' Inserts a six-column header after the first "~". For example, "0~rows" becomes
                ' "0~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID~rows". A reply with no
                ' "~" makes Substring throw into the Catch.
                mstrResult = mstrResult.Substring(0, mstrResult.IndexOf("~")) & "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" & mstrResult.Substring(mstrResult.IndexOf("~"))
                mobjRecordHelper = New RecordHelper(mstrResult)

                Me.btnGetSelectedSecurity.Enabled = True
                Me.FillSecurityListBox(mobjRecordHelper)
            Else
                Me.btnGetSelectedSecurity.Enabled = False
                ' Shows the reply from its third character onward, so "1~No data" displays "No
                ' data".
                MessageBox.Show(mstrResult.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same search, with exchange and ISIN added, for use by ShowSecurityDetails. The empty-symbol
    ''' check reads txtSymbol rather than pstrSymbol, so callers must set the text box first.
    ''' </summary>
    Private Sub FindScrip(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchangeId As String, ByVal pstrISIN As String)
        Dim mstrResult As String
        Dim mobjRecordHelper As RecordHelper
        Dim mstrParam(6) As String
        Dim mstrValue(6) As String
        Me.Cursor = Cursors.WaitCursor

        If txtSymbol.Text = "" Then
            MessageBox.Show("Please enter the Symbol", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        mstrParam(0) = Constants.SearchConstants.PARAMSYMBOL
        mstrValue(0) = pstrSymbol
        mstrParam(1) = Constants.SearchConstants.PARAMSERIES
        mstrValue(1) = pstrSeries
        mstrParam(2) = Constants.SearchConstants.PARAMCOMPANYNAME
        ' Company name comes from the text box, which ShowSecurityDetails fills from the script
        ' lookup before calling this.
        mstrValue(2) = txtCompanyName.Text
        mstrParam(3) = Constants.SearchConstants.PARAMEXCHANGE
        mstrValue(3) = pstrExchangeId
        mstrParam(4) = "ISIN_NO"

        ' A blank or missing ISIN leaves the ISIN_NO value as Nothing while the parameter name is
        ' still sent.
        If Not pstrISIN Is Nothing AndAlso pstrISIN.Trim.Length > 0 Then
            mstrValue(4) = pstrISIN
        End If

        Try
            mstrResult = mobjGetDataForStock.GetDataFromServer( _
                                    Constants.SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, _
                                    mstrParam, _
                                    mstrValue, _
                                    False, _
                                    Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Try
            ' Uses the same reply test and header splice as the parameterless FindScrip.
            If (mstrResult.Substring(0, 1) <> "1" And Not (mstrResult.Substring(2, 4).ToUpper = "NULL")) Then
                mstrResult = mstrResult.Substring(0, mstrResult.IndexOf("~")) & "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" & mstrResult.Substring(mstrResult.IndexOf("~"))
                mobjRecordHelper = New RecordHelper(mstrResult)

                Me.btnGetSelectedSecurity.Enabled = True
                Me.FillSecurityListBox(mobjRecordHelper)
            Else
                Me.btnGetSelectedSecurity.Enabled = False
                MessageBox.Show(mstrResult.Substring(2), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Restores the add-mode buttons, which ShowSecurityDetails hides.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Me.ResetAllControls()
        Me.btnAddSecurity.Visible = True
        Me.btnEditSecurity.Enabled = False

    End Sub

    ''' <summary>
    ''' Toggles the sort direction per column. Clicking column 1 sorts normally and stores 1. A
    ''' second click on it sets AltSort and resets the store to -1, so a third click sorts normally
    ''' again. Assigning ListViewItemSorter triggers the sort.
    ''' </summary>
    Private Sub lvwSecurity_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwSecurity.ColumnClick
        Dim mobjSortClass As SortClass
        mobjSortClass = New SortClass
        mobjSortClass.column = e.Column
        If mintselectedcol = e.Column Then
            mobjSortClass.AltSort = True
            mintselectedcol = -1
        Else
            mintselectedcol = e.Column
        End If
        Me.lvwSecurity.ListViewItemSorter = mobjSortClass
    End Sub
    ''' <summary>
    ''' Shows the calling form again, but only when its direct base type's full name matches
    ''' TYPE_FORM. Errors are swallowed, so this handler never blocks closing.
    ''' </summary>
    Private Sub frmSecurity_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If Me.mobjCallingForm Is Nothing = False Then
                If Me.mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                    CType(Me.mobjCallingForm, Form).Visible = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens a single security in view-only mode. The order matters: the text boxes must be filled
    ''' before FindScrip because that method checks txtSymbol and reads txtCompanyName.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        txtSymbol.Text = pstrSymbol
        txtSeries.Text = pstrSeries
        ' The exchange name is resolved to an id and converted with CInt for the script lookup
        ' that supplies the company name and ISIN.
        Dim oScript As Utilities.Security = DirectCast(mobjUtilityScrip.GetScript(CInt(mobjUitlityEMS.GetExchangeId(pstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), pstrSymbol, pstrSeries), Utilities.Security)
        Me.txtCompanyName.Text = oScript.CompanyName
        Me.dockmanger.HideAllContents()
        FindScrip(pstrSymbol, pstrSeries, mobjUitlityEMS.GetExchangeId(pstrExchange), oScript.ISIN)
        Me.MyText = "Security Details"
        If (Me.lvwSecurity.Items.Count > 0) Then
            ' Selecting the first row and calling the click handler directly reuses the normal
            ' load path. The edit buttons are then hidden so the details stay read-only.
            Me.lvwSecurity.Items(0).Selected = True
            Me.btnGetSelectedSecurity_Click(Me, EventArgs.Empty)
            Me.btnAddSecurity.Visible = False
            Me.btnEditSecurity.Visible = False
            Me.btnSaveSecurity.Visible = False
            Me.btnCancelSecurity.Visible = False
            If Not pstrExchange Is Nothing AndAlso pstrExchange.Trim.Length > 0 Then
                ' This lookup uses the trimmed, upper-cased exchange name, while the earlier calls
                ' pass pstrExchange unchanged. Exchanges other than BSE and NORVEVO leave the
                ' selected tab as it is.
                If (mobjUitlityEMS.GetExchangeId(pstrExchange.Trim.ToUpper()) = Constants.General.EX_BSE_VALUE) Then
                    Me.tabSecurity.SelectedTab = Me.tapBSESecurity
                ElseIf (mobjUitlityEMS.GetExchangeId(pstrExchange.Trim.ToUpper()) = Constants.General.EX_NORVEVO_VALUE) Then
                    Me.tabSecurity.SelectedTab = Me.tapNORVEVOSecurity
                End If
            End If
        Else
            ' When nothing is found, the form is reset and the add button shown, just as Clear All
            ' does.
            Me.btnClearAll_Click(Me, EventArgs.Empty)
        End If

    End Sub


    ''' <summary>
    ''' Double-clicking a row loads it the same way the button does.
    ''' </summary>
    Private Sub lvwSecurity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurity.DoubleClick
        Me.btnGetSelectedSecurity_Click(sender, e)
    End Sub

    Private Sub frmSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the list clicks the load button through PerformClick, which has no effect while
    ''' that button is disabled after a failed search.
    ''' </summary>
    Private Sub lvwSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSecurity.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            Me.btnGetSelectedSecurity.PerformClick()
        End If
    End Sub
End Class
