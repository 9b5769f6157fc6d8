' Backs a form that compares two portfolio list views: it fills price columns, sizes each row in
' lots with a Total row, and writes buy and sell order files. A timer, started and stopped from
' chkFatch, calls the fetch-prices click handler every txtShort seconds. GetTokens fills
' mTEMKeyHash with key parts taken from the list, and SetListOfCashAndFuturePrice reads the
' comma-separated price strings stored under those keys into the cash, future, buy and sell
' columns. CalculatePortfolio reads those columns by header text, writes the calculated columns
' and appends a "Total" row, which RemoveTotal deletes and CheckSelectedRowIsTotalRow guards
' against. setTransaction writes both lists to one order file, then writes a mirror file with the
' 1/2 tag in field 5 swapped.
Imports System.IO
Imports GUI

Partial Public Class frmPortfolioMapping
    Inherits cmpForm

    Private Sub lstPortfolio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPortfolio2.Click
        Try
            If lstPortfolio2.SelectedItems.Count > 0 Then
                ' Math.Abs drops the sign, so a cell showing -2.5 puts 2.5 in the box; a blank or
                ' non-numeric cell makes CDbl throw, and the Catch shows that as a message.
                txtWeightage2.Text = ((Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems(3).Text))))
                TxtActulLot2.Text = ((Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems(8).Text))))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' When a child control has focus, the form only sees Escape if KeyPreview is on.
    ''' </summary>
    Private Sub frmPortfolioMapping_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Both total boxes share this handler; with 1000 and 950 it shows a difference of 50 and
    ''' txtDiff of 5, the difference as a percent of txtTotal1. Non-numeric text throws here because
    ''' there is no Try.
    ''' </summary>
    Private Sub txtTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotal1.TextChanged, txtTotal2.TextChanged
        If txtTotal1.Text.Trim = "" Then
            ' Setting Text re-enters this handler before the rest runs; the inner call finds the
            ' box non-blank and computes, then the outer call computes again.
            txtTotal1.Text = 0
        End If
        If txtTotal2.Text.Trim = "" Then
            txtTotal2.Text = 0
        End If
        txtTotalAmtDiff.Text = CDbl(txtTotal1.Text) - CDbl(txtTotal2.Text)
        ' The division is in Double, so a txtTotal1 of 0 gives NaN or Infinity here instead of an
        ' exception.
        txtDiff.Text = Math.Round((((CDbl(txtTotalAmtDiff.Text)) * 100) / CDbl(txtTotal1.Text)), 2)
    End Sub
    Private Sub tmrFatchPrice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFatchPrice.Tick
        ' The click handler gets Nothing for both sender and e, so it must not dereference either.
        btnFatchPrices_Click(Nothing, Nothing)
    End Sub
    Private Sub chkFatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFatch.CheckedChanged
        Try
            ' At least one of the two lists must hold rows; the check runs on unchecking too.
            If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then Throw New Exception("Please fetch portfolio detail first.")
            If chkFatch.Checked = True Then
                Cursor = Cursors.WaitCursor
                If Not IsNumeric(txtShort.Text) Then
                    txtShort.Focus()
                    Throw New Exception("Please specify Numeric value")
                Else
                    ' The box is in seconds, so 5 gives 5000 ms; IsNumeric accepts "2.5", which
                    ' CInt rounds to 2, and 0 or a negative value makes the Interval setter throw.
                    tmrFatchPrice.Interval = CInt(txtShort.Text) * 1000
                    tmrFatchPrice.Start()
                End If
                ' The ampersand sets the access key, and the caption shows what the next click
                ' will do.
                chkFatch.Text = "&Stop"
            Else
                tmrFatchPrice.Stop()
                chkFatch.Text = "&Start"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Columns are found by trimmed, upper-cased header text; an index left at -1 means that header
    ''' is missing. For each row the key cell "A,B" is split, the mTEMKeyHash value stored under A
    ''' is read as cash, BSL and BSL-without-change, and the value under B as future, buy and sell.
    ''' A key missing from the hashtable yields Nothing, and calling Split on it throws outside the
    ''' inner Try, so the error reaches the caller.
    ''' </summary>
    Private Function SetListOfCashAndFuturePrice(ByVal pobjEMTKeyPriceHash As Hashtable, ByRef pobjListView As InheritedList.InheritedList) As Boolean
        If pobjListView Is Nothing Then
            Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        End If

        Dim lCol As Integer
        Dim lRows As Integer
        Dim lstrSplitArr() As String
        Dim lstrEMTArr() As String
        Dim lInndex As Integer
        Dim lstrSBT() As String
        Dim lstrCash As String
        Dim lstrBSL As String
        Dim lstrBuy As String
        Dim lstrSell As String
        Dim lstrBSLwithoutChange As String
        Dim lstrFuture As String

        lRows = pobjListView.Items.Count - 1
        ' The column count comes from the first row, so an empty list throws here.
        lCol = pobjListView.Items(0).SubItems.Count - 1

        Dim lintCashCol As Short = -1
        Dim lintFutureCol As Short = -1
        Dim lintKeyCol As Short = -1
        Dim lintSellCol As Short = -1
        Dim lintBuyCol As Short = -1

        For lInndex = 0 To lCol
            Dim lstrColText As String = pobjListView.Columns(lInndex).Text
            Select Case lstrColText.Trim.ToUpper
                Case "BUY PRICE"
                    lintBuyCol = CShort(lInndex)
                Case "SELL PRICE"
                    lintSellCol = CShort(lInndex)
                Case "CASH PRICE"
                    lintCashCol = CShort(lInndex)
                Case "FUTURE PRICE"
                    lintFutureCol = CShort(lInndex)
                Case "SECURITYKEY"
                    lintKeyCol = CShort(lInndex)
            End Select
        Next
        For llngRowCounter As Integer = 0 To lRows
            If pobjListView.Items(llngRowCounter).SubItems.Count >= lintKeyCol Then
                lstrSplitArr = pobjListView.Items.Item(llngRowCounter).SubItems(lintKeyCol).Text.Split(",")
                If lstrSplitArr.Length >= 2 Then
                    lstrEMTArr = mTEMKeyHash.Item(lstrSplitArr(0)).Split(",")
                    lstrSBT = mTEMKeyHash.Item(lstrSplitArr(1)).Split(",")
                    ' This Try swallows index errors for one row only. A key seeded by GetTokens
                    ' with "" splits into one empty field, so the cash cell is blanked, then
                    ' reading field 1 fails and the row's other cells keep their old text.
                    Try
                        lstrCash = lstrEMTArr(0)
                        pobjListView.Items(llngRowCounter).SubItems(lintCashCol).Text = lstrCash
                        lstrBSL = lstrEMTArr(1)
                        lstrBSLwithoutChange = lstrEMTArr(2)

                        lstrFuture = lstrSBT(0)
                        pobjListView.Items(llngRowCounter).SubItems(lintFutureCol).Text = lstrFuture

                        lstrBuy = lstrSBT(1)
                        lstrSell = lstrSBT(2)


                        pobjListView.Items(llngRowCounter).SubItems(lintBuyCol).Text = lstrBuy
                        pobjListView.Items(llngRowCounter).SubItems(lintSellCol).Text = lstrSell

                        pobjListView.Items(llngRowCounter).SubItems(lintBuyCol).Text = lstrBuy
                        pobjListView.Items(llngRowCounter).SubItems(lintSellCol).Text = lstrSell
                    Catch
                        'Handles invalid Security key
                    End Try
                End If
            End If
        Next

        pobjListView.setColColor(0, lintCashCol, Color.FromArgb(128, 0, 0))
        pobjListView.setColColorHL(0, lintFutureCol, Color.FromArgb(128, 0, 0))
        Return True
    End Function
    ''' <summary>
    ''' Works row by row: the first column pass reads inputs, the second writes results, then the
    ''' running totals are updated. The locals persist across rows, so a column absent from the list
    ''' leaves the previous row's value in place. Any Total row left from an earlier call is read as
    ''' data, so it should be removed with RemoveTotal first. The function returns the total actual
    ''' amount rounded to two decimals.
    ''' </summary>
    Private Function CalculatePortfolio(ByRef pobjListView As InheritedList.InheritedList, Optional ByVal pdblNifty As Double = -1) As Double
        Dim lListRowCount As Integer
        Dim lColList As Integer

        Dim ldblActualAmt As Double
        Dim ldblActualAmtTotal As Double = 0
        Dim ldblActualQtyTotal As Double
        Dim ldblBSLQTOTOLAL As Double
        Dim ldblBSLAmtTOTAL As Double
        Dim ldblCalAmtTotal As Double
        Dim ldblBSLForCalculation As Double
        Dim ldblBSLForSellCalculation As Double
        Dim lintCalQty As Integer
        Dim lintCalAmt As Integer
        '''''''''
        Dim ldblBestBuyCalNo As Double
        Dim ldblBestBuyAmt As Double
        Dim ldblBestBuyForCal As Double
        '''''''''
        Dim ldblCalSellAmt As Double
        Dim ldblCalSellNo As Double
        Dim ldblBestSellForCal As Double

        Dim ldblCalLots As Double
        Dim ldblActualLot As Double
        Dim ldblCash As Double
        Dim ldblFut As Double
        Dim ldblWrkBuy As Double
        Dim ldblWrkSell As Double
        Dim ldblWeightage As Double
        Dim ldblLot As Double
        Dim lintActiveLots As Integer

        Dim ldblWeightageTOTOTAL As Double
        Dim ldblCashTOTOTAL As Double
        Dim ldblFutTOTOTAL As Double
        Dim lintActualLotTOTOTAL As Integer
        Dim ldblLOTTOTOTAL As Double
        Dim lColSubItem As ListViewItem.ListViewSubItem
        Dim lstrColName As String
        Dim lstrColArr() As String

        lListRowCount = pobjListView.Items.Count - 1
        lColList = pobjListView.Items(0).SubItems.Count - 1

        For lintRowCounter As Integer = 0 To lListRowCount
            For lintColCounter As Integer = 0 To lColList
                lstrColName = pobjListView.Columns(lintColCounter).Text
                lColSubItem = pobjListView.Items(lintRowCounter).SubItems(lintColCounter)
                Select Case lstrColName.Trim.ToUpper
                    Case "WEIGHTAGE"
                        ldblWeightage = CDbl(lColSubItem.Text)
                        ldblWeightageTOTOTAL = ldblWeightageTOTOTAL + ldblWeightage
                    Case "CASH PRICE"
                        ldblCash = CDbl(lColSubItem.Text)
                        ldblCashTOTOTAL = ldblCashTOTOTAL + ldblCash
                    Case "FUTURE PRICE"
                        ldblFut = CDbl(lColSubItem.Text)
                        ldblFutTOTOTAL = ldblFutTOTOTAL + ldblFut
                    Case "BUY PRICE"
                        ldblWrkBuy = CDbl(lColSubItem.Text)
                        ldblBSLForCalculation = ldblWrkBuy 'for considering BSL price as Buy
                    Case "SELL PRICE"
                        ldblWrkSell = CDbl(lColSubItem.Text)
                        ldblBSLForSellCalculation = ldblWrkSell 'for considering BSL price as Sell
                    Case "LOT SIZE"
                        ldblLot = CDbl(lColSubItem.Text)
                        ldblLOTTOTOTAL = ldblLOTTOTOTAL + ldblLot
                    Case "ACTUAL LOTS"
                        lintActiveLots = CInt(lColSubItem.Text)
                End Select
            Next
            ' Or evaluates all three tests. Throwing here leaves earlier rows already rewritten
            ' and adds no Total row.
            If ldblFut <= 0 Or ldblCash <= 0 Or ldblWeightage <= 0 Then Throw New Exception("Calculation will not done becouse of mendetorly Field dose not have data" + vbCrLf + _
                "Such as Future Price,Cash Price,Weightage etc..")
            If pdblNifty <> -1 Then ' for Calculation on Benifty
                ' With pdblNifty 5000, weightage 2, txtQuantity 50 and cash 250, the quantity is
                ' 5000*2*50/250 = 2000, and a future price of 251 gives an amount of 502000. Buy
                ' and sell amounts use the same quantity at their own prices.
                ldblBSLQTOTOLAL = pdblNifty * ldblWeightage * CInt(txtQuantity.Text) / ldblCash
                ldblBSLAmtTOTAL = ldblBSLQTOTOLAL * ldblFut
                'CalculatedAmount of Buy Price
                ldblBestBuyAmt = ldblBSLQTOTOLAL * ldblWrkBuy
                'CalculatedAmount of Sell Price
                ldblCalSellAmt = ldblBSLQTOTOLAL * ldblWrkSell
            Else
                ' CInt rounds the amount and throws on text that is non-numeric or too large. For
                ' 1,000,000 at weightage 2 the amount is 20000, and at future 250 the quantity is
                ' 80. The buy and sell amounts equal that same 20000, and only their per-price
                ' quantities differ.
                lintCalAmt = CInt(txtAmount.Text)
                'CalculatedAmount of Actual Price
                ldblBSLAmtTOTAL = lintCalAmt * (ldblWeightage / 100)
                'CalculatedQty of Actual Price
                ldblBSLQTOTOLAL = ldblBSLAmtTOTAL / ldblFut
                'CalculatedAmount of Buy Price
                ldblBestBuyAmt = lintCalAmt * (ldblWeightage / 100)
                'CalculatedQty of Buy Price
                ldblBestBuyForCal = ldblBestBuyAmt / ldblWrkBuy
                'CalculatedAmount of Sell Price
                ldblCalSellAmt = lintCalAmt * (ldblWeightage / 100)
                'CalculatedQty of Sell Price
                ldblBestSellForCal = ldblCalSellAmt / ldblWrkSell
            End If
            'Quantity Calculation
            'Calculated Quantity should be devided on round off lot

            ldblCalLots = ldblBSLQTOTOLAL / ldblLot
            ' A positive Actual Lots cell is kept as entered. Otherwise, quantity 80 with lot size
            ' 50 gives 1.6, rounded to 2, and quantity 20 gives 0.4, rounded to 0 and raised to 1.
            ' Math.Round rounds halves to even, so 2.5 becomes 2. The actual amount is then
            ' 2*50*250 = 25000.
            If lintActiveLots <= 0 Then
                lintActiveLots = CInt(Math.Round(ldblCalLots, 0))
                If lintActiveLots = 0 Then lintActiveLots = 1
            Else
                lintActiveLots = Convert.ToInt32(Math.Round(lintActiveLots, 0))
            End If
            ldblActualAmt = lintActiveLots * ldblLot * ldblFut
            '''''''''''''
            For lintColCounter As Integer = 0 To lColList
                lstrColName = pobjListView.Columns(lintColCounter).Text
                lColSubItem = pobjListView.Items(lintRowCounter).SubItems(lintColCounter)
                Select Case lstrColName.Trim.ToUpper

                    Case "CALCULATED AMOUNT"
                        ' The ".00" pattern drops the leading zero, so 0.5 shows ".50", while
                        ' Calculated Lots uses "0.00" and shows "0.50". Actual Lots is written as
                        ' "2.00", which CInt reads back as 2 on the next run.
                        lColSubItem.Text = Format(ldblBSLAmtTOTAL, ".00")
                    Case "CALCULATED QUANTITY"
                        lColSubItem.Text = Format(ldblBSLQTOTOLAL, ".00")
                    Case "CALCULATED LOTS"
                        lColSubItem.Text = Format(ldblCalLots, "0.00")
                    Case "ACTUAL LOTS"
                        lColSubItem.Text = Format(lintActiveLots, ".00")
                    Case "ACTUAL AMOUNT"
                        lColSubItem.Text = Format(ldblActualAmt, ".00")
                End Select

            Next

            '''''''''''''
            ldblActualAmtTotal = ldblActualAmtTotal + ldblActualAmt

            ldblCalAmtTotal = ldblCalAmtTotal + ldblBSLAmtTOTAL

            ldblActualQtyTotal = ldblActualQtyTotal + ldblBSLQTOTOLAL

            ldblActualLot = ldblActualLot + ldblCalLots
            lintActualLotTOTOTAL = lintActualLotTOTOTAL + lintActiveLots

            ldblBestBuyCalNo = ldblBestBuyCalNo + ldblBestBuyAmt
            ldblCalSellNo = ldblCalSellNo + ldblCalSellAmt
        Next
        ' Totals are scaled by txtQuantity * 100, so a total of 1,000,000 with quantity 50 shows
        ' 200. The division is in Double, so a zero or blank (amount mode) quantity shows Infinity
        ' or NaN rather than throwing.
        lblCalQtyVal.Text = (Math.Round((ldblCalAmtTotal / (CInt(Val(txtQuantity.Text)) * 100)), 2)).ToString
        lblBestBuyCalQtyVal.Text = Math.Round((ldblBestBuyCalNo / (CInt(Val(txtQuantity.Text)) * 100)), 2).ToString
        lblBestSellCalQtyVal.Text = Math.Round((ldblCalSellNo / (CInt(Val(txtQuantity.Text)) * 100)), 2).ToString

        ' The new row starts with "Total" as its text. Each later column appends one cell in
        ' header order, holding a total or a blank, except SYMBOL, BUY PRICE and SELL PRICE, which
        ' add nothing.
        pobjListView.Items.Add("Total")
        lListRowCount = pobjListView.Items.Count - 1
        For lintColCounter As Integer = 0 To lColList
            lstrColName = pobjListView.Columns(lintColCounter).Text
            Select Case lstrColName.Trim.ToUpper
                Case "WEIGHTAGE"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblWeightageTOTOTAL, ".00"))
                Case "CASH PRICE"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblCashTOTOTAL, ".00"))
                Case "FUTURE PRICE"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblFutTOTOTAL, ".00"))
                Case "LOT SIZE"
                    pobjListView.Items(lListRowCount).SubItems.Add(ldblLOTTOTOTAL.ToString)
                Case "CALCULATED AMOUNT"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblCalAmtTotal, ".00"))
                Case "CALCULATED QUANTITY"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblActualQtyTotal, ".00"))
                Case "CALCULATED LOTS"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblActualLot, "0.00"))
                Case "ACTUAL LOTS"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(lintActualLotTOTOTAL, "0.00"))
                Case "ACTUAL AMOUNT"
                    pobjListView.Items(lListRowCount).SubItems.Add(Format(ldblActualAmtTotal, ".00"))
                Case "SYMBOL"
                Case "BUY PRICE"
                Case "SELL PRICE"
                Case Else
                    pobjListView.Items(lListRowCount).SubItems.Add("")
            End Select
        Next
        ' The formatted string converts back to Double, so the debug line and the return value are
        ' both rounded: 25000.456 becomes 25000.46, parsed with the current culture's decimal
        ' separator.
        Dim lldblTotalActualAmt As Double = Format(ldblActualAmtTotal, ".00")
        Debug.WriteLine(lldblTotalActualAmt.ToString)
        Return Format(ldblActualAmtTotal, ".00")
    End Function
    ''' <summary>
    ''' Returns True only when a row is selected and it is not the Total row. An empty list returns
    ''' False with no message; no selection shows an information box, and the Total row shows an
    ''' error. The Total test ignores case.
    ''' </summary>
    Private Function CheckSelectedRowIsTotalRow(ByRef pobjListView As InheritedList.InheritedList) As Boolean
        If pobjListView.Items.Count = 0 Then
            Return False
        End If
        If pobjListView.Items.Count > 0 AndAlso pobjListView.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select a Record", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If pobjListView.SelectedItems(0).Text.ToUpper = "Total".ToUpper Then
            MessageBox.Show("You can not change value of Total row", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Matches the exact, case-sensitive text "Total", and removes every row that has it.
    ''' </summary>
    Public Sub RemoveTotal(ByRef pobjListView As InheritedList.InheritedList)
        For Each lobjLI As ListViewItem In pobjListView.Items
            If lobjLI.Text = "Total" Then lobjLI.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Reads the last cell of each row, using the first row's cell count, as "A,B", and adds A and
    ''' B to mTEMKeyHash with empty values unless they are already there. The last row is left out
    ''' when its last cell is blank or it has fewer cells, which skips a Total row. Cell text
    ''' without a comma throws on index 1.
    ''' </summary>
    Private Sub GetTokens(ByRef pobjListView As InheritedList.InheritedList)
        If pobjListView Is Nothing Then Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        Dim llngRows As Integer
        Dim llngCol As Integer
        Dim llngRowCounter As Integer
        Dim lstrEMTArr() As String = New String(mTEMKeyHash.Count - 1) {}

        llngRows = pobjListView.Items.Count - 1
        llngCol = pobjListView.Items(0).SubItems.Count - 1
        If pobjListView.Items(llngRows).SubItems.Count >= llngCol Then
            If pobjListView.Items(llngRows).SubItems(llngCol).Text.Trim = "" Then
                llngRows = llngRows - 1
            End If
        End If
        If pobjListView.Items(llngRows).SubItems.Count < llngCol Then
            llngRows = llngRows - 1
        End If
        For llngRowCounter = 0 To llngRows
            lstrEMTArr = pobjListView.Items.Item(llngRowCounter).SubItems(llngCol).Text.Split(",")
            If mTEMKeyHash.ContainsKey(lstrEMTArr(0)) = False Then
                mTEMKeyHash.Add(lstrEMTArr(0), "")
            End If
            If mTEMKeyHash.ContainsKey(lstrEMTArr(1)) = False Then
                mTEMKeyHash.Add(lstrEMTArr(1), "")
            End If
        Next
    End Sub


#Region " Transaction "

    ''' <summary>
    ''' LTP passes 1 and MKT passes 0; any other choice passes 3 here but 2 from btnSell.
    ''' </summary>
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        If cboChoice.Text = "LTP" Then
            setTransaction(True, 1)
        ElseIf cboChoice.Text = "MKT" Then
            setTransaction(True, 0)
        Else
            setTransaction(True, 3)
        End If
    End Sub
    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        If cboChoice.Text = "LTP" Then
            setTransaction(False, 1)
        ElseIf cboChoice.Text = "MKT" Then
            setTransaction(False, 0)
        Else
            setTransaction(False, 2)
        End If
    End Sub
    ''' <summary>
    ''' Prepares Sell or Buy orders as per entries in portfolio
    ''' and sends them to disk.
    ''' </summary>
    Public Function setTransaction(ByVal pblnIsBuy As Boolean, ByVal pEnumPrice As Short)
        ' Declared without a return type, it returns Nothing. Any exception is shown in a message
        ' box, and the Finally block restores the cursor and closes the writer.
        Dim lWriter As StreamWriter
        Try
            Cursor = Cursors.WaitCursor
            Dim lstrBuyOrSell As String
            Dim lstrOpposite As String
            Dim lstrFileText As String
            Dim lstrDate() As String
            Dim lstrDateIndex As String
            Dim lstrFile As String
            Dim lstrLeft As String
            Dim lstrRight As String
            Dim lstrAllRows() As String
            Dim lintCnt As Short
            Dim lstrSplitRows() As String

            ' Buy tags lstPortfolio1 rows "1" and lstPortfolio2 rows "2", and sell swaps the tags.
            ' Both paths pass pEnumPrice on, and only for lstPortfolio2.
            If pblnIsBuy Then ' = true then only pick it as BUY otherwie pick it as SELL

                lstrLeft = getListviewValues(lstPortfolio1, "1", 0, txtClientCode.Text)
                lstrRight = getListviewValues(lstPortfolio2, "2", pEnumPrice, txtClientCode.Text)
                lstrBuyOrSell = "BuyOrders"
                lstrOpposite = "SellOrders"
            Else
                lstrLeft = getListviewValues(lstPortfolio1, "2", 0, txtClientCode.Text)
                lstrRight = getListviewValues(lstPortfolio2, "1", pEnumPrice, txtClientCode.Text)
                lstrBuyOrSell = "SellOrders"
                lstrOpposite = "BuyOrders"
            End If

            ' The file names are appended straight onto the application base directory.
            lstrFile = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
            ' The stamp depends on the current culture's long date format. It puts space-separated
            ' parts 2, 1 and 3 first, then joins the rest, and strips commas and colons. A format
            ' with fewer than four parts throws, and the Catch reports it. The short time has
            ' minute precision, so a second order in the same minute overwrites both files.
            lstrDate = (Date.Now.ToLongDateString & "," & Date.Now.ToShortTimeString).Split(" ")
            lstrDateIndex = lstrDate(2) & lstrDate(1) & lstrDate(3) & String.Join("", lstrDate, 4, lstrDate.Length - 4)
            lstrDateIndex = lstrDateIndex.Replace(",", "")
            lstrDateIndex = lstrDateIndex.Replace(":", "")
            lstrFileText = lstrLeft & vbNewLine & lstrRight

            lWriter = New StreamWriter(lstrFile & lstrBuyOrSell & lstrDateIndex & ".txt")
            lWriter.WriteLine(lstrFileText)
            lWriter.Close()

            ' Lines end in CR LF, so splitting on CR leaves a leading LF that Trim removes. Pieces
            ' with fewer than three fields, such as blank lines, are dropped. Field 5 flips
            ' between 1 and 2, and a line with three to five fields throws here.
            lstrAllRows = lstrFileText.Split(vbCr)
            lstrFileText = ""

            For lintCnt = 0 To lstrAllRows.Length - 1
                lstrSplitRows = lstrAllRows(lintCnt).Trim.Split(",")
                If lstrSplitRows.GetUpperBound(0) > 1 Then
                    If lstrSplitRows(5) = "1" Then
                        lstrSplitRows(5) = "2"
                    ElseIf lstrSplitRows(5) = "2" Then
                        lstrSplitRows(5) = "1"
                    End If
                    lstrFileText = lstrFileText & String.Join(",", lstrSplitRows)
                    lstrFileText = lstrFileText & vbNewLine
                End If
            Next

            lWriter = New StreamWriter(lstrFile & lstrOpposite & lstrDateIndex & ".txt")
            lWriter.WriteLine(lstrFileText)
            lWriter.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
            ' Closing an already closed StreamWriter is allowed, so the second Close after a
            ' successful write does no harm.
            If lWriter IsNot Nothing Then lWriter.Close()
            lWriter = Nothing
        End Try
    End Function

#End Region
End Class
