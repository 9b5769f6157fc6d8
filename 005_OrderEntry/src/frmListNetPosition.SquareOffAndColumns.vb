' Sends square-off requests for the net positions checked in ctlInheritedList and controls which
' position columns are shown, in what order and at what width. Both square-off handlers walk the
' list columns by header text and build two parallel arrays, one of field keys and one of field
' values. They send these under a request name to either the interactive server or the regular
' server, show any error text from the reply, and then rerun the find. The column code keeps a
' shared hide list, mobjHideColList, which is rebuilt from three checkboxes and must be filled
' before SetColumnDtlsFrmFile applies the per-user column file. Row filters drop positions whose
' quantity cells are blank or zero, and EnableDisableButtons locks the action buttons while a
' request is being built.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Partially squares off only the first checked row. The user picks a quantity from the row's
    ''' C/F Qty value in a modal form, and a single-record PartialSquareOff request is built with
    ''' keys ending in 0. An empty list does nothing. No checked row, or more than one, shows a
    ''' message and leaves through Finally.
    ''' </summary>
    Private Sub btnPartialSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartialSquareOff.Click
        Dim STrData As String
        Dim intListIndex As Integer
        Dim intRecCount As Integer
        Dim intCounter As Integer
        Dim strOrderID As String
        Dim strToken As String
        Dim strPartialSqOff As String
        Dim strArrPartialSqOff(), strArrDispSqOff() As String
        Dim sIndex As Byte = 0
        Dim strDoubleClick As String
        intRecCount = 0
        Dim strBuySellType As String
        Try
            If ctlInheritedList.Items.Count > 0 Then
                If ctlInheritedList.Items(0).Text <> "" Then
                    If ctlInheritedList.CheckedItems.Count = 0 Then
                        MessageBox.Show("Please select orders to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Try
                    End If
                Else
                    MessageBox.Show("There is no order to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Try
                End If


                ' From here on every Exit Sub or Exit Try still passes through Finally, which
                ' turns the buttons back on.
                EnableDisableButtons(False)
                If ctlInheritedList.CheckedItems.Count > 1 Then
                    MessageBox.Show("Multiple records not allowed for partial square off", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Try
                End If

                ReDim strArrPartialSqOff(ctlInheritedList.CheckedItems.Count * 7 + 5)
                ReDim strArrDispSqOff(ctlInheritedList.CheckedItems.Count * 7 + 5)
                intCounter = 0
                If gblnDisableConfirmationPopUp = False Then
                    If MessageBox.Show("Are you sure you want to  PartialSquareOff at Market Price ", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

                intListIndex = 0
                Dim intQtyIdx As Integer = -1
                intListIndex = ctlInheritedList.CheckedItems.Item(0).Index
                ' The arrays are resized to include the row index because every slot below is
                ' written at intListIndex + intCounter, so slots 0 to intListIndex - 1 stay
                ' Nothing. For row 3 with all six known columns present, the fields fill slots 3
                ' to 8, OEQTY and OETransactionCode take 9 and 10, NUMBEROFRECORDS takes 11 and
                ' SQUAREOFFALL takes 12, all within the upper bound 3 + 7 + 5 = 15.
                ReDim strArrPartialSqOff(intListIndex + ctlInheritedList.CheckedItems.Count * 7 + 5)
                ReDim strArrDispSqOff(intListIndex + ctlInheritedList.CheckedItems.Count * 7 + 5)
                ' GetColumnIndex gives -1 when the list has no such column, which leads to the
                ' Else branch asking the user to add it.
                intQtyIdx = ctlInheritedList.GetColumnIndex("C/F Qty")
                If intQtyIdx <> -1 Then
                    Dim strQty As String = ctlInheritedList.Items(intListIndex).SubItems(intQtyIdx).Text


                    ' A carried-forward quantity of zero leaves nothing to square off, so the
                    ' quantity form is never shown.
                    If CInt(strQty.Trim()) = 0 Then
                        Exit Sub
                    End If

                    Dim frmPartialSqOff As New frmPartialSquareOffQtyForm(CInt(strQty))

                    ' The handler is attached only while the modal form is open. After ShowDialog
                    ' returns, mintPartialSquareOffQty is taken as the chosen quantity, and
                    ' anything below 1 cancels the action and is reset to 0.
                    AddHandler frmPartialSqOff.QtySelected, AddressOf HandleSelectedPartialSQOffQty
                    frmPartialSqOff.ShowDialog()
                    RemoveHandler frmPartialSqOff.QtySelected, AddressOf HandleSelectedPartialSQOffQty

                    If mintPartialSquareOffQty < 1 Then
                        mintPartialSquareOffQty = 0
                        Exit Sub
                    End If


                    ' The chosen quantity is positive at this point, so it takes the sign of the
                    ' position: a C/F Qty of -50 with 20 chosen sends -20.
                    If CInt(strQty.Trim()) < 0 Then
                        mintPartialSquareOffQty = mintPartialSquareOffQty * -1
                    End If


                    With ctlInheritedList
                        ' The first cell must hold a number above zero. Otherwise no fields are
                        ' added, but the request is still sent with NUMBEROFRECORDS 0.
                        If ctlInheritedList.Items(intListIndex).SubItems(0).Text IsNot Nothing Then
                            If ctlInheritedList.Items(intListIndex).SubItems(0).Text.Trim() <> "" Then
                                If CDbl(ctlInheritedList.Items(intListIndex).SubItems(0).Text.Trim()) > 0 Then
                                    ' Columns are matched by header text, ignoring case. The order
                                    ' of fields in the request therefore follows the list's column
                                    ' order, and a missing column simply leaves its key out.
                                    For sIndex = 0 To .Columns.Count - 1
                                        If .Columns(sIndex).Text.ToUpper() = "Exch".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "OEDestination" & 0
                                            strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            intCounter = intCounter + 1
                                        End If
                                        If .Columns(sIndex).Text.ToUpper() = "Select".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "OEToken" & 0
                                            strToken = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            strArrDispSqOff(intListIndex + intCounter) = strToken
                                            intCounter = intCounter + 1
                                        End If
                                        If .Columns(sIndex).Text.ToUpper() = "Seg".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "OESegment" & 0
                                            strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            intCounter = intCounter + 1
                                        End If
                                        If .Columns(sIndex).Text.ToUpper() = "Mkt".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "OEMarket" & 0
                                            strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            strBuySellType = strArrDispSqOff(intListIndex + intCounter)
                                            intCounter = intCounter + 1
                                        End If

                                        ' strBuySellType ends up holding the value of whichever of
                                        ' Mkt and UserId comes later in column order.
                                        If .Columns(sIndex).Text.ToUpper() = "UserId".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "OEUSID" & 0
                                            strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            strBuySellType = strArrDispSqOff(intListIndex + intCounter)
                                            intCounter = intCounter + 1
                                        End If

                                        If .Columns(sIndex).Text.ToUpper() = "Delv/Intra Day".ToUpper() Then
                                            strArrPartialSqOff(intListIndex + intCounter) = "INTRADELV" & 0
                                            strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.Items(intListIndex).SubItems(sIndex).Text
                                            intCounter = intCounter + 1
                                        End If
                                    Next

                                    ' Quantity and transaction code are appended after the column
                                    ' fields. The full square-off handler sends the same
                                    ' transaction code but no OEQTY.
                                    strArrPartialSqOff(intListIndex + intCounter) = "OEQTY" & 0
                                    strArrDispSqOff(intListIndex + intCounter) = mintPartialSquareOffQty
                                    intCounter = intCounter + 1

                                    strArrPartialSqOff(intListIndex + intCounter) = "OETransactionCode" & 0
                                    strArrDispSqOff(intListIndex + intCounter) = "2000"
                                    intCounter = intCounter + 1

                                    'Store Id,Token,Buy Sell/Sq Off 
                                    strDoubleClick = strOrderID & "|" & strToken & "|" & strBuySellType
                                    strPartialSqOff = strDoubleClick & "~" & strPartialSqOff
                                    intRecCount = intRecCount + 1
                                End If
                            End If
                        End If

                    End With

                    ' The record count and the SQUAREOFFALL flag N follow directly after the last
                    ' field and carry no row suffix.
                    strArrPartialSqOff(intListIndex + intCounter) = "NUMBEROFRECORDS"
                    strArrDispSqOff(intListIndex + intCounter) = intRecCount

                    strArrPartialSqOff(intListIndex + intCounter + 1) = "SQUAREOFFALL"
                    strArrDispSqOff(intListIndex + intCounter + 1) = "N"


                    ' The global flag picks the transport, and both calls get the same request
                    ' name and arrays.
                    If gblnSendOrderOverInteractiveIP Then
                        STrData = GetDataFromInteractiveServer("PartialSquareOff", strArrPartialSqOff, strArrDispSqOff, False, Nothing, False, "")
                    Else
                        STrData = GetDataFromServer("PartialSquareOff", strArrPartialSqOff, strArrDispSqOff, False, Nothing, False, "")
                    End If
                    ' The reply is split on '|', and a first field of "1" marks an error whose
                    ' text is the second field. Any other first field counts as success, and
                    ' nothing is shown.
                    Dim stroutput() As String = STrData.Split("|"c)
                    If stroutput(0) = "1" Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(stroutput(1).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                    ' Resetting here means the next partial square-off starts without a left-over
                    ' quantity.
                    mintPartialSquareOffQty = 0
                    ' Refresh is disabled until Finally, and PerformClick does nothing on a disabled button.
                    btnFind_Click(btnFind, EventArgs.Empty)
                Else
                    MessageBox.Show("Please select the CFQty Column from the Select Column Option", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
        Catch ex As Exception
            ' Exceptions, including number text that CInt or CDbl cannot convert, are only traced.
            ' Finally still restores the cursor and the buttons.
            Trace.WriteLine("frmListNetPosition btnPartialSquareOff_Click Exception = " + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
        End Try
    End Sub

    ''' <summary>
    ''' Squares off every checked row in one SquareOff request and keys each row's fields with its
    ''' position among the checked items. Unlike the partial handler, Finally here restores only the
    ''' cursor: the buttons stay disabled when this method ends, and SquareOffSelectedDisableTimer
    ''' is started together with the disable.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim STrData As String
        Dim intListIndex As Integer
        Dim intRecCount As Integer
        Dim intCounter As Integer
        Dim strOrderID As String
        Dim strToken As String
        Dim strPartialSqOff As String
        Dim strArrPartialSqOff(), strArrDispSqOff() As String
        Dim sIndex As Byte = 0
        Dim strDoubleClick As String
        intRecCount = 0
        Dim strBuySellType As String
        Try
            EnableDisableButtons(False)
            SquareOffSelectedDisableTimer.Start()

            ' An empty first cell in the first row is taken to mean there are no positions.
            If ctlInheritedList.Items(0).Text <> "" Then
                If ctlInheritedList.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select orders to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Try
                End If
            Else
                MessageBox.Show("There is no order to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Try
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Each row gets room for up to six column fields plus one transaction code, with room
            ' for the two trailer entries.
            ReDim strArrPartialSqOff(ctlInheritedList.CheckedItems.Count * 7 + 4)
            ReDim strArrDispSqOff(ctlInheritedList.CheckedItems.Count * 7 + 4)
            intCounter = 0
            If gblnDisableConfirmationPopUp = False Then
                If MessageBox.Show("Are you sure you want to SquareOff at Market Price ", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            With ctlInheritedList
                ' Slots are at intListIndex + intCounter, and intCounter is not advanced after
                ' OETransactionCode, so the next row's index step of one moves past it. With two
                ' checked rows and six matching columns, row 0 fills slots 0 to 5 and puts its
                ' code at 6, and row 1 fills 7 to 12 and puts its code at 13. After the loop
                ' intListIndex is 2, which places NUMBEROFRECORDS at 14 and SQUAREOFFALL at 15,
                ' inside the bound 2 * 7 + 4 = 18. In general, n rows put the trailer at 7n and 7n
                ' + 1.
                For intListIndex = 0 To ctlInheritedList.CheckedItems.Count - 1
                    If ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(0).Text IsNot Nothing Then
                        If ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(0).Text.Trim() <> "" Then
                            ' A row whose first cell is not above zero adds no fields and is not
                            ' counted. The following row's slots still shift by one, leaving one
                            ' Nothing slot in between.
                            If CDbl(ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(0).Text.Trim()) > 0 Then
                                For sIndex = 0 To .Columns.Count - 1
                                    If .Columns(sIndex).Text.ToUpper() = "Exch".ToUpper() Then
                                        ' Keys carry the checked-row position as a suffix, for
                                        ' example OEDestination0 for the first checked row and
                                        ' OEDestination1 for the second.
                                        strArrPartialSqOff(intListIndex + intCounter) = "OEDestination" & intListIndex
                                        strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        intCounter = intCounter + 1
                                    End If
                                    If .Columns(sIndex).Text.ToUpper() = "Select".ToUpper() Then
                                        strArrPartialSqOff(intListIndex + intCounter) = "OEToken" & intListIndex
                                        strToken = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        strArrDispSqOff(intListIndex + intCounter) = strToken
                                        intCounter = intCounter + 1
                                    End If
                                    If .Columns(sIndex).Text.ToUpper() = "Seg".ToUpper() Then
                                        strArrPartialSqOff(intListIndex + intCounter) = "OESegment" & intListIndex
                                        strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        intCounter = intCounter + 1
                                    End If
                                    If .Columns(sIndex).Text.ToUpper() = "Mkt".ToUpper() Then
                                        strArrPartialSqOff(intListIndex + intCounter) = "OEMarket" & intListIndex
                                        strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        strBuySellType = strArrDispSqOff(intListIndex + intCounter)
                                        intCounter = intCounter + 1
                                    End If
                                    If .Columns(sIndex).Text.ToUpper() = "UserId".ToUpper() Then
                                        strArrPartialSqOff(intListIndex + intCounter) = "OEUSID" & intListIndex
                                        strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        strBuySellType = strArrDispSqOff(intListIndex + intCounter)
                                        intCounter = intCounter + 1
                                    End If
                                    If .Columns(sIndex).Text.ToUpper() = "Delv/Intra Day".ToUpper() Then
                                        strArrPartialSqOff(intListIndex + intCounter) = "INTRADELV" & intListIndex
                                        strArrDispSqOff(intListIndex + intCounter) = ctlInheritedList.CheckedItems.Item(intListIndex).SubItems(sIndex).Text
                                        intCounter = intCounter + 1
                                    End If
                                Next

                                strArrPartialSqOff(intListIndex + intCounter) = "OETransactionCode" & intListIndex
                                strArrDispSqOff(intListIndex + intCounter) = "2000"

                                'Store Id,Token,Buy Sell/Sq Off 
                                strDoubleClick = strOrderID & "|" & strToken & "|" & strBuySellType
                                strPartialSqOff = strDoubleClick & "~" & strPartialSqOff
                                intRecCount = intRecCount + 1
                            End If
                        End If
                    End If
                Next
            End With
            ' intListIndex here is the value left by the For loop, one past the last checked row.
            strArrPartialSqOff(intListIndex + intCounter) = "NUMBEROFRECORDS"
            strArrDispSqOff(intListIndex + intCounter) = intRecCount

            strArrPartialSqOff(intListIndex + intCounter + 1) = "SQUAREOFFALL"
            strArrDispSqOff(intListIndex + intCounter + 1) = "N"

            If gblnSendOrderOverInteractiveIP Then
                STrData = GetDataFromInteractiveServer("SquareOff", strArrPartialSqOff, strArrDispSqOff, False, Nothing, False, "")
            Else
                STrData = GetDataFromServer("SquareOff", strArrPartialSqOff, strArrDispSqOff, False, Nothing, False, "")
            End If

            ' The reply is handled as in the partial handler: a "1" in the first field shows the
            ' second field as an error.
            Dim stroutput() As String = STrData.Split("|"c)
            If stroutput(0) = "1" Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(stroutput(1).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            ' Calls the find handler directly to reload the list.
            btnFind_Click(btnFind, EventArgs.Empty)
        Catch ex As Exception
            Trace.WriteLine("frmListNetPosition btnSquareOff_Click Exception = " + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies each column's width into two arrays indexed by column Index. ReDim with Columns.Count
    ''' leaves one extra slot at the end, and mintColumnWidthsToSet starts out equal to the
    ''' originals.
    ''' </summary>
    Private Sub StoreColumnWidths()
        Try
            ReDim mintOriginalColumnWidths(ctlInheritedList.Columns.Count)
            ReDim mintColumnWidthsToSet(ctlInheritedList.Columns.Count)

            For Each objColumn As ColumnHeader In ctlInheritedList.Columns
                mintOriginalColumnWidths(objColumn.Index) = objColumn.Width
                mintColumnWidthsToSet(objColumn.Index) = objColumn.Width
            Next

        Catch ex As Exception
            Trace.WriteLine(" Error in StoreColumnWidths : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies mintColumnWidthsToSet to the columns only when the array has at least 25 slots, as
    ''' after StoreColumnWidths on a list of 24 columns. Layout is suspended so that all widths are
    ''' applied in one batch before the repaint.
    ''' </summary>
    Private Sub SetColumnWidthsToListView()
        Try
            ctlInheritedList.SuspendLayout()
            If (mintColumnWidthsToSet IsNot Nothing) AndAlso (mintColumnWidthsToSet.Length >= 25) Then
                For Each objColumn As ColumnHeader In ctlInheritedList.Columns
                    objColumn.Width = mintColumnWidthsToSet(objColumn.Index)
                Next
            End If
            ctlInheritedList.ResumeLayout()
            ctlInheritedList.Refresh()
        Catch ex As Exception
            Trace.WriteLine(" Error in SetColumnWidthsToListView : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds mobjHideColList from scratch from the three checkboxes. Clearing it first stops
    ''' names from an earlier call from piling up or hiding a group that is now checked.
    ''' </summary>
    Private Sub RefreshColumnWidths()
        mobjHideColList.Clear()
        ShowHideBroughtForward(chkBroughtForward.Checked)
        ShowHideDaysPosition(chkDaysPosition.Checked)
        ShowHideCarryForward(chkCarryForward.Checked)
    End Sub

    ''' <summary>
    ''' Each ShowHide method only adds names when its box is unchecked and never removes any, so it
    ''' depends on RefreshColumnWidths clearing the list first. Names must match the header text
    ''' exactly, because SetColumnDtlsFrmFile compares them with objColumn.Text.
    ''' </summary>
    Private Sub ShowHideBroughtForward(ByVal pblnShow As Boolean)
        Try
            If pblnShow = False Then
                mobjHideColList.Add("B/F Qty")
                mobjHideColList.Add("B/F Av Pr")
                mobjHideColList.Add("B/F Val")
            End If

        Catch ex As Exception
            Trace.WriteLine("Error in ShowHideBroughtForward : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Covers both the day's buy and sell columns. The sell quantity header is listed as "S. Qty."
    ''' with a trailing period, unlike "B. Qty".
    ''' </summary>
    Private Sub ShowHideDaysPosition(ByVal pblnShow As Boolean)
        Try
            If pblnShow = False Then
                mobjHideColList.Add("B. Qty")
                mobjHideColList.Add("Av B. Pr")
                mobjHideColList.Add("B. Val")
                mobjHideColList.Add("S. Qty.")
                mobjHideColList.Add("Av S. Pr")
                mobjHideColList.Add("S. Val")
            End If

        Catch ex As Exception
            Trace.WriteLine("Error in ShowHideDaysPosition : " + ex.Message)
        End Try
    End Sub

    Private Sub ShowHideCarryForward(ByVal pblnShow As Boolean)
        Try
            If pblnShow = False Then
                mobjHideColList.Add("C/F Qty")
                mobjHideColList.Add("C/F Av Pr")
                mobjHideColList.Add("C/F Val")
            End If

        Catch ex As Exception
            Trace.WriteLine("Error in ShowHideCarryForward : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the per-user column layout file from the user's subfolder under the startup path.
    ''' Its first line holds '|'-separated entries of comma-separated fields, of which the first
    ''' three are name, display order and width. Without the file, hidden columns are only set to
    ''' width 0 and the others keep their widths. Any exception here is dropped without a trace.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Dim strFileName, strLine As String
        Dim objStreamReader As StreamReader
        Dim strFields() As String
        Dim lvc As LV_COLUMN
        Dim blnRet As Boolean
        Dim objList As ArrayList
        Try
            'build the custom column file name
            strFileName = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & "netpositioncollist.txt"
            'check whether file exists
            If File.Exists(strFileName) Then
                'if file exists, load column details
                objStreamReader = New StreamReader(strFileName)
                ' Only the first line is used. An empty or blank first line leaves the columns as
                ' they are, including columns on the hide list.
                strLine = objStreamReader.ReadLine
                If (strLine IsNot Nothing) AndAlso (strLine.Trim <> "") Then
                    'read and analyse each column def line : 
                    '"Column Name, Order No, Size |Column Name, Order No, Size | ... "
                    strFields = strLine.Split("|"c)
                    If strFields.Length > 0 Then
                        'intiialise the 32 bit column info struct
                        lvc = New LV_COLUMN
                        ' One LV_COLUMN is reused for all columns, and only its iOrder changes
                        ' before each send.
                        lvc.mask = &H20
                        'this list can be used to append to the array that contains the column names
                        objList = New ArrayList
                        For Each strToken As String In strFields
                            'each collum def line will be in the format , "Column Name ,Order Num, Size"
                            Dim strColumnDtls() As String = strToken.Split(","c)
                            'check the number of columns
                            If (strColumnDtls.Length >= 4) Then
                                ' The first column whose header equals the trimmed name gets the
                                ' settings, and Exit For stops there. A name that matches no
                                ' header is ignored.
                                For Each objColumn As ColumnHeader In ctlInheritedList.Columns
                                    'if column is found, then , set the display index
                                    If strColumnDtls(0).Trim() = objColumn.Text Then
                                        'set the column order number
                                        lvc.iOrder = CInt(strColumnDtls(1))
                                        ' The display order is set with the native list-view
                                        ' message on the column's index. This moves the header on
                                        ' screen without changing Index, so fixed subitem
                                        ' positions such as 3, 6 and 9 in the row filters still
                                        ' refer to the same columns.
                                        blnRet = (SendMessage(objColumn.ListView.Handle, _
                                                              LVM_SETCOLUMN, _
                                                              objColumn.Index, _
                                                              lvc) <> 0)

                                        'set width if column is not in the hide col list
                                        If mobjHideColList.Contains(objColumn.Text) = False Then
                                            ' Widths from the file apply only to columns that are
                                            ' not on the hide list. Hidden columns get 0 whatever
                                            ' width the file stores.
                                            objColumn.Width = CInt(strColumnDtls(2))
                                        Else
                                            objColumn.Width = 0
                                        End If
                                        'add column name to collect col names later
                                        objList.Add(objColumn.Text)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        'refresh the listview
                        ctlInheritedList.Refresh()
                        'get the column headers from the list and push to array in col order
                        mobjNetPosColHeaders = objList.ToArray(GetType(String))
                    End If
                End If
                objStreamReader.Close()
                objStreamReader = Nothing
            Else
                'column file does not exist , hide selected columns
                For Each objColumn As ColumnHeader In ctlInheritedList.Columns
                    If mobjHideColList.Contains(objColumn.Text) = True Then
                        objColumn.Width = 0
                    End If
                Next
                ctlInheritedList.Refresh()
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles all three section checkboxes. When mblnRefreshNetPosOnCheckBoxClick is set, the
    ''' positions are reloaded first. The hide list is then rebuilt and the column file reapplied,
    ''' in that order because SetColumnDtlsFrmFile reads mobjHideColList.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBroughtForward.Click, chkDaysPosition.Click, chkCarryForward.Click
        If mblnRefreshNetPosOnCheckBoxClick = True Then
            ListNetPosition(True, True, "", "", "", Nothing, "")
        End If
        RefreshColumnWidths()
        SetColumnDtlsFrmFile()
    End Sub

    ''' <summary>
    ''' Removes rows whose subitem 3 is blank or zero. Indices are gathered in ascending order and
    ''' removed from the highest down: with rows 1 and 4 marked, removing 4 first leaves row 1 where
    ''' it is, whereas removing 1 first would shift the old row 4 to index 3.
    ''' </summary>
    Private Sub DontShowBForwardZeroQty()
        Dim intCount As Integer
        Dim objCancelRowIndex As New ArrayList

        For intCount = 0 To ctlInheritedList.Items.Count - 1
            If (ctlInheritedList.Items(intCount).SubItems(3).Text).Trim.Length = 0 OrElse CDbl(ctlInheritedList.Items(intCount).SubItems(3).Text) = 0 Then
                objCancelRowIndex.Add(intCount)
            End If
        Next
        objCancelRowIndex.Reverse()
        For intCount = 0 To objCancelRowIndex.Count - 1
            ctlInheritedList.Items(CInt(objCancelRowIndex.Item(intCount))).Remove()
        Next
    End Sub

    ''' <summary>
    ''' Removes a row only when both subitem 6 and subitem 9 are blank or zero, using the same
    ''' highest-first removal. Text that is neither blank nor numeric makes CDbl throw, and no
    ''' exception is caught in either filter.
    ''' </summary>
    Private Sub DontShowDaysPositionWithZeroQty()
        Dim intCount As Integer
        Dim objCancelRowIndex As New ArrayList

        For intCount = 0 To ctlInheritedList.Items.Count - 1
            If (ctlInheritedList.Items(intCount).SubItems(6).Text).Trim.Length = 0 OrElse CDbl(ctlInheritedList.Items(intCount).SubItems(6).Text) = 0 Then 'B. Qty is zero
                If (ctlInheritedList.Items(intCount).SubItems(9).Text).Trim.Length = 0 OrElse CDbl(ctlInheritedList.Items(intCount).SubItems(9).Text) = 0 Then  ' S. Qty is zero
                    objCancelRowIndex.Add(intCount)
                End If
            End If
        Next
        objCancelRowIndex.Reverse()
        For intCount = 0 To objCancelRowIndex.Count - 1
            ctlInheritedList.Items(CInt(objCancelRowIndex.Item(intCount))).Remove()
        Next
    End Sub

    ''' <summary>
    ''' Switches the five action buttons together. Both square-off handlers call it with False
    ''' before building their request.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        Me.btnCancel.Enabled = pblnEnableButtons
        Me.btnPartialSquareOff.Enabled = pblnEnableButtons
        Me.btnSquareOff.Enabled = pblnEnableButtons
        Me.btnSquareoffAll.Enabled = pblnEnableButtons
        Me.btnFind.Enabled = pblnEnableButtons
    End Sub

    ''' <summary>
    ''' Passes the refresh on to scNetPosition.
    ''' </summary>
    Public Sub RefreshControls()
        scNetPosition.RefreshControls()
    End Sub

    ''' <summary>
    ''' Returns True if any of Cancel, Square Off, Square Off All or Find is disabled; the partial
    ''' square-off button is not checked. Or evaluates all four conditions without short-circuiting,
    ''' which makes no difference for these property reads.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If btnCancel.Enabled = False Or _
            btnSquareOff.Enabled = False Or _
            btnSquareoffAll.Enabled = False Or btnFind.Enabled = False Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
