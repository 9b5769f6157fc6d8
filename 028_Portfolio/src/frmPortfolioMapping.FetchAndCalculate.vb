' Drives a form that compares two portfolios. Loading fills both selectors. Fetching details loads
' a list for each chosen portfolio. Fetching prices writes cash and future prices into both lists.
' Calculating then sizes the portfolios from either a quantity or an amount. The map mTEMKeyHash
' links the two fetch steps: the detail fetch clears it, and the price fetch first fills it with
' tokens from both lists and then with the prices returned for them. Details must be fetched
' before prices or a calculation. The weightage and lot buttons each change one selected row and
' recalculate only when an amount is present.
Imports RecordSplitter
Imports Constants
Imports GetDataForStocks

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm




#Region " Windows Form Designer generated code "

#End Region


    Private Sub frmPortfolioMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            pnlPortfolio1.Visible = False
            pnlPortfolio2.Visible = False
            pnlCalculatedPrice.Visible = False

            ' The form opens at a height of 120, showing only the selectors; the detail fetch
            ' grows it to 456 when the three panels become visible.
            Me.Height = 120

            Dim arrListControlName As New ArrayList
            Dim arrListControlValue As New ArrayList

            ' ListShared receives one name/value pair, checkWeightage with 1, along with
            ' cboPortfolios1 to fill; cboPortfolios2 is then filled from whatever items that call
            ' placed in the first combo.
            arrListControlName.Add("checkWeightage")
            arrListControlValue.Add(1)
            ArbitragePortfolio.ListShared(cboPortfolios1, arrListControlName, arrListControlValue)


            ' The array gets an upper bound of Count - 1, which is one slot per item; with an
            ' empty combo the bound is -1, the array is empty and cboPortfolios2 just ends up
            ' cleared.
            Dim arrOfPortfolio(cboPortfolios1.Items.Count - 1) As ArbitragePortfolio
            cboPortfolios1.Items.CopyTo(arrOfPortfolio, 0)

            cboPortfolios2.Items.Clear()
            cboPortfolios2.DisplayMember = "Name"
            cboPortfolios2.Items.AddRange(arrOfPortfolio)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
            cboPortfolios1.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Requests prices for every token in mTEMKeyHash in a single call, stores them back into the
    ''' map and pushes them into both lists through SetListOfCashAndFuturePrice.
    ''' </summary>
    Private Sub btnFatchPrices_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnFatchPrices.Click
        Try
            Cursor = Cursors.WaitCursor
            If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                Throw New Exception("Please fetch portfolio detail first.")
            End If
            ' Tokens are gathered only while the map is empty, which the detail fetch guarantees
            ' after each load; repeated price fetches reuse the keys already there.
            If mTEMKeyHash.Count <= 0 Then
                GetTokens(lstPortfolio1)
                GetTokens(lstPortfolio2)
            End If
            Dim lTokens(mTEMKeyHash.Count - 1) As String
            mTEMKeyHash.Keys.CopyTo(lTokens, 0)
            ' The tokens go out as one comma-separated string, e.g. tokens A1 and B2 become
            ' "A1,B2".
            Dim lKeys As String = String.Join(",", lTokens)
            Dim lCashPrices As RecordHelper = ArbitrageTransaction.GetListOfCashAndFuturePrice(lKeys)
            Dim i As Int16
            ' The loop starts at record 1, so record 0 of the reply is never read; field 0 of each
            ' record is the map key and field 1 the price stored under it.
            For i = 1 To lCashPrices.numberOfRecords - 1
                mTEMKeyHash.Item(lCashPrices.getField(i, 0)) = lCashPrices.getField(i, 1)
            Next
            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio1)
            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio2)
            ' With a quantity entered, the calculation is rerun so the totals use the newly
            ' fetched prices.
            If txtQuantity.Text.Trim <> "" Then
                btnCalculate_Click(Nothing, Nothing) ' Calculate portfolio again
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFetchPortfolioDetails_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnFetchPortfolioDetails.Click
        Dim lIsEquity As Boolean
        Try
            Cursor = Cursors.WaitCursor

            lIsEquity = True
            ' Clearing the amount makes the weightage and lot buttons skip recalculation until a
            ' calculation runs again, and resetting the cash price label to "0" makes portfolio 2
            ' fall back to -1 in those buttons.
            txtQuantity.Clear()
            txtAmount.Clear()
            lblCashPriceVal.Text = "0"
            Dim lPortfolio1Id As String
            Dim lPortfolio As ArbitragePortfolio = CType(cboPortfolios1.SelectedItem, ArbitragePortfolio)
            If lPortfolio Is Nothing Then
                cboPortfolios1.Focus()
                Throw New Exception("Please select 1st Portfolio1")
            End If
            lPortfolio1Id = lPortfolio.ID.ToString

            lPortfolio = CType(cboPortfolios2.SelectedItem, ArbitragePortfolio)
            If lPortfolio Is Nothing Then
                cboPortfolios2.Focus()
                Throw New Exception("Please select 2ed Portfolio")
            End If
            Dim lPortfolio2Id As String
            lPortfolio2Id = lPortfolio.ID.ToString

            ' The two IDs are compared as strings after ToString, so choosing the same portfolio
            ' in both combos is rejected.
            If lPortfolio1Id = lPortfolio2Id Then
                Throw New Exception("Please select Diffrent Portfolio.")
            End If

            ' The map is cleared before the lists are loaded, so any load forces tokens to be
            ' collected again.
            mTEMKeyHash.Clear()
            Dim mMessage As RecordHelper = ArbitrageTransaction.List(lPortfolio1Id)
            lstPortfolio1.SetMessage(mMessage)
            If CType(mMessage.getField(5, 11), Double) = 2 Then
                lIsEquity = True
            End If

            ' The second list is loaded before its field 11 of record 5 is tested, so when that
            ' value is 2 both lists stay filled even though the load ends in an error.
            mMessage = ArbitrageTransaction.List(lPortfolio2Id)
            lstPortfolio2.SetMessage(mMessage)
            If CType(mMessage.getField(5, 11), Double) = 2 Then
                lIsEquity = True
                ' The quantity is filled in before the exception is thrown, so it stays in the box
                ' after the error. The panels stay hidden.
                txtQuantity.Text = mMessage.getField(5, 2)
                Throw New Exception("You can not select 2Ed Portfolio as Nifty.")
            End If

            ' Choosing between quantity and amount here also chooses the path of
            ' btnCalculate_Click, which branches on txtQuantity.ReadOnly; a single row in either
            ' list opens the quantity box, otherwise the amount box is used.
            If lstPortfolio1.Items.Count = 1 Or lstPortfolio2.Items.Count = 1 Then
                If lIsEquity Then
                    txtQuantity.ReadOnly = False
                    txtAmount.ReadOnly = True
                    txtQuantity.Focus()
                End If
            Else
                txtQuantity.ReadOnly = True
                txtAmount.ReadOnly = False
            End If
            ' Focusing item 0 of each non-empty list marks the first row; the count checks avoid
            ' indexing an empty list.
            If lstPortfolio1.Items.Count > 0 Then
                lstPortfolio1.Items.Item(0).Focused = True
            End If
            If lstPortfolio2.Items.Count > 0 Then
                lstPortfolio2.Items.Item(0).Focused = True
            End If

            pnlPortfolio1.Visible = True
            pnlPortfolio2.Visible = True
            pnlCalculatedPrice.Visible = True
            Me.Height = 456
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Applies an edited weightage to the selected row of portfolio 1 and, when an amount exists,
    ''' recalculates portfolio 1 with every row's lots reset.
    ''' </summary>
    Private Sub ChangWeightAge1_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ChangWeightAge1.Click
        Try
            If txtWeightage1.Text.Trim = "" Then
                MessageBox.Show("Please Enter Weightage", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim j As Int16
            Dim lListViewItem As ListViewItem
            ' The edit only goes ahead when CheckSelectedRowIsTotalRow returns True for the list.
            If CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                ' CDbl keeps the fraction before formatting, so "12.6" becomes "12.60",
                ' as portfolio 2 does.
                lstPortfolio1.SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(txtWeightage1.Text), ".00")
                ' RemoveTotal runs before any recalculation, as btnCalculate_Click also removes
                ' both totals before it calculates.
                RemoveTotal(lstPortfolio1)
                If txtAmount.Text.Trim <> "" Then
                    For j = 0 To lstPortfolio1.Items.Count - 1
                        lListViewItem = lstPortfolio1.Items(j)
                        ' Column 8 holds actual lots. Portfolio 1's lots are zeroed before its next
                        ' recalculation.
                        lListViewItem.SubItems(8).Text = 0 'reset lots to 0
                    Next
                    ' Portfolio 1 is always calculated here with -1 as the second argument, while
                    ' portfolio 2's button may pass the cash price.
                    txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ChangWeightAge2_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ChangWeightAge2.Click
        Try
            If txtWeightage2.Text.Trim = "" Then
                MessageBox.Show("Please Enter weightage", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                lstPortfolio2.SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(txtWeightage2.Text), ".00")
                RemoveTotal(lstPortfolio2)
                If txtAmount.Text.Trim <> "" Then
                    Dim j As Int16
                    Dim lListViewItem As ListViewItem
                    For j = 0 To lstPortfolio2.Items.Count - 1
                        lListViewItem = lstPortfolio2.Items(j)
                        lListViewItem.SubItems(8).Text = 0 'reset lots to 0
                    Next
                    ' The label holds a positive cash price only after the quantity path of
                    ' btnCalculate_Click set it; CInt rounds the text first, so "0.4" becomes 0
                    ' and the -1 form is used.
                    If CInt(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Two paths, picked by txtQuantity.ReadOnly: the quantity path fills the first row of
    ''' portfolio 1 directly from the quantity and then sizes portfolio 2 against its cash price;
    ''' the amount path lets CalculatePortfolio size both lists from txtAmount.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim lCashPrice, lFuturePrice, lLotSize As Double
        Dim lWeightage As Integer
        Dim lListViewItem As ListViewItem

        Try
            Dim i, lNumberOfColumns As Integer
            Dim lHeaderName As String
            Dim lCurrentListViewSubItem As ListViewItem.ListViewSubItem
            RemoveTotal(lstPortfolio1)
            RemoveTotal(lstPortfolio2)
            If txtQuantity.ReadOnly = False Then
                If txtQuantity.Text.Trim = "" OrElse Not IsNumeric(txtQuantity.Text) Then
                    txtQuantity.Focus()
                    Throw New Exception("Please give proper Quantity for calculating portfolios")
                End If
                ' Only the first row of portfolio 1 is visited, column by column, and each column
                ' is matched by its header text; later columns use the future price and lot size
                ' held from earlier ones, so the column order decides the results.
                lNumberOfColumns = lstPortfolio1.Items.Item(0).SubItems.Count - 1
                For i = 0 To lNumberOfColumns
                    lHeaderName = lstPortfolio1.Columns(i).Text
                    lCurrentListViewSubItem = lstPortfolio1.Items(0).SubItems(i)
                    Select Case lHeaderName.Trim.ToUpper
                        Case "WEIGHTAGE"
                            lWeightage = CInt(lCurrentListViewSubItem.Text)
                            ' lFuturePrice here is whatever an earlier FUTURE PRICE column set, or
                            ' 0 if none came first; the FUTURE PRICE case writes the amount again.
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * lFuturePrice * 100

                        Case "CASH PRICE"
                            lCashPrice = CDbl(lCurrentListViewSubItem.Text)
                            lblCashPriceVal.Text = lCurrentListViewSubItem.Text
                            lblBestBuyCashPriceVal.Text = lCurrentListViewSubItem.Text
                            lblBestSellCashPriceVal.Text = lCurrentListViewSubItem.Text

                        Case "FUTURE PRICE"
                            lFuturePrice = CDbl(lCurrentListViewSubItem.Text)
                            lblFutPriceVal.Text = lCurrentListViewSubItem.Text
                            ' Amount is quantity × future price × 100, e.g. quantity 2 at 150.5
                            ' gives 30100.
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * lFuturePrice * 100

                        Case "LOT SIZE"
                            lLotSize = CDbl(lCurrentListViewSubItem.Text)

                        Case "ACTUAL LOTS"
                            ' Lots are quantity × 100 divided by lot size, e.g. 2 × 100 / 50 gives
                            ' 4; CALCULATED LOTS uses the same formula.
                            lCurrentListViewSubItem.Text = CInt(txtQuantity.Text) * 100 / lLotSize

                        Case "BUY PRICE"
                            lblBestBuyPriceVal.Text = lCurrentListViewSubItem.Text

                        Case "SELL PRICE"
                            lblBestSellPriceVal.Text = lCurrentListViewSubItem.Text

                        Case "CALCULATED AMOUNT"
                            lCurrentListViewSubItem.Text = txtAmount.Text

                        Case "ACTUAL AMOUNT"
                            lCurrentListViewSubItem.Text = txtAmount.Text

                        Case "CALCULATED QUANTITY"
                            lCurrentListViewSubItem.Text = CInt(txtQuantity.Text) * 100

                        Case "CALCULATED LOTS"
                            lCurrentListViewSubItem.Text = CInt(txtQuantity.Text) * 100 / lLotSize

                        Case Else


                    End Select
                Next


                If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                    Throw New Exception("Please fetch portfolio detail first.")
                End If
                'do calculation without total

                Try
                    ' Portfolio 1's total is simply the amount computed above; any failure of this
                    ' assignment is swallowed by the inner Try.
                    txtTotal1.Text = txtAmount.Text
                Catch ex As Exception

                End Try


                ' Every row of portfolio 2 has its lots zeroed, and the list is then sized against
                ' the cash price read from portfolio 1's first row.
                For j As Int16 = 0 To lstPortfolio2.Items.Count - 1
                    lListViewItem = lstPortfolio2.Items(j)
                    lListViewItem.SubItems(8).Text = 0 'reset lots to 0
                Next

                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, lCashPrice)

            Else

                If txtAmount.Text.Trim = "" OrElse Not IsNumeric(txtAmount.Text) Then
                    txtAmount.Focus()
                    Throw New Exception("Please give proper Amount for calculate portfolios")
                End If

                If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                    Throw New Exception("Please fetch portfolio detail first.")
                End If

                ' Each total must come out positive, or an error stops the work; portfolio 2 is
                ' not calculated at all when portfolio 1 fails.
                txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString

                If CDbl(txtTotal1.Text) <= 0 Then
                    Throw New Exception("Becouse of some problem,Protfolio is not calculated")
                End If
                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                If CDbl(txtTotal2.Text) <= 0 Then
                    Throw New Exception("Becouse of some problem,Protfolio is not calculated")
                End If
            End If
            ' The last row of each list is tinted pale yellow, 255,255,175.
            lstPortfolio1.setRowColor(lstPortfolio1.Items.Count - 1, Color.FromArgb(255, 255, 175))
            lstPortfolio2.setRowColor(lstPortfolio2.Items.Count - 1, Color.FromArgb(255, 255, 175))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the weightage buttons, this changes only the selected row's lots; the other rows keep
    ''' their lots when portfolio 1 is recalculated.
    ''' </summary>
    Private Sub btnChangActualLot1_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnChangActualLot1.Click
        Try
            If TxtActulLot1.Text.Trim = "" Then
                MessageBox.Show("Please Enter Actual Lot", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                lstPortfolio1.SelectedItems(0).SubItems.Item(8).Text = TxtActulLot1.Text
                RemoveTotal(lstPortfolio1)
                If txtAmount.Text.Trim <> "" Then
                    txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString 'recalculate Total1 if lot's changes
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnChangActualLot2_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnChangActualLot2.Click
        Try
            If TxtActulLot2.Text.Trim = "" Then
                MessageBox.Show("Please Enter Actual Lot", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' As with portfolio 2's weightage, the recalculation passes the cash price when its
            ' label is positive and -1 otherwise.
            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                Dim lListViewItem As ListViewItem
                lListViewItem = lstPortfolio2.SelectedItems(0)
                lListViewItem.SubItems(8).Text = TxtActulLot2.Text
                RemoveTotal(lstPortfolio2)
                If txtAmount.Text.Trim <> "" Then

                    If CInt(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString 'recalculate Total2 if lot's changes
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString 'recalculate Total2 if lot's changes
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a row copies its weightage from column 3 and its actual lots from column 8 into the
    ''' edit boxes as absolute values, so -3 shows as 3, and the change buttons write back whatever
    ''' the box then holds.
    ''' </summary>
    Private Sub lstPortfolio1_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles lstPortfolio1.Click
        Try
            If lstPortfolio1.SelectedItems.Count > 0 Then
                txtWeightage1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems.Item(0).SubItems(3).Text))
                TxtActulLot1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems.Item(0).SubItems(8).Text))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
