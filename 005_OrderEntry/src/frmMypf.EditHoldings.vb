' Adds, edits, deletes and lists a client's portfolio holdings, and exports the list to a file.
' Each server call goes through GetDataFromServer with parallel arrays of parameter names and
' values. Each add, edit and delete reply is a '|'-separated string whose field 0 of "1" marks an
' error, with the message in field 1. Modify is the shared step: it queries the entries of the
' checked symbol, loads them into ctlInheritedList and keeps the raw reply in totalqty. Edit is
' enabled only after btnModify_Click finds entries, and btnScriptdelete appears only after
' btnDelete lists them, so both act on a row of that listing. A security search form returns the
' panel's symbol and series through ReceiveSelectedScript.
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports System.Text
Imports System.IO
Imports acCommon
Imports acUtility
Imports System.Math
Imports System
Imports RecordSplitter
Imports Utilities
Imports GUI
Imports Search
Imports Portfolio
Imports System.Windows.Forms.DialogResult
Imports MultiLegMW
Imports Constants.ProcessGrid
Imports LoginBackOfficeIdControl
Partial Public Class frmMypf
    Inherits cmpForm

#Region "Enums "
    ''' <summary>
    ''' LoginId and BackOfficeId help to load user stocks.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum UserStock
        ''' <summary>
        ''' Members take the implicit values 0 and 1, while SIZE is set to 4 explicitly, so it is
        ''' not a count of the members above it.
        ''' </summary>
        BackOfficeId
        LoginId
        SIZE = 4
    End Enum
#End Region

#Region "Delegates"
    ''' <summary>
    ''' Signature for an order request: the buy/sell indicator and market are integers, and the
    ''' instrument key, quantity and price are strings.
    ''' </summary>
    Public Delegate Sub PlaceOrderEventEventHandler(ByVal pintBuySellIndicator As Int32, ByVal pintMarketId As Int32, ByVal pstrKey As String, ByVal pstrQty As String, ByVal pstrPrice As String)
#End Region

    ''' <summary>
    ''' Saves the add panel opened by btnEdit_Click. It sends the new quantity and price for the
    ''' entry id from GetEditItems, then lists the entries again through btnModify_Click and hides
    ''' the panel. The selection checks return before any request is built.
    ''' </summary>
    Private Sub btnScrpitmodify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScrpitmodify.Click

        btnDisable()
        ctlInheritedList.Columns(0).Width = 20

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' A row whose second column reads Total is rejected as not being an entry.
        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim PFId As String = GetEditItems()
        Dim recInfoscript As RecordSplitter.RecordHelper
        Dim subrecordcode As String
        Dim colFieldsPositioneditscript() As String
        Dim arrDataEditPortfolioscript() As String
        Dim strResponseDataEditPortfolioscript As String
        Dim strFieldNamesEditPortfolio() As String
        Dim strFieldDataEditPortfolio() As String
        strFieldNamesEditPortfolio = New String(4) {}
        strFieldDataEditPortfolio = New String(4) {}
        cmbPFType.SelectedIndex = 0
        strFieldNamesEditPortfolio(0) = Constants.UserConstants.PARAMQUANTITY1
        strFieldNamesEditPortfolio(1) = Constants.UserConstants.PARAMPRICE1
        strFieldNamesEditPortfolio(2) = Constants.UserConstants.PARAMCPFID1
        strFieldDataEditPortfolio(0) = txtQty.Text
        strFieldDataEditPortfolio(1) = txtPrice.Text
        strFieldDataEditPortfolio(2) = (PFId)
        ' for validating data enter for modify
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MessageBox.Show("please enter client code !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Return
        End If
        ' Checks run in order and stop at the first failure, focusing the box at fault. Quantity
        ' must be present and an integer, and price must be present and pass IsPositiveNumber.
        If txtQty.Text = "" Then

            MessageBox.Show("Please Enter Quantity !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQty.Focus()
            Return
        ElseIf IsInteger(txtQty.Text) = False Then
            MessageBox.Show("Please Enter numbers!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQty.Focus()
            Return
        ElseIf txtPrice.Text = "" Then
            MessageBox.Show("Please Enter Price !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPrice.Focus()
            Return
        ElseIf IsPositiveNumber(txtPrice.Text) = False Then
            MessageBox.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPrice.Focus()
            Return
        End If
        ' for data modify
        strResponseDataEditPortfolioscript = GetDataFromServer(Constants.UserConstants.SERVLET_EditPortfolioScript, strFieldNamesEditPortfolio, strFieldDataEditPortfolio, False, Nothing)
        ' The reply is split on '|': field 0 is the status and field 1 the message. For example, a
        ' reply "1|text" shows "text" as a plain box and leaves the panel open, while any other
        ' status shows the message as information and lists again.
        colFieldsPositioneditscript = strResponseDataEditPortfolioscript.Split(CChar("|"))

        If colFieldsPositioneditscript(0) = "1" Then
            MessageBox.Show(colFieldsPositioneditscript(1))
            Me.Cursor = Cursors.Default
        Else
            MessageBox.Show(colFieldsPositioneditscript(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            ' Running btnModify_Click again reloads the entries with the saved values. Its own
            ' selection checks apply to whatever row is still checked.
            btnModify_Click(sender, e)
            Me.pnlAdd.Hide()

        End If
    End Sub

    ''' <summary>
    ''' Opens the add panel in modify mode for the checked entry. The search button and the symbol,
    ''' series, exchange, txtSaudaDate and buy/sell controls are locked, so only quantity and price
    ''' can change. The panel is then filled from curtotalqty after GetEditItems has run.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        btnDisable()
        ' The panel saves with Modify, not Add (btnAdd_Click shows Add and hides Modify).
        btnScriptadd.Visible = False
        btnScrpitmodify.Visible = True
        btnSecuritySearch.Enabled = False
        txtSymbol.Enabled = False
        cboSeries.Enabled = False
        cboExchange.Enabled = False
        txtSaudaDate.Enabled = False
        cboBUYSELL.Enabled = False
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ctlInheritedList.Columns(0).Width = 20

        Dim PFId As String = GetEditItems()

        ' A first field of "-1" in curtotalqty marks an entry that cannot be edited, and the panel
        ' stays closed.
        If curtotalqty(0).ToString = "-1" Then
            MessageBox.Show("You can not edit this record!!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        pnlAdd.Visible = True
        ' curtotalqty is read by position: 1 symbol, 2 series, 3 exchange (upper-cased to match
        ' the combo items), 4 quantity, 5 price, 8 date and 9 buy/sell code. Positions 6 and 7 are
        ' not used.
        txtSymbol.Text = curtotalqty(1)
        cboSeries.SelectedItem = curtotalqty(2)
        cboExchange.SelectedItem = curtotalqty(3).ToUpper
        txtQty.Text = curtotalqty(4)
        txtPrice.Text = curtotalqty(5)
        txtSaudaDate.Text = curtotalqty(8)
        ' Buy/sell is stored as a 1-based code while the combo is 0-based, so a code of 2 selects
        ' index 1.
        cboBUYSELL.SelectedIndex = curtotalqty(9) - 1

    End Sub

    ''' <summary>
    ''' First step of deleting. It lists the entries behind the checked holding with Modify, and
    ''' when any exist it reveals btnScriptdelete and disables Edit, so the next checked row is
    ''' deleted rather than edited.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
            ' A specific exchange is required. With ALL selected, both delete buttons are disabled
            ' and nothing is listed.
            If cmbExchange.SelectedItem = "ALL" Then
                MessageBox.Show("Please select Exchange", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnDelete.Enabled = False
                btnScriptdelete.Enabled = False
                Return
            End If

            If ctlInheritedList.CheckedItems.Count = 1 Then
                If Modify() <> "0" Then
                    btnScriptdelete.Visible = True
                    btnScriptdelete.Enabled = True
                    btnEdit.Enabled = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Second step of deleting: removes the single checked entry after an OK/Cancel confirmation,
    ''' then lists the remaining entries again.
    ''' </summary>
    Private Sub btnScriptdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptdelete.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If cmbExchange.SelectedItem = "ALL" Then
            MessageBox.Show("Please select Exchange!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        btnDisable()
        ctlInheritedList.Columns(0).Width = 20
        Dim PFId As String = GetEditItems()
        ' GetEditItems returns "-1" for an entry that may not be deleted, and that case stops here
        ' with a message.
        If PFId = "-1" Then
            MessageBox.Show("You cannot delete this record!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim subrecordcode As String
        Dim intstrArr As String()
        Dim strFieldNames() As String
        Dim strFieldData() As String
        Dim recInfo As RecordSplitter.RecordHelper
        Dim colFieldsPositionName() As String
        Dim arrData() As String
        Dim strResponseData As String
        Dim strSymbol As String
        strFieldNames = New String(2) {}
        strFieldData = New String(2) {}
        ' Value, not Text: Mono reads a Text set in the picker's own format only.
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        strFieldNames(0) = Constants.UserConstants.PARAMCPFID2
        ' The wait cursor is set before the confirmation box, so it stays visible during the
        ' prompt. Every return path below resets it, including Cancel, which falls through to the
        ' end.
        Me.Cursor = Cursors.WaitCursor
        strFieldData(0) = PFId
        ' An empty id ends the handler silently after restoring the cursor.
        If PFId = "" Then
            Me.Cursor = Cursors.Default
            Return
        End If
        If MessageBox.Show("Are you sure to delete the selected record?", gstrMyTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

            strResponseData = GetDataFromServer(Constants.UserConstants.SERVLET_DeletePortfolioScript, strFieldNames, strFieldData, False, Nothing)
            ' A field 0 of "1" means failure, with the message in field 1. On success, field 1
            ' holds '~'-separated parts and only the first part is shown.
            colFieldsPositionName = strResponseData.Split(CChar("|"))
            If colFieldsPositionName(0) = "1" Then
                MessageBox.Show(colFieldsPositionName(1))
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                arrData = (colFieldsPositionName(1)).Split(CChar("~"))
                MessageBox.Show(arrData(0), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                'Temp solution for anumber of records existing in a PF and del
                If Modify() <> "0" Then
                    btnScriptdelete.Visible = True
                    btnScriptdelete.Enabled = True
                    btnEdit.Enabled = False
                End If
                ' Edit ends disabled whether or not entries remain, so editing needs a fresh
                ' listing through btnModify_Click.
                btnAdd.Enabled = True
                btnEdit.Enabled = False
            End If

        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists the portfolio entries of the checked symbol and returns their count ("0" for none or
    ''' an error reply).
    ''' </summary>
    Private Function Modify() As String

        ctlInheritedList.Columns(0).Width = 20
        Dim recInfoName As RecordSplitter.RecordHelper
        Dim subrecordcode As String
        Dim colFieldsPositionName() As String
        Dim strResponseDataName As String
        Dim arrData() As String
        Dim strFieldNames As String() = New String(8) {}
        Dim strFieldData As String() = New String(8) {}
        ' The to-date is reset to today and the portfolio type to its first item on each call, so
        ' the search always runs up to today for the first type.
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        strFieldNames(0) = "exchange"
        strFieldNames(1) = "Market"
        strFieldNames(2) = (Constants.UserConstants.PARAMPORTFOLIOTYPE1)
        strFieldNames(3) = "USBackOfficeId"
        strFieldNames(4) = (Constants.UserConstants.PARAMFROMDATE1)
        strFieldNames(5) = Constants.UserConstants.PARAMTODATE1
        strFieldNames(6) = "newsymbol"
        Me.Cursor = Cursors.WaitCursor

        ' Combo positions go out as 1-based codes. For example, the third exchange item (index 2)
        ' is sent as "3". Dates pass through setDate1, and the symbol comes from GetSymbol.
        strFieldData(0) = (cmbExchange.SelectedIndex + 1)
        strFieldData(1) = (cmbMarket.SelectedIndex + 1)
        strFieldData(2) = (cmbPFType.SelectedIndex + 1)
        strFieldData(3) = ctlBackOffice.SubUserBackOfficeId
        strFieldData(4) = setDate1((frmdate.Text))
        strFieldData(5) = setDate1((todate.Text))
        strFieldData(6) = GetSymbol()
        If ctlBackOffice.SubUserBackOfficeId = "" Then
        End If

        ' Market index 1 is accepted only with exchange index 1. Any other pairing shows a
        ' message, focuses the exchange box and returns "0" without a request, which callers read
        ' as no entries.
        If cmbMarket.SelectedIndex = CDbl("1") And cmbExchange.SelectedIndex <> CDbl("1") Then
            MessageBox.Show("Please select Exchange NORVEVO for Futures & Options.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Return "0"
        End If
        strResponseDataName = GetDataFromServer(Constants.UserConstants.SERVLET_SearchPortfolioScript, strFieldNames, strFieldData, False, Nothing)
        colFieldsPositionName = strResponseDataName.Split(CChar("|"))

        ' Field 2 of the '|'-split reply is the entry count and is also the value this function
        ' returns.
        If CDbl(colFieldsPositionName(2)) > 0 Then

            ' The text after the last '~' is split off, and only the part before it goes to
            ' RecordHelper for the list. For example, a reply "x~y~z" gives subRecordData "x~y",
            ' leaving "z" aside.
            Dim nextRecordCode As String = (strResponseDataName.Substring(strResponseDataName.LastIndexOf("~") + 1, strResponseDataName.Length - ((strResponseDataName.LastIndexOf("~")) + 1)))
            Dim subRecordData As String = (strResponseDataName.Substring(0, strResponseDataName.LastIndexOf("~")))
            recInfoName = New RecordHelper(subRecordData)
            ' Edit and Delete read the checked row's fields from this reply.
            Me.totalqty = strResponseDataName.Split("~"c)
            ctlInheritedList.SetMessage(recInfoName)
        Else
        End If
        Me.Cursor = Cursors.Default
        ctlInheritedList.Columns(0).Width = 20
        Return colFieldsPositionName(2)

    End Function

    ''' <summary>
    ''' Names of the Portfolio request in the slots setData fills (the last two slots are
    ''' GetDataFromServer's); the add panel stays hidden until Add or Edit.
    ''' </summary>
    Private Sub frmMypf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.UserConstants.PARAMPORTFOLIOTYPE1
        mstrNameParameters(2) = Constants.UserBean.f_BackOfficeId
        mstrNameParameters(3) = Constants.UserConstants.PARAMFROMDATE1
        mstrNameParameters(4) = Constants.UserConstants.PARAMTODATE1
        mstrNameParameters(5) = "Market"

        ' ctlBackOffice gets the shared login details. Its SubUserBackOfficeId supplies the client
        ' code for the requests here.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        cmbExchange.SelectedIndex = 0
        cmbPFType.SelectedIndex = 0
        cmbMarket.SelectedIndex = 0
        cboExchange.SelectedIndex = 0
        cboSeries.SelectedIndex = 0
        cboBUYSELL.SelectedIndex = 0
        pnlAdd.Visible = False
        ' btnScriptdelete appears only after btnDelete lists entries, and Edit is enabled only
        ' after btnModify_Click finds some.
        btnScriptdelete.Visible = False
        btnEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' Lists the entries behind the checked holding, so one of them can be edited or deleted.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' A missing selection and the Total row give the same message. OrElse keeps the Total test
        ' from reading an item when none is checked.
        If ctlInheritedList.CheckedItems.Count = 0 OrElse ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        btnDisable()
        ' Modify returns "0" both for an empty result and for the market/exchange mismatch, so in
        ' the mismatch case this box follows Modify's own message.
        If Modify() = "0" Then
            MessageBox.Show("No Records Found !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            btnEdit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds the holding typed in the add panel to the client's portfolio and lists the portfolio
    ''' again.
    ''' </summary>
    Private Sub btnScriptadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptadd.Click
        Dim lstrFieldNames(10) As String
        Dim lstrFieldData(10) As String
        Dim lstrResponse() As String

        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MessageBox.Show("please enter client code !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ctlBackOffice.Focus()
            Return
        End If
        ' The symbol is tested after trimming, so blanks alone count as empty. It is sent trimmed
        ' and upper-cased.
        If txtSymbol.Text.Trim = "" Then
            MessageBox.Show("Please Enter Symbol !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSymbol.Focus()
            Return
        End If
        If txtQty.Text = "" Then
            MessageBox.Show("Please Enter Quantity !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQty.Focus()
            Return
        ElseIf IsInteger(txtQty.Text) = False Then
            MessageBox.Show("Please Enter numbers!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQty.Focus()
            Return
        ElseIf txtPrice.Text = "" Then
            MessageBox.Show("Please Enter Price !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPrice.Focus()
            Return
        ElseIf IsPositiveNumber(txtPrice.Text) = False Then
            MessageBox.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPrice.Focus()
            Return
        End If

        ' Exchange, market and buy/sell go out as 1-based combo codes, as in the portfolio list.
        lstrFieldNames(0) = Constants.SearchConstants.PARAMEXCHANGE
        ' The exchange comes from the panel's cboExchange, while the market comes from the list
        ' filter cmbMarket.
        lstrFieldData(0) = CStr(cboExchange.SelectedIndex + 1)
        lstrFieldNames(1) = "Market"
        lstrFieldData(1) = CStr(cmbMarket.SelectedIndex + 1)
        lstrFieldNames(2) = Constants.UserBean.f_BackOfficeId
        lstrFieldData(2) = ctlBackOffice.SubUserBackOfficeId
        lstrFieldNames(3) = Constants.SearchConstants.PARAMSYMBOL
        lstrFieldData(3) = txtSymbol.Text.Trim.ToUpper
        lstrFieldNames(4) = Constants.SearchConstants.PARAMSERIES
        lstrFieldData(4) = cboSeries.Text
        lstrFieldNames(5) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        lstrFieldData(5) = CStr(cboBUYSELL.SelectedIndex + 1)
        lstrFieldNames(6) = Constants.UserConstants.PARAMQUANTITY1
        lstrFieldData(6) = txtQty.Text
        lstrFieldNames(7) = Constants.UserConstants.PARAMPRICE1
        lstrFieldData(7) = txtPrice.Text
        lstrFieldNames(8) = Constants.UserConstants.PARAMSAUDADATE1
        ' The date is sent month first with dashes and a four-digit year, whatever format the
        ' picker displays.
        lstrFieldData(8) = Strings.Format(txtSaudaDate.Value, "MM-dd-yyyy")

        Me.Cursor = Cursors.WaitCursor
        ' The wait cursor covers only the request. A field 0 of "1" shows field 1 as a plain box
        ' and leaves the panel open for correction.
        lstrResponse = GetDataFromServer(Constants.UserConstants.SERVLET_AddPortfolioScript, lstrFieldNames, lstrFieldData, False, Nothing).Split(CChar("|"))
        Me.Cursor = Cursors.Default
        If lstrResponse(0) = "1" Then
            MessageBox.Show(lstrResponse(1))
        Else
            MessageBox.Show(lstrResponse(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            pnlAdd.Hide()
            ' On success, the panel is hidden and btnRefresh_Click reloads the portfolio list.
            btnRefresh_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Disables the Buy, Sell and btnMbp buttons. Edit, Modify and the save and delete steps call
    ''' it before working on the list, and btnEnable is its counterpart.
    ''' </summary>
    Private Sub btnDisable()

        btnBuy.Enabled = False
        btnSell.Enabled = False
        btnMbp.Enabled = False

    End Sub

    Private Sub btnEnable()

        btnBuy.Enabled = True
        btnSell.Enabled = True
        btnMbp.Enabled = True

    End Sub

    ''' <summary>
    ''' Opens the security search form with this form as caller and passes the name
    ''' ReceiveSelectedScript along with mobjSearchedScriptSearchForm. Any exception is shown in a
    ''' box titled with the form text, and the Finally block resets the cursor either way.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try

            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False)

        Catch exp As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnSecuritySearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click
        ' The exchange id is looked up from the panel's exchange text, and the market argument is
        ' fixed at 1.
        ScriptSearch(gobjUtilityEMS.GetExchangeId(CType(CType(Me.cboExchange, Windows.Forms.ComboBox).Text, System.String)), CType("1", Integer))
    End Sub

    ''' <summary>
    ''' Returns True after restoring, showing and activating the first MDI child of the given type.
    ''' frmMultiLegMW children are always skipped, so passing that type gives False.
    ''' </summary>
    Private Function IsFormAlreadyOpen(ByVal pobjType As System.Type) As Boolean
        Dim frmChildForm As Form

        For Each frmChildForm In MdiChildren
            If frmChildForm.GetType() Is GetType(frmMultiLegMW) Then
                Continue For
            ElseIf frmChildForm.GetType() Is pobjType Then
                frmChildForm.WindowState = FormWindowState.Normal
                frmChildForm.Show()
                frmChildForm.Activate()
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            ' Exit Sub inside the Try still runs the Finally block. Even ignored events therefore
            ' hide the sender and bring this form forward.
            If e Is Nothing OrElse e.Caller Is Nothing Then Exit Sub
            ' Only results for a search opened by this form are used. The caller's window handle
            ' is compared with this form's through their hash codes.
            If Not DirectCast(e.Caller, Windows.Forms.Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                Exit Sub
            End If


            Dim objScriptColl As ScriptCollection
            Dim objScript As IScript
            Dim strExchangeId As String
            Dim strMarketId As String
            Dim strInstType As String = Constants.General.SGT_EQUITY_VALUE

            objScriptColl = e.Script

            If objScriptColl.Count > 0 Then '(The collection will contain only one value)
                objScript = objScriptColl.Item(0)
                strExchangeId = CStr(objScript.ExchangeId)
                strMarketId = CStr(objScript.MarketId)


                ' Market ids at or above the derivative value are cast to Contract, and a segment
                ' is derived from the instrument name. Lower ids are cast to Security and fill the
                ' panel's symbol and series.
                If strMarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                    Dim objContract As Contract
                    objContract = CType(objScript, Contract)
                    strInstType = CStr(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName))
                Else
                    Me.txtSymbol.Text = objScript.Symbol
                    Me.cboSeries.SelectedItem = CType(objScript, Security).Series
                    Exit Sub

                End If

            End If

        Catch ex As Exception
            ' Errors are dropped here apart from resetting the cursor, and the Finally block still
            ' runs.
            Cursor = Cursors.Default
        Finally
            ' sender is late-bound, so Hide is resolved at run time. This form is then made
            ' visible and activated in the sender's place.
            If sender IsNot Nothing Then
                sender.Hide()
            End If

            Me.Visible = True
            Me.Activate()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Closes the add panel without saving, and the typed values stay in the boxes.
    ''' </summary>
    Private Sub btnPnlclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlclose.Click
        pnlAdd.Visible = False
    End Sub
    ''' <summary>
    ''' Saving the listview to a CSV file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mntExportAsCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntExportAsCSV.Click

        Dim swExportedData As StreamWriter

        Dim dlgSaveFile As New SaveFileDialog
        Dim intColumnCount As Integer
        Dim intRowCount As Integer
        Dim strHeaderText As String
        Dim strData As String
        Dim strFileName As String
        Dim sbExportedData As New StringBuilder
        ' Set the default values for the saving the file 
        dlgSaveFile.AddExtension = True
        dlgSaveFile.DefaultExt = "*.csv"
        dlgSaveFile.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' The dialog opens in the application's start folder. A cancelled dialog ends the export
        ' before anything is written.
        dlgSaveFile.InitialDirectory = Application.StartupPath

        ' Show Save File Dialog
        If dlgSaveFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

        Try

            ' CheckPathExists and CheckFileExists are dialog settings rather than tests of the
            ' chosen file. CheckPathExists is True by default, so the branch is normally entered.
            If dlgSaveFile.CheckPathExists() Then

                ' Check if file already exists
                If dlgSaveFile.CheckFileExists() Then
                    'Ignore dialog result and overwrite the file without asking
                End If

                ' Set the cursor as wait cursor
                Me.Cursor = Cursors.WaitCursor

                strFileName = dlgSaveFile.FileName

                ' Open File 
                swExportedData = New StreamWriter(strFileName, False)

                'Set column headings
                For intColumnCount = 1 To ctlInheritedList.Columns.Count - 1
                    ' Columns start at 1, skipping the narrow column 0, and any column with an
                    ' empty header is left out of both the header and the data rows, keeping them
                    ' aligned. Each value is followed by a comma, so every line ends with one.
                    If ctlInheritedList.Columns(intColumnCount).Text = "" Then Continue For
                    strHeaderText = ctlInheritedList.Columns(intColumnCount).Text
                    sbExportedData.Append(strHeaderText).Append(",")
                Next
                swExportedData.WriteLine(sbExportedData.ToString())
                ' The builder is cleared after each line so it can be reused for the next row.
                sbExportedData.Remove(0, sbExportedData.Length)


                'for each row insert data as per column values
                If ctlInheritedList.Items.Count > 0 Then strData = ctlInheritedList.Items(0).SubItems(0).Text
                ' Rows are written in list order, including a Total row if the list has one, with
                ' the same column filter as the header.
                For intRowCount = 0 To ctlInheritedList.Items.Count - 1

                    For intColumnCount = 1 To ctlInheritedList.Columns.Count - 1
                        If ctlInheritedList.Columns(intColumnCount).Text = "" Then Continue For
                        strData = ctlInheritedList.Items(intRowCount).SubItems(intColumnCount).Text
                        sbExportedData.Append(strData).Append(",")
                    Next
                    swExportedData.WriteLine(sbExportedData.ToString())
                    sbExportedData.Remove(0, sbExportedData.Length)
                Next

                sbExportedData = Nothing

                ' The writer is closed here and then set to Nothing, so the close in the Finally
                ' block runs only when the export failed earlier.
                swExportedData.Flush()
                swExportedData.Close()
                swExportedData = Nothing
                Me.Cursor = Cursors.Default()
                MessageBox.Show("Data Successfully stored to " + strFileName, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.Cursor = Cursors.WaitCursor

                'Open the csv file in the excel sheet....
                'Only if the file saved in .csv file
                If Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then

                    ' Mid is 1-based, so starting at Length - 2 takes the last three characters.
                    ' For "a.csv" (length 5) it reads from position 3, giving "csv". A .csv file
                    ' goes to the first Shell command, and if that launch throws, Notepad opens it
                    ' instead. A .txt file goes to Notepad, and other extensions open nothing.
                    Try
                        Shell("excel """ & strFileName & """", AppWinStyle.NormalFocus)
                    Catch excp As Exception
                        Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)
                    End Try

                    'Open the txt file in the notepad....
                ElseIf Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Any failure while writing or launching lands here with the exception text, and the
            ' Finally block still closes an open writer.
            MessageBox.Show("Some Error Occured While Saving the File " & Microsoft.VisualBasic.vbCrLf & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            If swExportedData IsNot Nothing Then
                swExportedData.Close()
            End If
        End Try

    End Sub

End Class
