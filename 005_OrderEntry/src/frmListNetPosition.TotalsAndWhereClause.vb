' Keeps a net-position list current: it refreshes a row's market price, MTM and MTM+PL cells,
' keeps a totals row at the bottom of the list in step as rows are added or removed, builds the
' SQL filter text for position queries, and hands out the shared transaction connection. The last
' item of ctlInheritedList is treated as the totals row, so it must exist before CalculateTotals
' runs. CalculateTotals parses a row's cells into class-level row fields, folds them into the
' totals, and ClearALLTotalVariables then zeroes both sets. gobjNetTransactionConn is shared by
' the price lookup and both connection helpers.
Imports Search
Imports InheritedList

Imports System.Data.SqlClient
Imports System.Text
Imports System.Security
Imports RecordSplitter
Imports Constants

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Change 20061122"
    '*****************Change 20061122***************************************
    '*****************Global Variables**************************************

    '*****************end changes 20061122**********************************
#End Region
    '*****************Global Variables**************************************
    '*****************Column Index For LIst **************************************
#Region "Control Members Declaration"
#End Region
    '*****************Column Index For LIst **************************************
    ' lintMktColIndx - Index for column containing Mkt
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintBQTYColIndx - Index for column containing Buy Quantity
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintBVALColIndx - Index for column containing Buy Value
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintSQTYColIndx - Index for column containing Sell Quantity
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintSVALColIndx - Index for column containing Sell Value
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintCFQTYColIndx - Index for column containing CF Quantity
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintCFVALColIndx - Index for column containing  CF Value
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintPLIndex - Index for column containing Profit/Loss
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintMTMPLIndex - Index for column containing MTM+PL
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintMTMndex - Index for column containing MTM
    '*********************Integer**********************************************
    '*********************Integer**********************************************
    ' lintCMPColIndx - Index for column containing LTP
    '*********************Integer**********************************************
    '*****************Column Index For LIst **************************************
    ' lintBQTY - Variable to contain buy quantity value
    ' ldblBVAL - Variable to contain buy value
    ' lintSQTY - Variable to contain sell quantity value
    ' ldblSVAL - Variable to contain sell value
    ' lintCFQTY - Variable to contain cf quantity value
    ' ldblCFVAL - Variable to contain cf value
    ' lDblPL - Variable to contain profit/Loss value
    ' ldblMTM - Variable to contain Mark to Margin  value
    ' ldblMTMPL - Variable to contain Mark to Margin + Profit/Loss   value
    '*****************Variables for capturing Total Values************************
    ' lintTotalBQTY - Variable to contain total of buy quantity 
    ' ldblTotalBVAL - Variable to contain total of buy value
    ' lintTotalSQTY - Variable to contain total of sell quantity 
    ' ldblTotalSVAL - Variable to contain total of sell value
    ' ldblTotalPL - Variable to contain total of profit/loss 
    ' ldblTotalMTM - Variable to contain total of Mark to Margin
    ' ldblTotalMTMPL - Variable to contain total of Mark to Margin + Profit / Loss
    ' lintTotalCFQTY - Variable to contain total of CF quantity during the day
    ' ldblTotalCFVAL - Variable to contain total of CF Value
    ' lintCnt - Number Of Records In ListView
    '*********************Global Variables**************************************

    '***********************************************************************************************************
    '   START CALCULATIONS: For New and Existing holding of positions 
    '***********************************************************************************************************
    '*****************Private Sub calculateCFCMPMTMValues*****************************
    '*
    '   PURPOSE:            Calculates MTM
    '
    '   RETURNS:            None
    '*********************************************************************************
    Private Sub calculateCFCMPMTMValues(ByVal pstrToken As String, ByVal pstrExchId As String, ByVal pintItemIndx As Short, ByVal pobjRecordHelper As RecordHelper, ByVal pintRecIndx As Short)
        ' lLngCFQTY holds the row's carried-forward quantity, while lDblCFQTY holds the fetched
        ' last traded price, which is later rescaled to the displayed per-unit price.
        Dim lLngCFQTY As Long
        Dim lDblLTP As LDB.CurrentMarketByPrice.structLTPValues
        Dim lStrMkt As String
        Dim lDblCFQTY As Double
        Dim lDblNewPLValue As Double
        Dim lDblMTM As Double
        Dim lDblNewMTMPL As Double


        ' Any exception is swallowed with no logging. A failed lookup or conversion leaves the row
        ' with whatever cells were already written.
        Try

            ' The market code text picks the currency or non-currency scaling below and is passed
            ' through CInt to the price lookup, so non-numeric text throws and ends the method.
            lStrMkt = CType(ctlInheritedList.Items(pintItemIndx), ListViewItem).SubItems(lintMktColIndx).Text

            lDblNewPLValue = 0
            lLngCFQTY = 0
            lDblCFQTY = 0
            lDblMTM = 0
            lDblNewMTMPL = 0

            ' The record field is read with the list's column index, so the record layout and the
            ' list columns must share indexes.
            lLngCFQTY = CLng(pobjRecordHelper.GetField(pintRecIndx, lintCFQTYColIndx))

            ' A price is fetched only when one of the two LDB flags is set. Otherwise lDblCFQTY
            ' stays 0 and only the quantity cell is refreshed.
            If gblnLDBSelf = True OrElse gblnLDBAll = True Then
                lDblLTP = LDB.CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, CInt(pstrExchId), CInt(lStrMkt), CInt(pstrToken), gblnLDBSelf)
                lDblCFQTY = lDblLTP.LTP
            End If

            ' This is written before the price check, so the quantity cell updates even when no
            ' price is available.
            ctlInheritedList.Items(pintItemIndx).SubItems(lintCFQTYColIndx).Text = CStr(lLngCFQTY)

            ' A zero price counts as no quote, and the CMP, MTM and MTM+PL cells keep their
            ' previous text.
            If lDblCFQTY <> 0 Then

                ' Currency prices are scaled by 0.001 and divided by the lot. For example, a raw
                ' 75000 with mlngBroadLot 1 gives 75.
                If lStrMkt = General.MKT_CURRENCY_VALUE Then
                    lDblCFQTY = lDblCFQTY * 0.001 / CDbl(mlngBroadLot)
                    If lLngCFQTY <> 0 Then
                        ' For currency rows the direction is chosen explicitly and the quantity's
                        ' magnitude is used. A long position gains when the price is above
                        ' mdblCfApr, and a short one gains when it is below. For example, qty -2,
                        ' mdblCfApr 76, price 75, lot 1 and mdblPL 0 give (76-75)*2*1 = 2.
                        If lLngCFQTY > 0 Then

                            lDblMTM = ((lDblCFQTY - mdblCfApr) * (Math.Abs(lLngCFQTY)) * mlngBroadLot) - mdblPL
                        Else
                            lDblMTM = ((mdblCfApr - (lDblCFQTY)) * (Math.Abs(lLngCFQTY)) * mlngBroadLot) - mdblPL
                        End If
                    End If
                    ' Currency figures show 4 decimals, and the other markets show 2.
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintCMPColIndx).Text = CStr(FormatNumber(lDblCFQTY, 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintMTMndex).Text = CStr(FormatNumber(lDblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                    ' mdblPL is subtracted in the MTM formula and added back here, so MTM+PL
                    ' equals the price move times quantity times lot. In the example above that is
                    ' 2 + 0 = 2.
                    lDblNewMTMPL = lDblMTM + mdblPL
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintMTMPLIndex).Text = CStr(FormatNumber(lDblNewMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault))


                Else
                    ' Non-currency prices are scaled by 0.0001 and divided by the lot. For
                    ' example, a raw 1234500 with lot 1 gives 123.45.
                    lDblCFQTY = lDblCFQTY * 0.0001 / CDbl(mlngBroadLot)

                    If lLngCFQTY <> 0 Then
                        ' The signed quantity carries the direction. For example, price 123.45,
                        ' mdblCfApr 120, qty 10, lot 1 and mdblPL 5 give 34.5 - 5 = 29.5 and an
                        ' MTM+PL of 34.5. With qty -10 the MTM becomes -39.5.
                        lDblMTM = (((lDblCFQTY - mdblCfApr) * (lLngCFQTY) * mlngBroadLot) - mdblPL)
                    End If
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintCMPColIndx).Text = CStr(FormatNumber(lDblCFQTY, 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintMTMndex).Text = CStr(FormatNumber(lDblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                    lDblNewMTMPL = lDblMTM + mdblPL
                    ctlInheritedList.Items(pintItemIndx).SubItems(lintMTMPLIndex).Text = CStr(FormatNumber(lDblNewMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                End If


            End If

        Catch ex As Exception

        End Try

    End Sub

    '*****************Private Sub CalculateTotals*****************************
    '*
    '   PURPOSE:            Calculates the totals that are displayed at the bottom of listbox.
    '
    '   VARIABLES(if any): To add a new Column in listview a new variable & index variable is to be added 
    '                      which points to the column index in the listview
    '
    '   RETURNS:            None
    '*********************************************************************************


    Private Sub CalculateTotals(ByVal pintItemIndx As Short, ByVal pblnRemove As Boolean, ByRef lintTotalBQTY As Integer, ByRef ldblTotalBVAL As Double, ByRef lintTotalSQTY As Integer, ByRef ldblTotalSVAL As Double, ByRef lintTotalCFQTY As Integer, ByRef ldblTotalCFVAL As Double, ByRef ldblTotalPL As Double, ByRef ldblTotalMTM As Double, ByRef ldblTotalMTMPL As Double, Optional ByVal pblnIsNewRec As Boolean = False)
        Dim objItem As ListViewItem
        Dim lobjListViewItem As ListViewItem


        ' An empty cell counts as 0. Text made only of spaces passes the length check but trims to
        ' empty, which makes Integer.Parse or CDbl throw.
        Try
            ' The row's cells are copied into class-level per-row fields, which the branches below
            ' add to or subtract from the totals.
            With ctlInheritedList.Items(pintItemIndx)

                lintBQTY = Integer.Parse(CStr(IIf((.SubItems(lintBQTYColIndx).Text.Length > 0), _
                .SubItems(lintBQTYColIndx).Text.Trim, 0)))

                ldblBVAL = CDbl(IIf((.SubItems(lintBVALColIndx).Text.Length > 0), _
                 .SubItems(lintBVALColIndx).Text.Trim, 0))

                lintSQTY = Integer.Parse(CStr(IIf((.SubItems(lintSQTYColIndx).Text.Length > 0), _
                .SubItems(lintSQTYColIndx).Text.Trim, 0)))

                ldblSVAL = CDbl(IIf((.SubItems(lintSVALColIndx).Text.Length > 0), _
                .SubItems(lintSVALColIndx).Text.Trim, 0))

                lintCFQTY = Integer.Parse(CStr(IIf((.SubItems(lintCFQTYColIndx).Text.Length > 0), _
                .SubItems(lintCFQTYColIndx).Text.Trim, 0)))

                ' The CF value is rounded to a whole number through CInt, which rounds halves to
                ' even. For example, 12.5 becomes 12 and 13.5 becomes 14.
                ldblCFVAL = CInt(CDbl(IIf((.SubItems(lintCFVALColIndx).Text.Length > 0), _
                .SubItems(lintCFVALColIndx).Text.Trim, 0)))

                lDblPL = CDbl(IIf((.SubItems(lintPLIndex).Text.Length > 0), _
                 .SubItems(lintPLIndex).Text.Trim, 0))

                ldblMTM = CDbl(IIf((.SubItems(lintMTMndex).Text.Length > 0), _
                .SubItems(lintMTMndex).Text.Trim, 0))

                ldblMTMPL = CDbl(IIf((.SubItems(lintMTMPLIndex).Text.Length > 0), _
                 .SubItems(lintMTMPLIndex).Text.Trim, 0))


            End With

            ' The last item is the totals row. Its index also equals the number of data rows,
            ' which is what the status bar reports.
            lintCnt = ctlInheritedList.Items.Count - 1
            ' The totals row is frozen while it is recomputed. Only the add and new-record
            ' branches clear the freeze again.
            ctlInheritedList.LastItemToFreeze = ctlInheritedList.Items(lintCnt)
            ' There are three branches. An existing row being added builds on the caller's running
            ' totals. A removal starts from the totals row's current text and subtracts. A new
            ' record starts from the totals row's current text and adds.
            If Not pblnIsNewRec Then
                If Not pblnRemove Then
                    ' This branch accumulates into the caller's ByRef totals rather than reading
                    ' the totals row, so those arguments must already hold the sum of the rows
                    ' processed before this one.
                    lintTotalBQTY = lintTotalBQTY + lintBQTY
                    ldblTotalBVAL = ldblTotalBVAL + ldblBVAL

                    lintTotalSQTY = lintTotalSQTY + lintSQTY
                    ldblTotalSVAL = ldblTotalSVAL + ldblSVAL

                    lintTotalCFQTY = lintTotalCFQTY + lintCFQTY
                    ldblTotalCFVAL = ldblTotalCFVAL + ldblCFVAL

                    ldblTotalPL = ldblTotalPL + lDblPL
                    ldblTotalMTM = ldblTotalMTM + ldblMTM
                    ldblTotalMTMPL = ldblTotalMTMPL + ldblMTMPL

                    lobjListViewItem = ctlInheritedList.Items(lintCnt)
                    ' Numbers are assigned straight to Text and converted implicitly with the
                    ' current culture's formatting.
                    lobjListViewItem.SubItems(lintBQTYColIndx).Text = lintTotalBQTY
                    lobjListViewItem.SubItems(lintBVALColIndx).Text = ldblTotalBVAL

                    lobjListViewItem.SubItems(lintSQTYColIndx).Text = lintTotalSQTY
                    lobjListViewItem.SubItems(lintSVALColIndx).Text = ldblTotalSVAL


                    lobjListViewItem.SubItems(lintCFQTYColIndx).Text = lintTotalCFQTY
                    lobjListViewItem.SubItems(lintCFVALColIndx).Text = ldblTotalCFVAL

                    lobjListViewItem.SubItems(lintPLIndex).Text = ldblTotalPL
                    lobjListViewItem.SubItems(lintMTMndex).Text = ldblTotalMTM
                    lobjListViewItem.SubItems(lintMTMPLIndex).Text = ldblTotalMTMPL
                    lobjListViewItem = Nothing



                    ctlInheritedList.LastItemToFreeze = Nothing

                    sbpTotal.Text = "Total Records= " & lintCnt
                    sbpNetMTM.Text = "Net MTM+PL =" & ldblTotalMTMPL
                    ' This zeroes the class-level total and row fields. If a caller passed those
                    ' same fields ByRef, its running totals are reset as well.
                    ClearALLTotalVariables()
                Else
                    'THEN CHANGE REQUEST IS Delete THEN
                    objItem = ctlInheritedList.Items(lintCnt)
                    ' For a removal, the starting totals come from the displayed totals row, not
                    ' from the values the caller passed in.
                    lintTotalBQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintBQTYColIndx).Text.Length > 0), _
                    objItem.SubItems(lintBQTYColIndx).Text.Trim, 0)))

                    ldblTotalBVAL = CDbl(IIf((objItem.SubItems(lintBVALColIndx).Text.Length > 0), _
                     objItem.SubItems(lintBVALColIndx).Text.Trim, 0))

                    lintTotalSQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintSQTYColIndx).Text.Length > 0), _
                    objItem.SubItems(lintSQTYColIndx).Text.Trim, 0)))

                    ldblTotalSVAL = CDbl(IIf((objItem.SubItems(lintSVALColIndx).Text.Length > 0), _
                    objItem.SubItems(lintSVALColIndx).Text.Trim, 0))

                    lintTotalCFQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintCFQTYColIndx).Text.Length > 0), _
                    objItem.SubItems(lintCFQTYColIndx).Text.Trim, 0)))

                    ldblTotalCFVAL = CDbl(IIf((objItem.SubItems(lintCFVALColIndx).Text.Length > 0), _
                    objItem.SubItems(lintCFVALColIndx).Text.Trim, 0))

                    ldblTotalPL = CDbl(IIf((objItem.SubItems(lintPLIndex).Text.Length > 0), _
                     objItem.SubItems(lintPLIndex).Text.Trim, 0))

                    ldblTotalMTM = CDbl(IIf((objItem.SubItems(lintMTMndex).Text.Length > 0), _
                    objItem.SubItems(lintMTMndex).Text.Trim, 0))

                    ldblTotalMTMPL = CDbl(IIf((objItem.SubItems(lintMTMPLIndex).Text.Length > 0), _
                     objItem.SubItems(lintMTMPLIndex).Text.Trim, 0))

                    objItem = Nothing

                    ' The row's values are subtracted, for example totals BQTY 120 minus row BQTY
                    ' 20 gives 100. This branch leaves the results only in the ByRef arguments: it
                    ' does not write the totals row, update the status bar, clear the freeze or
                    ' reset the fields.
                    lintTotalBQTY = lintTotalBQTY - lintBQTY
                    ldblTotalBVAL = ldblTotalBVAL - ldblBVAL

                    lintTotalSQTY = lintTotalSQTY - lintSQTY
                    ldblTotalSVAL = ldblTotalSVAL - ldblSVAL

                    lintTotalCFQTY = lintTotalCFQTY - lintCFQTY
                    ldblTotalCFVAL = ldblTotalCFVAL - ldblCFVAL

                    ldblTotalPL = ldblTotalPL - lDblPL
                    ldblTotalMTM = ldblTotalMTM - ldblMTM
                    ldblTotalMTMPL = ldblTotalMTMPL - ldblMTMPL
                End If

            Else
                ' For a new record, the displayed totals are read back and the row is added on
                ' top. For example, totals BQTY 100 plus a new row of 20 gives 120, which is then
                ' written back.
                objItem = ctlInheritedList.Items(lintCnt)
                lintTotalBQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintBQTYColIndx).Text.Length > 0), _
                objItem.SubItems(lintBQTYColIndx).Text.Trim, 0)))


                ldblTotalBVAL = CDbl(IIf((objItem.SubItems(lintBVALColIndx).Text.Length > 0), _
                 objItem.SubItems(lintBVALColIndx).Text.Trim, 0))

                lintTotalSQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintSQTYColIndx).Text.Length > 0), _
                objItem.SubItems(lintSQTYColIndx).Text.Trim, 0)))

                ldblTotalSVAL = CDbl(IIf((objItem.SubItems(lintSVALColIndx).Text.Length > 0), _
                objItem.SubItems(lintSVALColIndx).Text.Trim, 0))

                lintTotalCFQTY = Integer.Parse(CStr(IIf((objItem.SubItems(lintCFQTYColIndx).Text.Length > 0), _
                objItem.SubItems(lintCFQTYColIndx).Text.Trim, 0)))

                ldblTotalCFVAL = CDbl(IIf((objItem.SubItems(lintCFVALColIndx).Text.Length > 0), _
                objItem.SubItems(lintCFVALColIndx).Text.Trim, 0))

                ldblTotalPL = CDbl(IIf((objItem.SubItems(lintPLIndex).Text.Length > 0), _
                 objItem.SubItems(lintPLIndex).Text.Trim, 0))

                ldblTotalMTM = CDbl(IIf((objItem.SubItems(lintMTMndex).Text.Length > 0), _
                objItem.SubItems(lintMTMndex).Text.Trim, 0))

                ldblTotalMTMPL = CDbl(IIf((objItem.SubItems(lintMTMPLIndex).Text.Length > 0), _
                 objItem.SubItems(lintMTMPLIndex).Text.Trim, 0))

                objItem = Nothing

                lintTotalBQTY = lintTotalBQTY + lintBQTY
                ldblTotalBVAL = ldblTotalBVAL + ldblBVAL

                lintTotalSQTY = lintTotalSQTY + lintSQTY
                ldblTotalSVAL = ldblTotalSVAL + ldblSVAL

                lintTotalCFQTY = lintTotalCFQTY + lintCFQTY
                ldblTotalCFVAL = ldblTotalCFVAL + ldblCFVAL

                ldblTotalPL = ldblTotalPL + lDblPL
                ldblTotalMTM = ldblTotalMTM + ldblMTM
                ldblTotalMTMPL = ldblTotalMTMPL + ldblMTMPL


                ' The updated totals are written back into the last item.
                objItem = ctlInheritedList.Items(lintCnt)
                objItem.SubItems(lintBQTYColIndx).Text = lintTotalBQTY
                objItem.SubItems(lintBVALColIndx).Text = ldblTotalBVAL

                objItem.SubItems(lintSQTYColIndx).Text = lintTotalSQTY
                objItem.SubItems(lintSVALColIndx).Text = ldblTotalSVAL

                objItem.SubItems(lintCFQTYColIndx).Text = lintTotalCFQTY
                objItem.SubItems(lintCFVALColIndx).Text = ldblTotalCFVAL

                objItem.SubItems(lintPLIndex).Text = ldblTotalPL
                objItem.SubItems(lintMTMndex).Text = ldblTotalMTM
                objItem.SubItems(lintMTMPLIndex).Text = ldblTotalMTMPL
                objItem = Nothing

                ctlInheritedList.LastItemToFreeze = Nothing

                ' The record count excludes the totals row.
                sbpTotal.Text = "Total Records= " & lintCnt
                sbpNetMTM.Text = "Net MTM+PL =" & ldblTotalMTMPL
                ClearALLTotalVariables()

            End If

        Catch objException As Exception

            ' Errors go only to the debug output. Because cells are written one at a time, a
            ' failure part-way can leave the totals row partly updated.
            Debug.WriteLine("Error in NetPos calculatetotals " & objException.Message)

        End Try


    End Sub

    '*****************Private Sub ClearALLTotalVariables*****************************
    '*  
    '   PURPOSE:            Clears the variable which stores total values
    '
    '   VARIABLES(if any): All Variables containing total values are reset to zero
    '
    '   RETURNS:            None
    '*********************************************************************************
    Private Sub ClearALLTotalVariables()

        ' Both the totals and the per-row fields are reset, so stale values from one
        ' CalculateTotals call don't leak into the next.
        lintTotalBQTY = 0
        ldblTotalBVAL = 0
        lintTotalSQTY = 0
        ldblTotalSVAL = 0
        lintTotalCFQTY = 0
        ldblTotalCFVAL = 0
        ldblTotalPL = 0
        ldblTotalMTM = 0
        ldblTotalMTMPL = 0


        lintBQTY = 0
        ldblBVAL = 0
        lintSQTY = 0
        ldblSVAL = 0


        lintCFQTY = 0
        ldblCFVAL = 0

        lDblPL = 0
        ldblMTM = 0
        ldblMTMPL = 0


    End Sub



#Region "Functions for GSm Positions"


    '*****************Private Function GetWhereClause*****************************
    '*
    '   PURPOSE: Returns where clause for sql statement
    '*********************************************************************************

    Private Function GetWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String

        ' Only the condition text is built, without the WHERE keyword. The result is empty when no
        ' filter applies.
        Dim lstrWhereClause As New StringBuilder

        Try

            ' Index 0 is the exchange. Empty or "0" means no filter. Each block adds " AND " only
            ' when an earlier condition was already appended.
            If (mstrValueParameters(0) IsNot Nothing) AndAlso mstrValueParameters(0).Trim <> "" AndAlso mstrValueParameters(0).Trim <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMEXCHANGE)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(0)))
            End If

            ' Index 2 is the segment, and "0" again means no filter.
            If (mstrValueParameters(2) IsNot Nothing) AndAlso mstrValueParameters(2).Trim <> "" AndAlso mstrValueParameters(2).Trim <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMSEGMENT)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(2)))
            End If

            ' The symbol is a prefix match. For example, "nif" becomes LIKE 'NIF%'. Unlike the
            ' numeric filters, "0" is not treated as "all" here.
            If (mstrValueParameters(3) IsNot Nothing) AndAlso mstrValueParameters(3).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMSYMBOL)
                lstrWhereClause.Append(" LIKE ")
                lstrWhereClause.Append("'")
                ' Values are upper-cased and single quotes are doubled so the text stays inside
                ' the SQL string literal.
                lstrWhereClause.Append(mstrValueParameters(3).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("%")
                lstrWhereClause.Append("'")
            End If

            ' Index 1 is the market, skipped when empty or "0".
            If (mstrValueParameters(1) IsNot Nothing) AndAlso mstrValueParameters(1).Trim <> "" AndAlso mstrValueParameters(1).Trim <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMMARKET)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(1)))
            End If

            ' Index 4 is the series, matched exactly after upper-casing.
            If (mstrValueParameters(4) IsNot Nothing) AndAlso mstrValueParameters(4).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMSERIES)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(4).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Index 6 is compared with the InstrumentName column, upper-cased.
            If (mstrValueParameters(6) IsNot Nothing) AndAlso mstrValueParameters(6).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(" InstrumentName ")
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(6).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Index 7 is the option type, upper-cased.
            If (mstrValueParameters(7) IsNot Nothing) AndAlso mstrValueParameters(7).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMOPTIONTYPE)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(7).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Index 8 is the user id, emitted as a bare number when it parses as an integer.
            If (mstrValueParameters(8) IsNot Nothing) AndAlso mstrValueParameters(8).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(" USERId ")
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(8).Trim.ToUpper))
            End If

            'Added for Failed Order feature open position
            If (mstrValueParameters(5) IsNot Nothing) AndAlso mstrValueParameters(5).Trim <> "" Then
                ' Index 5 is quoted but not upper-cased, so it is compared with its case kept.
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Field3)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(5).Trim.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' The buy/sell filter comes from the search control rather than mstrValueParameters,
            ' and "0" means both sides.
            If (scNetPosition.SelectedBuySell IsNot Nothing) AndAlso scNetPosition.SelectedBuySell <> "" AndAlso scNetPosition.SelectedBuySell <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_BuySellIndicator)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(scNetPosition.SelectedBuySell))
            End If

            ' The quantity conditions are wrapped in parentheses so their ORs don't mix with the
            ' surrounding ANDs. For example, ticking only chkDaysPosition adds AND (BuyQuantity <>
            ' 0 OR SellQuantity <> 0).
            If chkBroughtForward.Checked OrElse chkDaysPosition.Checked Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(" ( ")
                If chkBroughtForward.Checked AndAlso chkDaysPosition.Checked Then
                    lstrWhereClause.Append(" StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkDaysPosition.Checked Then
                    lstrWhereClause.Append(" BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkBroughtForward.Checked Then
                    lstrWhereClause.Append(" StartOfDayNetQuantity <> 0 ")
                End If
                lstrWhereClause.Append(" ) ")
            End If

            ' Passing a user id appends exchange and token conditions as well. Empty pstrExch or
            ' pstrToken become '' literals, and an exchange from index 0 can appear alongside, in
            ' which case both must match.
            If pstrUsID.Length > 0 Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(SearchConstants.PARAMUSERID & " = " & ToSqlNumber(pstrUsID))
                lstrWhereClause.Append(" AND " & SearchConstants.PARAMEXCHANGE & " = " & ToSqlNumber(pstrExch))
                lstrWhereClause.Append(" AND " & SearchConstants.PARAMTOKEN & " = " & ToSqlNumber(pstrToken))
            End If

            GetWhereClause = lstrWhereClause.ToString

        Catch objException As Exception

            ' Any exception, such as mstrValueParameters being Nothing or having fewer than nine
            ' entries, yields an empty string, which callers see as no filter.
            GetWhereClause = ""

        End Try

    End Function

    ''' <summary>
    ''' Numeric text is emitted as a bare integer literal, and anything else is emitted as a quoted
    ''' string literal. Nothing becomes an empty string first.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal pstrValue As String) As String
        Dim llngValue As Long
        Dim lstrValue As String = If(pstrValue, "").Trim
        ' Only an optional sign and digits are accepted, read with the invariant culture. "+5"
        ' gives 5 and "007" gives 7. "1,000" or a value beyond Long's range fails and falls
        ' through to quoting.
        If Long.TryParse(lstrValue, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, llngValue) Then
            Return llngValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        ' Quotes are doubled so the value cannot close the literal. For example, A'B becomes
        ' 'A''B', and empty input becomes ''.
        Return "'" & lstrValue.Replace("'", "''") & "'"
    End Function


#End Region


    '*****************Private Sub GetNetPositionsDbConnection*****************************
    '*
    '   PURPOSE:          open database connection for User daatabase
    '
    '   RETURNS:            None
    '*********************************************************************************

    Private Sub GetNetPositionsDbConnection(ByRef pobjdatabaseconn As SqlConnection, ByVal pintScreenId As Integer)

        ' The argument is only checked for Nothing. What gets opened or created is always the
        ' shared gobjNetTransactionConn.
        If (pobjdatabaseconn IsNot Nothing) Then
            If (gobjNetTransactionConn.State <> ConnectionState.Open) Then gobjNetTransactionConn.Open()
        Else
            ' With no connection passed in, the user-specific transaction database under the
            ' application's startup folder is opened into the shared connection.
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        ' The caller always receives the shared connection object, so closing or disposing it
        ' affects every other user of gobjNetTransactionConn.
        pobjdatabaseconn = gobjNetTransactionConn

    End Sub

    Private Sub GetMarginPositionDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        ' A shared connection that isn't open is dropped and rebuilt rather than reopened.
        If (gobjNetTransactionConn.State <> ConnectionState.Open) Then
            If gobjNetTransactionConn IsNot Nothing Then
                gobjNetTransactionConn = Nothing
            End If
            ' The margin position table is opened for the logged-in user, with the cleared shared
            ' connection passed in.
            LDB.MarginPosition.OpenTable(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If

        ' Whatever the shared connection holds after this is handed back, which may be an existing
        ' open connection that was left untouched.
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub
End Class
