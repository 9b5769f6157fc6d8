' Drives a form for keeping arbitrage portfolios and the weighted symbol or index records inside
' them, passing user input to the ArbitragePortfolio and ArbitragePortfolioDetails objects and
' showing their results in a combo box and a list view. Button captions act as the form's mode
' flags: FillPortfolioDetails switches between entering a new portfolio and working with existing
' ones, and FillPortfolios switches the record area between the Add and Edit states. An edit must
' run in order: PreEditPortfolioDetails loads the chosen record into a field, FillPortfolios
' copies it into the inputs, and SavePortfolioDetails later reads that field back to keep the
' record's stored identifiers. A table of loaded portfolios is shared between listing, adding and
' editing so a record's parent portfolio can be found again.
Imports System.Data.SqlClient
Imports System.Web
Imports GUI
Imports Utilities
Imports RecordSplitter.RecordHelper
Imports Constants.CommodityConst
Imports Constants.FutureBasisConst
Imports InheritedList.InheritedList
Imports System.ComponentModel
Imports DataForStocks.GetDataForStocks
Imports Constants.CurrencyConst
Partial Public Class frmPortfolio
    Inherits GUI.cmpForm
#Region "Coustom"
    ''' <summary>
    ''' Portfolios keyed by their ID, refilled by ListPortfolios and extended when a new portfolio
    ''' is saved; PreEditPortfolioDetails uses it to find a record's parent portfolio.
    ''' </summary>
    Private mobjArbitragePortfolioHash As System.Collections.Hashtable
    ''' <summary>
    ''' Record loaded by PreEditPortfolioDetails; FillPortfolios shows it and SavePortfolioDetails
    ''' reuses its exchange, market, ID, segment, token and row state when the edit is stored.
    ''' </summary>
    Private mobjArbitragePortfolioDetails As ArbitragePortfolioDetails
    ''' <summary>
    ''' True once SavePortfolioDetails has stored an edited record.
    ''' </summary>
    Private mblnRecordSaved As Boolean

#End Region

#Region "Constructors/Destuctors"
    ''' <summary>
    ''' Create a New Instance of frmPortfolio
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        ' The base form is built first, then the designer controls, and only then is the stock
        ' data source handed to Portfolio.
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Portfolio.GetDataForStocks = pobjGetDataForStocks
    End Sub
#End Region

#Region "Loading Form/Setting Controls"
    ''' <summary>
    '''  Initial Padd Action for Form handling Buttons
    ''' and pupulate the Fields from database
    ''' </summary>
    Private Sub frmPortfolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ListPortfolios()
            ' Fills the record list with the same listing call that the fetch button uses when no
            ' portfolio is chosen.
            lstPortfolioDetails.SetMessage(ArbitragePortfolioDetails.ListPortfolioDetails(""))
            ' The contract is set before the portfolio, because selecting a portfolio raises
            ' SelectedIndexChanged, which then overrides the contract with that portfolio's
            ' FutureLeg.
            If cboPContract.Items.Count > 0 Then
                cboPContract.SelectedIndex = 0
            End If
            If cboPortfolios.Items.Count > 0 Then
                cboPortfolios.SelectedIndex = 0
            End If
            ' For Symbol and Series
            txtSymbolIndex.CharacterCasing = CharacterCasing.Upper
            txtSeries.CharacterCasing = CharacterCasing.Upper
            ' The series box, its label and the name box start hidden; the name box appears only
            ' while a new portfolio is being entered.
            txtSeries.Visible = False
            lblSeries.Visible = False
            txtName.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Switches to new-portfolio mode: the name box replaces the portfolio combo and the delete
    ''' button becomes a cancel button.
    ''' </summary>
    Private Sub btnAddPortfolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPortfolio.Click
        FillPortfolioDetails(True)
    End Sub

    ''' <summary>
    ''' To save the given Portfolio
    ''' </summary>
    Private Sub btnSavePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            If txtName.Text.Trim = "" Then
                MessageBox.Show("Please Insert Some Text..", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtName.Focus()
            Else
                Dim lobjArbitragePortfolio As ArbitragePortfolio
                ' The contract is stored one above the combo index, so the first entry (index 0)
                ' is saved as 1.
                lobjArbitragePortfolio = New ArbitragePortfolio(txtName.Text.Trim, cboPContract.SelectedIndex + 1)
                If lobjArbitragePortfolio.Add() Then
                    MessageBox.Show("Successfully added", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' A successful add shows the portfolio in the combo and puts it into the table
                    ' under mintID, the key later used for lookups by a record's parent ID.
                    cboPortfolios.Items.Add((lobjArbitragePortfolio))
                    mobjArbitragePortfolioHash.Add(lobjArbitragePortfolio.mintID, lobjArbitragePortfolio)
                End If
                ' The form returns to the existing-portfolio mode whether or not Add succeeded.
                FillPortfolioDetails(False)
            End If
            txtName.SelectAll()
            txtName.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' To Delete entire Portfolio and its details
    ''' </summary>
    Private Sub btnDeletePortfolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The caption is set to this value only by FillPortfolioDetails in new-portfolio mode,
            ' so here the button just cancels entry of a new portfolio.
            If btnDeletePortfolio.Text = "&CancelPortfolio" Then
                FillPortfolioDetails(False)
            Else
                Dim lobjArbitragePortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
                Dim lstrResult As String
                If lobjArbitragePortfolio Is Nothing Then
                    MessageBox.Show("Please select portfolio to Delete", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("Are you sure you want to delete portfolio and its all details?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        If lobjArbitragePortfolio.Delete(lstrResult) Then
                            MessageBox.Show(lstrResult, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            cboPortfolios.Items.Remove((lobjArbitragePortfolio))
                            ' Runs backward because removing an item shifts the later indices;
                            ' each row whose second column holds the deleted portfolio's ID is
                            ' removed from the list view.
                            For intLoopCounter As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                                If lstPortfolioDetails.Items(intLoopCounter).SubItems(1).Text.Trim = lobjArbitragePortfolio.ID Then
                                    lstPortfolioDetails.Items(intLoopCounter).Remove()
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' To Adjust the Records in given Portfolio
    ''' </summary>
    Private Sub btnAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Adds a new record; because the edit caption is not "&Save" in the Add state,
            ' SavePortfolioDetails takes its insert path.
            SavePortfolioDetails()
            txtSymbolIndex.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the edit cycle from the edit button caption: "&amp;Save" stores the pending edit and
    ''' returns to the Add state only when it was stored, so a failed save keeps the edit open;
    ''' "&amp;Edit" loads the selected row and, as PreEditPortfolioDetails throws when no row is
    ''' selected, the form only changes state after a row is loaded.
    ''' </summary>
    Private Sub SetRecord()
        If btnEditRecord.Text = "&Save" Then
            SavePortfolioDetails()
            If mblnRecordSaved Then
                FillPortfolios(True)
            End If
        ElseIf btnEditRecord.Text = "&Edit" Then
            PreEditPortfolioDetails()
            FillPortfolios(False)
        End If
        txtSymbolIndex.Focus()
    End Sub

    Private Sub btnEditRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRecord.Click
        Try
            Cursor = Cursors.WaitCursor
            SetRecord()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDeleteRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRecords.Click

        ' While editing, this button is "&Cancel" and drops the edit without saving by returning
        ' to the Add state.
        If btnDeleteRecords.Text = "&Cancel" Then
            FillPortfolios(True)
        ElseIf btnDeleteRecords.Text = "&Delete" Then
            If lstPortfolioDetails.SelectedItems IsNot Nothing AndAlso lstPortfolioDetails.SelectedItems.Count > 0 Then
                If MessageBox.Show("Are you sure, You want to delete Selected Record?" _
                , Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Try
                        Cursor = Cursors.WaitCursor
                        ' Only the first selected row is deleted; its first column holds the
                        ' record ID, and CInt throws if that text is not numeric.
                        Dim lintIDPortfolioDetails As Integer = CInt(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim)
                        Dim lobjArbitragePortfolioDetails As New ArbitragePortfolioDetails(lintIDPortfolioDetails)
                        Dim lstrResult As String
                        If lobjArbitragePortfolioDetails.Delete(lstrResult) Then
                            MessageBox.Show(lstrResult, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' After removal the first remaining row, if any, is selected so the
                            ' next delete or edit has a target.
                            lstPortfolioDetails.SelectedItems.Item(0).Remove()
                            If lstPortfolioDetails.Items.Count > 0 Then
                                lstPortfolioDetails.Items.Item(0).Selected = True
                            End If
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        Cursor = Cursors.Default
                    End Try

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the selected Record of the given Portfolio for editing
    ''' </summary>
    Private Sub PreEditPortfolioDetails()
        If lstPortfolioDetails.SelectedItems IsNot Nothing AndAlso lstPortfolioDetails.SelectedItems.Count > 0 Then
            Try
                ' The record ID comes from the first column of the first selected row.
                Dim lintID As Integer = CInt(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim)
                Dim lobjArbitragePortfolioDetails As New ArbitragePortfolioDetails(lintID)
                ' Loads the stored field values of the record into the object before it is used
                ' below.
                lobjArbitragePortfolioDetails.PreEdit(lintID)
                Dim lobjArbitragePortfolio As ArbitragePortfolio
                ' The parent portfolio is found through the record's mintAPID, so the table must
                ' already hold that portfolio.
                lobjArbitragePortfolio = CType(mobjArbitragePortfolioHash.Item(lobjArbitragePortfolioDetails.mintAPID), ArbitragePortfolio)
                cboPortfolios.SelectedItem = lobjArbitragePortfolio
                ' Kept for the later save, which needs the record's stored identifiers that the
                ' inputs do not show.
                mobjArbitragePortfolioDetails = lobjArbitragePortfolioDetails
                ' Selecting the portfolio has already set the contract through
                ' SelectedIndexChanged; it is set again here from the same FutureLeg.
                cboPContract.SelectedIndex = Convert.ToInt16(lobjArbitragePortfolio.FutureLeg)
            Catch ex As Exception
                ' Rethrows so the calling handler shows the message in its own box.
                Throw
            End Try
        Else
            Throw New Exception("Please Select Row for Edit")
        End If
    End Sub

    ''' <summary>
    ''' Save an Record in the given Portfolio
    ''' </summary>
    Private Sub SavePortfolioDetails()
        ' Reset on every call so SetRecord only sees true when this call stored an edit.
        mblnRecordSaved = False
        ' Each required input must be non-empty, including the series box, and both combos must
        ' have a selection.
        If cboPortfolios.SelectedIndex = -1 Or cboPContract.SelectedIndex = -1 Or txtSeries.Text.Trim = "" Or txtSymbolIndex.Text.Trim = "" Or txtWeightage.Text.Trim = "" Then
            MessageBox.Show("Some of the Field is Empty?", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf CDbl(txtWeightage.Text.Trim) > 100 Then
            MessageBox.Show("Weightage should not be more then 100%?", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                Dim lobjArbitragePortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
                If lobjArbitragePortfolio Is Nothing Then
                    MessageBox.Show("Please Select Portfolio.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                ' Flag values: 2 when the index option is checked, 1 for the symbol option, 0 when
                ' neither is checked.
                Dim lintIndexStockFlag As Integer
                If optIndex.Checked Then
                    lintIndexStockFlag = CInt("2")
                ElseIf optSymbol.Checked Then
                    lintIndexStockFlag = CInt("1")
                Else : lintIndexStockFlag = CInt("0")
                End If
                Dim lobjArbitragePortfolioDetails As ArbitragePortfolioDetails
                If btnEditRecord.Text = "&Save" Then
                    ' The edited record is built from the inputs plus the identifiers kept from
                    ' PreEditPortfolioDetails, with the contract again stored as the combo index
                    ' plus one.
                    lobjArbitragePortfolioDetails = New ArbitragePortfolioDetails(CType(lobjArbitragePortfolio.ID, Integer), lintIndexStockFlag, mobjArbitragePortfolioDetails.mintIDExchange, mobjArbitragePortfolioDetails.mintIDmarket, mobjArbitragePortfolioDetails.mintID, mobjArbitragePortfolioDetails.mintIDSegment, mobjArbitragePortfolioDetails.mintToken, txtSymbolIndex.Text.Trim, txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), mobjArbitragePortfolioDetails.mintRowstate, cboPContract.SelectedIndex + 1)
                    Dim lstrResult As RecordSplitter.RecordHelper
                    lstrResult = lobjArbitragePortfolioDetails.Edit()

                    ' The old row is dropped before the returned row is added so the record is not
                    ' listed twice; the selected row is checked first, and otherwise the list is
                    ' searched from the end until the first row with the record ID is found.
                    If lstPortfolioDetails.SelectedItems.Count > 0 AndAlso CDbl(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                        lstPortfolioDetails.SelectedItems.Item(0).Remove()
                    Else
                        For intLoopCounter As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                            If CDbl(lstPortfolioDetails.Items(intLoopCounter).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                                lstPortfolioDetails.Items(intLoopCounter).Remove()
                                Exit For
                            End If
                        Next
                    End If
                    lstPortfolioDetails.AddListViewRows(lstrResult)
                    ' Only this edit path sets the flag; a plain add leaves it false.
                    mblnRecordSaved = True

                Else
                    ' A new record has no stored identifiers yet, so exchange, market, ID,
                    ' segment, token and row state are passed as 0.
                    lobjArbitragePortfolioDetails = New ArbitragePortfolioDetails(CType(lobjArbitragePortfolio.ID, Integer), lintIndexStockFlag, 0, 0, 0, 0, 0, txtSymbolIndex.Text.Trim, txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), 0, cboPContract.SelectedIndex + 1)
                    Dim lstrResult As RecordSplitter.RecordHelper
                    lstrResult = lobjArbitragePortfolioDetails.Add()
                    ' The row returned by Add is appended to the list; the inputs keep their
                    ' values for the next entry.
                    lstPortfolioDetails.AddListViewRows(lstrResult)

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' To Fill Portfiolios as Per State(Add/Edit)
    ''' </summary>
    ''' <param name="makeEmpty">True to return to the Add state, False to show the Record being edited</param>
    Private Sub FillPortfolios(ByVal makeEmpty As Boolean)
        ' True returns to the Add state with cleared inputs; False shows the loaded record and
        ' turns the edit and delete buttons into Save and Cancel.
        If makeEmpty Then
            btnEditRecord.Text = "&Edit"
            btnDeleteRecords.Text = "&Delete"
            pnlPortfolio.Visible = True
            txtName.Text = ""
            txtSymbolIndex.Text = ""
            txtWeightage.Text = ""
            btnAddRecord.Visible = True
        Else
            btnEditRecord.Text = "&Save"
            btnDeleteRecords.Text = "&Cancel"
            pnlPortfolio.Visible = False
            ' In the edit state the name box shows the record's token.
            txtName.Text = mobjArbitragePortfolioDetails.mintToken
            txtSeries.Text = mobjArbitragePortfolioDetails.mstrSeries
            txtSymbolIndex.Text = mobjArbitragePortfolioDetails.mstrSysmbolIndex
            txtWeightage.Text = mobjArbitragePortfolioDetails.mdblWeightage
            If mobjArbitragePortfolioDetails.mintIndexStockFlag = 2 Then
                optIndex.Checked = True
            ElseIf mobjArbitragePortfolioDetails.mintIndexStockFlag = 1 Then
                optSymbol.Checked = True
            End If
            ' Checking an option above can replace the symbol, so it is set again.
            txtSymbolIndex.Text = mobjArbitragePortfolioDetails.mstrSysmbolIndex
            btnAddRecord.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switches between entering a new Portfolio and working with the existing ones
    ''' </summary>
    Private Sub FillPortfolioDetails(ByVal makeEmpty As Boolean)
        ' True shows the name box and Save button for a new portfolio and hides the record panel;
        ' False restores the combo and record panel.
        If makeEmpty Then
            cboPortfolios.Visible = False
            txtName.Visible = True
            pnlRecords.Visible = False
            btnAddPortfolio.Visible = False
            btnSavePortfolio.Visible = True
            btnDeletePortfolio.Text = "&CancelPortfolio"
            btnFatchPortfolioDetails.Visible = False
        Else
            cboPortfolios.Visible = True
            txtName.Visible = False
            pnlRecords.Visible = True
            btnAddPortfolio.Visible = True
            btnSavePortfolio.Visible = False
            btnDeletePortfolio.Text = "&DeletePortfolio"
            btnFatchPortfolioDetails.Visible = True
        End If
    End Sub

#End Region

#Region "Populate Portfolio Details"
    ''' <summary>
    '''  To Lest the All Aribitrage Portfolio
    ''' </summary>
    Public Sub ListPortfolios()
        Try
            ' The table returned by ListShared replaces the field; ListShared also refills the
            ' combo, so the combo and the table hold the same portfolios.
            If mobjArbitragePortfolioHash Is Nothing Then
                mobjArbitragePortfolioHash = New Hashtable
            Else
                mobjArbitragePortfolioHash.Clear()
            End If
            mobjArbitragePortfolioHash = ArbitragePortfolio.ListShared(cboPortfolios, Nothing, Nothing)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Displays the Arbitrage Portfolio Details
    ''' </summary>
    Private Sub btnFatchPortfolioDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatchPortfolioDetails.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim lobjArbitragePortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
            Dim lstrItemList As RecordSplitter.RecordHelper
            If lobjArbitragePortfolio Is Nothing Then
                ' With no portfolio chosen, the same listing as at load is used.
                lstrItemList = ArbitragePortfolioDetails.ListPortfolioDetails("")

            Else

                ' Otherwise only the details of the chosen portfolio are listed, filtered by its
                ' ID as a string.
                lstrItemList = ArbitragePortfolioDetails.ListPortfolioDetails((lobjArbitragePortfolio.ID.ToString))

            End If
            lstPortfolioDetails.SetMessage(lstrItemList)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    Private Sub cboPortfolios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPortfolios.SelectedIndexChanged
        Dim lobjArbitragePortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
        If lobjArbitragePortfolio IsNot Nothing Then
            ' Keeps the contract combo in step with the chosen portfolio's FutureLeg.
            cboPContract.SelectedIndex = lobjArbitragePortfolio.FutureLeg
        End If
    End Sub

    Private Sub txtWeightage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeightage.GotFocus
        ' Selecting the text on focus lets a typed value replace the old weightage.
        txtWeightage.SelectAll()
    End Sub

    ''' <summary>
    ''' Checking the index option fills the symbol with "Nifty", and unchecking it clears the
    ''' symbol; FillPortfolios therefore sets the symbol again after choosing an option.
    ''' </summary>
    Private Sub optIndex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optIndex.CheckedChanged
        If optIndex.Checked Then
            txtSymbolIndex.Text = "Nifty"
            txtSymbolIndex.SelectAll()
        Else
            txtSymbolIndex.Text = ""
        End If
        txtSymbolIndex.Focus()
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Enter in the name box saves the new portfolio just as the Save button does.
            btnSavePortfolio_Click(btnSavePortfolio, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmPortfolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form.
            Me.Close()
        End If
    End Sub

    Private Sub txtSymbolIndex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbolIndex.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Enter in the symbol box runs the same edit or save step as the edit button, chosen
            ' by its current caption.
            SetRecord()
        End If
    End Sub
End Class
