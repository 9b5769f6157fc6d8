' Shows a grid of auctions for one exchange and keeps it current. On load the form requests the
' auction list from the server, turns the reply into column, row and cell arrays for the
' market-watch control, applies any saved user colours, then sends an open-auction message over
' the active connection. MessageArrived routes later messages: those starting with "80" update a
' matching row in place once loading has run, and any other message rebuilds the whole grid.
' Closing the form sends the matching close-auction message, and a double-click or F2 opens the
' selected auction in an edit form.
Imports Constants

Public Class frmNORVEVOAuctionMarketWatch

    ''' <summary>
    ''' Holds the key of the grid row last opened for editing, set by the double-click and F2
    ''' handlers.
    ''' </summary>
    Private mintAuctionId As Integer
    ''' <summary>
    ''' Members up to CUTOFFRATE count 0 to 9; HAWALARATE is set to 1 so it shares a value with
    ''' Exchange, and numbering resumes at CLOSINGRATE = 11 and runs through ACTIONCODE = 28. Only
    ''' Token (3) is read in this class.
    ''' </summary>
    Private Enum NORVEVOAuctionMarketWatch
        MessageIdentifier = 0
        Exchange
        Market
        Token
        NORVEVOToken
        BSEToken
        AuctionNumber
        SETTLEMENTNUMBER
        NOTICENUMBER
        CUTOFFRATE
        HAWALARATE = 1
        CLOSINGRATE = 11
        CLOSEOUTRATE
        FLOORPRICE
        SETTLEMENTPERIOD
        BOARDLOT
        TICK
        BROKER
        CLIENT
        BUYSELLINDICATOR
        AUCTIONDATE
        PRICE
        TOTALBUYQUANTITY
        BESTBUYPRICE
        TOTALSELLQUANTITY
        BESTSELLPRICE
        QUANTITY
        AUCTIONSTATUS
        ACTIONCODE
    End Enum
    ''' <summary>
    ''' Set once the initial load has run, even when the server returned an error; until then
    ''' MessageArrived drops "80" updates.
    ''' </summary>
    Private mblnLoaded As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmNORVEVOAuctionMarketWatch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim mobjRecordHelper As RecordSplitter.RecordHelper
        ' Five slots are allocated but only the exchange and, over HTTP, MODE=PROXY are filled;
        ' the remaining entries stay Nothing.
        Dim strFields() As String = New String(4) {}, strValues() As String = New String(4) {}
        strFields(0) = SearchConstants.PARAMEXCHANGE : strValues(0) = General.EX_NORVEVO_VALUE
        If gblnConnectOnHTTP = True Then
            strFields(1) = "MODE" : strValues(1) = "PROXY"
        End If
        Try
            Cursor = Cursors.WaitCursor
            Dim strMsg As String = GetDataFromServer(OrderConstants.URL_LIST_AUCTION, _
                                                    strFields, strValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strMsg)
            ' A positive number in the first field of the first record marks a server error whose
            ' text is in the second field; a non-numeric value throws into the Catch below, which
            ' also skips OpenAuction.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show((mobjRecordHelper.getField(0, 1)), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' The reply is passed with "~" prepended, whereas MessageArrived passes its
                ' messages to FillCustomControl unchanged.
                FillCustomControl("~" & strMsg)
            End If
            ' Reached after an error reply as well, so the open-auction message is sent and
            ' updates are accepted even when the grid was not filled.
            mblnLoaded = True
            OpenAuction()
        Catch ex As Exception
            Trace.WriteLine("frmListAuction GetDataByCallingServlet Exception" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Expects record 1 to carry the row count in field 2 and the column count in field 3, records
    ''' 2, 3 and 4 the column names, types and widths, and data rows from record 6 on; record 5 is
    ''' not read. Returns False after reporting an exception; a failure while parsing leaves the
    ''' control's previous arrays in place.
    ''' </summary>
    Public Function FillCustomControl(ByVal pstrMsg As String) As Boolean
        Try
            Dim intCol, intRow, intNoOfCols, intNoOfRows As Integer
            Dim mwDataArray()() As MultiLegMW.MWData
            Dim mwColumns() As MultiLegMW.MWColumn
            Dim mwRows() As MultiLegMW.MWRow
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Try
                objRecordHelper = New RecordSplitter.RecordHelper(pstrMsg)
                intNoOfCols = Convert.ToInt16(objRecordHelper.getField(1, 3))
                intNoOfRows = Convert.ToInt16(objRecordHelper.getField(1, 2))
                ' ReDim takes upper bounds, so each array is sized to count - 1 to hold count
                ' entries and the loops below run 0 To count - 1. A column count of 5 gives 5
                ' columns, indexed 0 to 4.
                ReDim mwDataArray(intNoOfRows - 1), mwColumns(intNoOfCols - 1), mwRows(intNoOfRows - 1)
                Dim intCols, intRows As Integer
                Dim arrmwData As MultiLegMW.MWData()
                For intCols = 0 To intNoOfCols - 1
                    mwColumns(intCols) = New MultiLegMW.MWColumn
                    mwColumns(intCols).Name = objRecordHelper.getField(2, intCols)
                    ' Position is 1-based while the array index is 0-based, so column 0 gets
                    ' Position 1.
                    mwColumns(intCols).Position = intCols + 1
                    mwColumns(intCols).SetType(objRecordHelper.getField(3, intCols))
                    mwColumns(intCols).Width = Convert.ToInt16(objRecordHelper.getField(4, intCols))
                Next
                For intRows = 0 To intNoOfRows - 1
                    mwRows(intRows) = New MultiLegMW.MWRow
                    ' A fresh array is made for each row; reusing one array would make every row
                    ' reference the same cells.
                    ReDim arrmwData(intNoOfCols - 1)
                    mwDataArray(intRows) = arrmwData
                    For intCols = 0 To intNoOfCols - 1
                        ' Only the two custom colour types keep their column type for the cell;
                        ' every other column's cells are built as Text whatever type the column
                        ' declares. Grid row r reads record r + 6, so row 0 comes from record 6.
                        If mwColumns(intCols).Type = Constant.GridConstants.DataType.CustomForeBackColor OrElse mwColumns(intCols).Type = Constant.GridConstants.DataType.CustomBackColor Then
                            mwDataArray(intRows)(intCols) = New MultiLegMW.MWData(objRecordHelper.getField(intRows + 6, intCols), mwColumns(intCols).Type)
                        Else
                            mwDataArray(intRows)(intCols) = New MultiLegMW.MWData(objRecordHelper.getField(intRows + 6, intCols), Constant.GridConstants.DataType.Text)
                        End If
                    Next
                Next

                ' All three arrays are handed to the control before ShowMW draws them.
                ctlNORVEVOAuctionMarketWatch.MW_Columns_Array = mwColumns
                ctlNORVEVOAuctionMarketWatch.MWData_2D_Array = mwDataArray
                ctlNORVEVOAuctionMarketWatch.MW_Rows_Array = mwRows

                ' Saved colours are reapplied on each rebuild, after the arrays are set and before
                ' drawing.
                LoadUserSelectedColors()

                ctlNORVEVOAuctionMarketWatch.ShowMW()

                Return True
            Catch ex As Exception
                ExceptionHandler(Me.Text, "FillCustomControl", ex)
                Return False
            End Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Reads just the first line of the saved colour file and copies each parsed colour and the
    ''' font onto the control. A missing file, an empty file or a blank first line leaves the
    ''' control's current colours untouched.
    ''' </summary>
    Sub LoadUserSelectedColors()
        Dim objSR As IO.StreamReader
        Try
            If Not IO.File.Exists(gstruserMWColorFile) Then Exit Sub
            objSR = New IO.StreamReader(gstruserMWColorFile)
            Dim objReadColors As MultiLegMW.clsReadColors

            Dim strStoreUserData As String = objSR.ReadLine()
            ' ReadLine returns Nothing on an empty file. Exit Sub here still runs the outer
            ' Finally, which closes the reader.
            If strStoreUserData Is Nothing Then Exit Sub

            If strStoreUserData.Trim = "" Then Exit Sub
            Try
                ' Parse errors are reported through ExceptionHandler; a failure to open or read
                ' the file lands in the outer Catch and is dropped silently.
                objReadColors = New MultiLegMW.clsReadColors(strStoreUserData)
                ctlNORVEVOAuctionMarketWatch.RowSelectBGColor = objReadColors.RowSelectBGColor
                ctlNORVEVOAuctionMarketWatch.GridBGColor = objReadColors.GridBGColor
                ctlNORVEVOAuctionMarketWatch.GridFGColor = objReadColors.GridFGColor
                ctlNORVEVOAuctionMarketWatch.CellUpFillBGColor = objReadColors.CellUpFillBGColor
                ctlNORVEVOAuctionMarketWatch.CellUpBorderBGColor = objReadColors.CellUpBorderBGColor
                ctlNORVEVOAuctionMarketWatch.CellUpFillFGColor = objReadColors.CellUpFillFGColor
                ctlNORVEVOAuctionMarketWatch.CellUpBorderFGColor = objReadColors.CellUpBorderFGColor
                ctlNORVEVOAuctionMarketWatch.CellUpFontColor = objReadColors.CellUpFontColor
                ctlNORVEVOAuctionMarketWatch.CellDownFillFGColor = objReadColors.CellDownFillFGColor
                ctlNORVEVOAuctionMarketWatch.CellDownBorderFGColor = objReadColors.CellDownBorderFGColor
                ctlNORVEVOAuctionMarketWatch.CellDownFillBGColor = objReadColors.CellDownFillBGColor
                ctlNORVEVOAuctionMarketWatch.CellDownBorderBGColor = objReadColors.CellDownBorderBGColor
                ctlNORVEVOAuctionMarketWatch.CellDownFontColor = objReadColors.CellDownFontColor
                ctlNORVEVOAuctionMarketWatch.CellNochangeFillBGColor = objReadColors.CellNochangeFillBGColor
                ctlNORVEVOAuctionMarketWatch.CellNochangeBorderBGColor = objReadColors.CellNochangeBorderBGColor
                ctlNORVEVOAuctionMarketWatch.CellNochangeFillFGColor = objReadColors.CellNochangeFillFGColor
                ctlNORVEVOAuctionMarketWatch.CellNochangeBorderFGColor = objReadColors.CellNochangeBorderFGColor
                ctlNORVEVOAuctionMarketWatch.CellNoChangeFontColor = objReadColors.CellNoChangeFontColor
                ctlNORVEVOAuctionMarketWatch.GridFont = objReadColors.GridFont
                ctlNORVEVOAuctionMarketWatch.GridLinesColor = objReadColors.GridLinesColor
            Catch ex As Exception
                ExceptionHandler(Me.Text, "LoadUserSelectedColors", ex)
            Finally
                Cursor = Cursors.Default
            End Try
        Catch ex As Exception
        Finally
            If objSR IsNot Nothing Then
                objSR.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The first two characters choose the path, so pstrMsg must be at least two characters long or
    ''' Substring throws. Messages not starting with "80" reach FillCustomControl without the "~"
    ''' prefix the load path adds.
    ''' </summary>
    Public Shadows Sub MessageArrived(ByVal pstrMsg As String)
        If pstrMsg.Substring(0, 2) = "80" Then
            If mblnLoaded = True Then
                UpdateCustomControl(pstrMsg)
            End If
        Else
            FillCustomControl(pstrMsg)
        End If
    End Sub
    ''' <summary>
    ''' Finds the first grid row whose column Token - 1 (column 2) matches field Token (field 3) of
    ''' record 0, ignoring case, and overwrites that row from column Token + 2 onward. Grid column c
    ''' takes message field c + 16, so column 5 gets field 21 and column 6 gets field 22. If no row
    ''' matches nothing changes; errors go to the debug output.
    ''' </summary>
    Private Sub UpdateCustomControl(ByVal pstrMsg As String)
        Dim intCol, intRow As Integer
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            Try
                objRecordHelper = New RecordSplitter.RecordHelper(pstrMsg)

                ' Rows 0 to MaxRow - 2 are searched, and the loop stops at the first match.
                For intRow = 0 To ctlNORVEVOAuctionMarketWatch.MaxRow - 2
                    If ctlNORVEVOAuctionMarketWatch.GetCellData(intRow, NORVEVOAuctionMarketWatch.Token - 1).ToUpper = objRecordHelper.getField(0, NORVEVOAuctionMarketWatch.Token).ToUpper Then
                        For intCol = NORVEVOAuctionMarketWatch.Token + 2 To ctlNORVEVOAuctionMarketWatch.MaxCol - 1
                            ctlNORVEVOAuctionMarketWatch.SetCellData(intRow, intCol, objRecordHelper.getField(0, intCol + 16), "", True)
                        Next
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Debug.WriteLine("Error in frmBseIndices.UpdateCustomControl : " & ex.Message)
            End Try
        Finally
            Cursor = Cursors.Default
            objRecordHelper = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form sends CLOSEAUCTION over the same route OpenAuction uses.
    ''' </summary>
    Private Sub frmNORVEVOAuctionMarketWatch_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        CloseAuction()
    End Sub
    ''' <summary>
    ''' Sends OPENAUCTION over the active link: SendMSGOverHTTP when connected over HTTP, otherwise
    ''' the HB socket in UDP or MULTICAST mode and the receive socket in any other mode. When the
    ''' chosen socket is Nothing the message is not sent and no error is raised.
    ''' </summary>
    Public Sub OpenAuction()
        Dim strMesg As String = GetMessageString(True)
        If gblnConnectOnHTTP = False Then
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(strMesg)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strMesg)
                End If
            End If
        Else
            SendMSGOverHTTP(strMesg)
        End If
    End Sub

    ''' <summary>
    ''' Repeats OpenAuction's routing with the CLOSEAUCTION message.
    ''' </summary>
    Public Sub CloseAuction()
        Dim strMesg As String = ""
        Dim arrColumns As New ArrayList
        Dim arrData As New ArrayList

        strMesg = GetMessageString(False)
        If gblnConnectOnHTTP = False Then
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(strMesg)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strMesg)
                End If
            End If
        Else
            SendMSGOverHTTP(strMesg)
        End If
    End Sub
    ''' <summary>
    ''' Builds "OPENAUCTION|" or "CLOSEAUCTION|" followed by the user id, a bar and the login key
    ''' value, so user U1 with key K gives "OPENAUCTION|U1|K". Being Shared, it reads only global
    ''' login state, not form state.
    ''' </summary>
    Public Shared Function GetMessageString(Optional ByVal pblnOpen As Boolean = True)
        Dim strMesg As String = ""
        If pblnOpen = True Then
            strMesg = "OPENAUCTION|"
        Else
            strMesg = "CLOSEAUCTION|"
        End If
        Return strMesg & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue
    End Function

    ''' <summary>
    ''' The selected row's key is converted with CInt, so a non-numeric key throws. An already open
    ''' frmModifyAuction is closed before a new one is created as a child of this form's MDI parent,
    ''' and the new one is shown only when EditAuction returns True for the id.
    ''' </summary>
    Private Sub ctlNORVEVOAuctionMarketWatch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlNORVEVOAuctionMarketWatch.DoubleClick
        mintAuctionId = CInt(ctlNORVEVOAuctionMarketWatch.GetCurrentKey())
        Dim frmObject As frmModifyAuction = CType(GetHandleFormAlreadyOpen(GetType(frmModifyAuction)), frmModifyAuction)
        If Not frmObject Is Nothing AndAlso Not frmObject.IsDisposed Then frmObject.Close()
        frmObject = Nothing
        frmObject = New frmModifyAuction()
        frmObject.MdiParent = Me.MdiParent
        If frmObject.EditAuction(mintAuctionId) = True Then
            frmObject.Show()
        End If
    End Sub
    ''' <summary>
    ''' F2 repeats the double-click sequence for the current row; other keys are ignored.
    ''' </summary>
    Private Sub frmNORVEVOAuctionMarketWatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            mintAuctionId = CInt(ctlNORVEVOAuctionMarketWatch.GetCurrentKey())
            Dim frmObject As frmModifyAuction = CType(GetHandleFormAlreadyOpen(GetType(frmModifyAuction)), frmModifyAuction)
            If Not frmObject Is Nothing AndAlso Not frmObject.IsDisposed Then frmObject.Close()
            frmObject = Nothing
            frmObject = New frmModifyAuction()
            frmObject.MdiParent = Me.MdiParent
            If frmObject.EditAuction(mintAuctionId) = True Then
                frmObject.Show()
            End If
        End If
    End Sub
End Class
