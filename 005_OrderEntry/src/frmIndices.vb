''' <summary>
''' Fetches the list of market indices for one segment and source from the server, shows it in a
''' grid, and then subscribes to live updates for that source. Loading the form calls
''' GetIndiceValues. That method sends the request and checks the reply's error code. It then has
''' FillCustomControl build the grid's columns, rows and data from the reply's records, and finally
''' calls OpenIndex to send an OPENINDEX message. MessageArrived routes pushed messages: those
''' starting with "72" update one matching row, and any other message rebuilds the whole grid.
''' Closing the form sends the matching CLOSEINDEX message over the same channel.
''' </summary>
Public Class frmIndices
    Inherits GUI.cmpForm

#Region "Private Varaiables"
    ''' <summary>
    ''' False while values are being fetched and set to True only after the grid is filled and the
    ''' subscription is sent, so MessageArrived drops "72" updates until then.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' Supplies the Segment and Source for both the list request and the subscription message; set
    ''' it before the form loads.
    ''' </summary>
    Private mobjIndice As New Indices
#End Region

#Region "Properties"
    Public Property Indice() As Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal Value As Indices)
            mobjIndice = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sets the setting for Ctrls
    '''   </summary>
    ''' <remarks>
    '''   Sets the setting for Ctrls
    '''   </remarks>
    Private Sub ColorSetting()
        ' Fixes the grid's look before data arrives. It is called on each fetch, so a reload
        ' reapplies the same settings.
        With ctlIndices
            .GridBGColor = Color.White
            .GridFGColor = Color.Black
            .GridLinesColor = Color.LightGray
            .AlternateColor = True
            .ColumnHeaderBGColor = Color.LightGray
            .ColumnHeaderFGColor = Color.Black
            .ColumnHeaderImage = False
            .ColumnHeaderSpacing = 5
            .GridFont = .GridFont
            .DisallowEventsOnControl = True
            .RowSelectBGColor = Color.Transparent
        End With
    End Sub

    ''' <summary>
    ''' These values match the field offsets read in UpdateCustomControl, with the index name at
    ''' field 4 and the values from field 5 onward.
    ''' </summary>
    Private Enum IndicesSequence
        MessageIdentifier = 0
        Name = 4
        Value = 5
        HighValue = 6
        LowValue = 7
        OpenValue = 8
        CloseValue = 9
        ChangeInValues = 10
        PercentageChange = 11
        YearlyHigh = 12
        YearlyLow = 13
    End Enum


    Private Sub frmIndices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetIndiceValues()
    End Sub


    Public Sub GetIndiceValues()
        Dim rhIndicesList As RecordSplitter.RecordHelper
        ' The upper bound 5 gives six slots, but only the first two are filled, or three when
        ' connecting over HTTP; the rest stay Nothing.
        Dim sREQ_KEYS(5) As String
        Dim sREQ_VALS(5) As String
        If Not mobjIndice Is Nothing Then
            Try
                ' Cleared first so that updates arriving during a reload are ignored rather than
                ' written into the old grid.
                mblnLoaded = False
                sREQ_KEYS(0) = Constants.MarketConstants.PARAMINDEXSEGMENT
                sREQ_VALS(0) = mobjIndice.Segment
                sREQ_KEYS(1) = Constants.MarketConstants.PARAMINDEXSOURCE
                sREQ_VALS(1) = mobjIndice.Source
                If gblnConnectOnHTTP Then
                    sREQ_KEYS(2) = "MODE"
                    sREQ_VALS(2) = "PROXY"
                End If
                Me.ColorSetting()
                Dim strMessage As String = GetDataFromServer(Constants.MarketConstants.URL_LIST_INDICES, _
                                                 sREQ_KEYS, sREQ_VALS)
                rhIndicesList = New RecordSplitter.RecordHelper(strMessage)

                ' Field 0 of record 0 holds a status code; any positive value means field 1 holds
                ' the error text, which is shown before the method returns.
                If Convert.ToInt16(rhIndicesList.getField(0, 0)) > 0 Then
                    
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MessageBox.Show(rhIndicesList.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' On failure FillCustomControl has already shown its error, so OpenIndex is
                ' skipped and mblnLoaded stays False.
                If Not FillCustomControl("~" & strMessage) Then Exit Sub
                OpenIndex()
                If Not gobjUtilityEMS Is Nothing Then
                    MyText = ""
                    MyText = gobjUtilityEMS.GetExchangeString(mobjIndice.Source) & " ( " & gobjUtilityEMS.GetSegmentString(mobjIndice.Segment) & " ) "
                End If
                mblnLoaded = True
            Catch ex As Exception
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MessageBox.Show("Error : " & ex.Message & " occured trying to get list of Indices values", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End Try
        End If
    End Sub


    Private Function FillCustomControl(ByVal pstrMsg As String) As Boolean
        Dim iNumColumns As Integer
        Dim iNumRows As Integer
        Dim lMwData()() As MultiLegMW.MWData
        Dim lMWColumns() As MultiLegMW.MWColumn
        Dim lMWRows() As MultiLegMW.MWRow
        Dim rhHeader As RecordSplitter.RecordHelper
        Dim iColumn As Int32
        Dim iRow As Int32
        Dim iCol As Int32
        Try
            rhHeader = New RecordSplitter.RecordHelper(pstrMsg)
            ' The number of fields in the column-name record, minus one, gives the last column
            ' index.
            iNumColumns = rhHeader.numberOfFields(Constants.General.ROW_COLUMN_NAME) - 1
            iNumRows = CInt(rhHeader.getField(1, 1)) - 1

            ' Both counts are kept as last indices and the bounds are inclusive, so a count of 3
            ' gives three rows, read from records 5 to 7. The column arrays follow the same rule.
            ReDim lMwData(0 To iNumRows)
            ReDim lMWColumns(0 To iNumColumns)
            ReDim lMWRows(0 To iNumRows)


            For iColumn = 0 To iNumColumns
                lMWColumns(iColumn) = New MultiLegMW.MWColumn
                ' Records 2, 3 and 4 hold each column's name, type and width. Position is
                ' one-based, so column 0 gets position 1.
                lMWColumns(iColumn).Name = rhHeader.getField(2, iColumn)
                lMWColumns(iColumn).Position = iColumn + 1
                lMWColumns(iColumn).SetType(rhHeader.getField(3, iColumn))
                lMWColumns(iColumn).Width = Convert.ToInt16(rhHeader.getField(4, iColumn))
            Next

            For iRow = 0 To iNumRows
                lMWRows(iRow) = New MultiLegMW.MWRow
                Dim mobjMWData(iNumColumns) As MultiLegMW.MWData
                lMwData(iRow) = mobjMWData
                For iCol = 0 To iNumColumns
                    ' Only Date and DateTime columns keep their declared type; every other
                    ' column's value is built as Float.
                    If lMWColumns(iCol).Type = Constant.GridConstants.DataType.DateTime OrElse lMWColumns(iCol).Type = Constant.GridConstants.DataType.Date Then
                        lMwData(iRow)(iCol) = New MultiLegMW.MWData(rhHeader.getField(iRow + 5, iCol), lMWColumns(iCol).Type)
                    Else
                        lMwData(iRow)(iCol) = New MultiLegMW.MWData(rhHeader.getField(iRow + 5, iCol), Constant.GridConstants.DataType.Float)
                    End If
                Next
            Next

            ' All three arrays are assigned first, and then ShowMW draws the grid from them with
            ' change effects turned off.
            ctlIndices.MW_Columns_Array = lMWColumns
            ctlIndices.MWData_2D_Array = lMwData
            ctlIndices.MW_Rows_Array = lMWRows

            ctlIndices.StopAllChangeEffect = True
            ctlIndices.ShowMW()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.Source, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    Public Sub MessageArrived(ByVal pstrMsg As String)
        ' The first two characters pick the path, so the message must be at least two characters
        ' long or Substring throws. A non-"72" message rebuilds the grid even before the first
        ' load finishes.
        If pstrMsg.Substring(0, 2) = "72" Then
            If mblnLoaded Then UpdateCustomControl(pstrMsg)
        Else
            FillCustomControl(pstrMsg)
        End If
    End Sub

    Private Sub UpdateCustomControl(ByVal pstrMsg As String)
        Dim iRow As Integer
        Dim iCol As Integer
        Dim rhTemp As RecordSplitter.RecordHelper
        Try
            rhTemp = New RecordSplitter.RecordHelper(pstrMsg)
            ' Matches the update to a row by comparing grid column 0 with field 4 of the message,
            ' ignoring case, and stops at the first match.
            For iRow = 0 To ctlIndices.MaxRow - 1
                If ctlIndices.GetCellData(iRow, 0).ToUpper = rhTemp.getField(0, 4).ToUpper Then
                    ' Field iCol goes to grid column iCol - 4. Field 5 fills column 1, and the
                    ' last field, MaxCol + 3, fills column MaxCol - 1, so column 0 (the name) is
                    ' never overwritten.
                    For iCol = 5 To ctlIndices.MaxCol + 3
                        ctlIndices.SetCellData(iRow, iCol - 4, rhTemp.getField(0, iCol), "", True)
                    Next
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Update errors are only written to debug output, so a malformed push leaves the grid
            ' unchanged without a message box.
            Debug.WriteLine("Error in frmIndices.UpdateCustomControl : " & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
            rhTemp = Nothing
        End Try
    End Sub


    Private Sub ctlIndices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlIndices.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Unsubscribes on close so the server stops pushing updates for this source.
    ''' </summary>
    Private Sub frmIndices_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        CloseIndex()
    End Sub
    ''' <summary>
    ''' Builds the pipe-separated request "OPENINDEX|user|key|source", or "CLOSEINDEX|..." when
    ''' pblnOpen is False. If no Indice is set, the source field is empty.
    ''' </summary>
    Public Function GetMessageString(Optional ByVal pblnOpen As Boolean = True) As String
        Dim strMessage As String
        Dim strHead As String = ""
        Dim strSymbol As String = ""
        strMessage = ""
        If pblnOpen Then
            strHead = "OPENINDEX" & "|" ' open request
        Else
            strHead = "CLOSEINDEX" & "|"
        End If
        If Not mobjIndice Is Nothing Then
            strSymbol = mobjIndice.Source
        End If
        strMessage = strHead & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strSymbol
        Return strMessage
    End Function
    ''' <summary>
    ''' In UDP or MULTICAST broadcast mode the message goes over the heartbeat socket, otherwise
    ''' over the receive socket. When connecting over HTTP, it is also sent through SendMSGOverHTTP.
    ''' </summary>
    Public Sub OpenIndex()
        Dim strMessage As String = ""
        'Build message
        strMessage = GetMessageString()
        'If monitoring order by Broadcast Listner send message on that
        If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
            If Not gobjHBSocket Is Nothing Then gobjHBSocket.send(strMessage)

        Else
            If Not gobjReceiveSocket Is Nothing Then gobjReceiveSocket.send(strMessage)
        End If
        'if over HTTP
        If gblnConnectOnHTTP Then
            Call SendMSGOverHTTP(strMessage)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors OpenIndex with a close message and the same choice of channel.
    ''' </summary>
    Public Sub CloseIndex()
        Dim strMessage As String = ""
        Dim mobjSubSymbolToBeRemoved_List As New ArrayList()
        Dim mobjAddedSymbolKeysList As New ArrayList()
        'Build message
        strMessage = GetMessageString(False)
        'If monitoring order by Broadcast Listner send message on that
        If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
            If Not gobjHBSocket Is Nothing Then gobjHBSocket.send(strMessage)
        Else
            If Not gobjReceiveSocket Is Nothing Then gobjReceiveSocket.send(strMessage)
        End If
        'if over HTTP
        If gblnConnectOnHTTP Then
            Call SendMSGOverHTTP(strMessage)
        End If
    End Sub

End Class
