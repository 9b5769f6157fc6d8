' Lets the portfolio-mapping form place one derivatives order for each list-view row.
' getListviewValues sorts the rows, reads the instrument fields from fixed sub-item indices and
' builds a comma-separated summary line for each row before calling PlaceOrder on it. PlaceOrder
' sends parallel name and value arrays from GetNames and GetValues, indexed by
' FNOBuySellParameters, to the add-order URL. When the server rejects an order, PlaceOrder writes
' a line to a text file whose name is fixed at the first rejection and kept in mstrFileName. The
' returned string joins every row's summary with CRLF.
Imports GUI
Imports DataForStocks
Imports Constants
Imports InheritedList
Imports RecordSplitter
Imports Utilities

Partial Public Class frmPortfolioMapping
    Inherits cmpForm

    ''' <summary>
    ''' Each member's value is its slot in the name and value arrays, so inserting or reordering
    ''' members shifts every later slot. NO_OF_PARAMETERS is 33, and the arrays run from index 0 to
    ''' 35.
    ''' </summary>
    Enum FNOBuySellParameters

        Token
        NorvevoToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        DisclosedVolume
        UserRemarks
        Name
        NO_OF_PARAMETERS
    End Enum

    ''' <summary>
    ''' Compared against the penumPrice argument of getListviewValues.
    ''' </summary>
    Private Enum Price
        MKT = 0
        LTP = 1
        MBPBUY = 2
        MBPSELL = 3
    End Enum


    ''' <summary>
    ''' Price choice: 0 sends "0", 1 uses sub-item 2, 2 uses sub-item 19 and 3 uses sub-item 20. Any
    ''' other value keeps the previous row's price, starting from "0".
    ''' </summary>
    Public Function getListviewValues(ByRef pListView As ListView, ByVal pstrBuySell As String, ByVal penumPrice As Short, ByVal pstrClientCode As String) As String
        Dim lstrInstrName As String = "FUTIDX"
        Dim lintCounter As Integer
        Dim lstrExpiryDate As String
        Dim lstrAllValues As String
        Dim lstrSymbol As String = "NIFTY"
        Dim lstrPrice As String = "0"
        Dim lstrBoardlot As String = "100"
        Dim lstrQuantity As String = "07701"
        Dim lstrstkprc As String
        Dim lstrOptType As String
        Dim lintproclient As Short = 1
        Dim lsort As New InheritedList.InheritedList.SortClass
        ' A blank client code gives indicator 1; any other code gives 2.
        If pstrClientCode.Trim <> "" Then
            lintproclient = 2
        End If
        ' Empty before the first row and vbCrLf afterwards, so the result has no leading line
        ' break.
        Dim lobjSeparator As Object = ""
        RemoveTotal(pListView)
        ' Orders are sent in descending numeric order of column 3.
        lsort.column = 3
        lsort.Numeric = True
        pListView.ListViewItemSorter = lsort
        pListView.Sorting = SortOrder.Descending
        pListView.Sort()

        For lintCounter = 0 To pListView.Items.Count - 1
            lstrSymbol = pListView.Items(lintCounter).SubItems(0).Text
            lstrInstrName = pListView.Items(lintCounter).SubItems(14).Text
            lstrExpiryDate = pListView.Items(lintCounter).SubItems(21).Text
            lstrstkprc = pListView.Items(lintCounter).SubItems(16).Text
            lstrOptType = pListView.Items(lintCounter).SubItems(17).Text
            If penumPrice = Price.MKT Then
                lstrPrice = "0"
            ElseIf penumPrice = Price.LTP Then
                lstrPrice = pListView.Items(lintCounter).SubItems(2).Text
            ElseIf penumPrice = Price.MBPSELL Then
                lstrPrice = pListView.Items(lintCounter).SubItems(20).Text
            ElseIf penumPrice = Price.MBPBUY Then
                lstrPrice = pListView.Items(lintCounter).SubItems(19).Text
            End If
            ' Volume is sub-item 6 times sub-item 8: for example, 2 and 50 give "100". CInt throws
            ' on non-numeric text, and the exception goes to the caller and ends the loop.
            lstrBoardlot = CStr(CInt(pListView.Items(lintCounter).SubItems(6).Text) * CInt(pListView.Items(lintCounter).SubItems(8).Text))
            ' Written only into the summary line; it is not passed to PlaceOrder.
            lstrQuantity = pListView.Items(lintCounter).SubItems(18).Text
            ' The summary accumulates across rows. Each PlaceOrder call receives all rows so far,
            ' so a logged rejection line also contains the earlier rows' text.
            lstrAllValues = CType(lstrAllValues & lobjSeparator & "1,O,U,1,0," & pstrBuySell & "," & lstrInstrName & "," & lstrSymbol & "," & lstrExpiryDate & ", " & lstrstkprc & " ," & lstrOptType & ",1,,,," & lstrPrice & ",," & lstrBoardlot & ",," & lstrQuantity & "," & lintproclient & "," & pstrClientCode & ",,", String)
            PlaceOrder(pstrBuySell, lstrInstrName, lstrSymbol, lstrExpiryDate, lstrPrice, lstrBoardlot, lintproclient, pstrClientCode, lstrstkprc, lstrOptType, lstrAllValues)
            lobjSeparator = vbCrLf
        Next
        Return lstrAllValues
    End Function


    ''' <summary>
    ''' Sends one order. Every exception is shown, and one failed order does not stop the loop in
    ''' getListviewValues.
    ''' </summary>
    Private Sub PlaceOrder(ByVal pstrBuySell As String, ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrPrice As String, ByVal pstrBoardlot As String, ByVal pintProclient As Int32, ByVal pstrClientCode As String, ByVal pstrstkprc As String, ByVal pstrOptType As String, ByVal pstrAllValues As String)
        Try
            ' Fetches the client instance only when none is held yet.
            If mobjGetDataForStocks Is Nothing Then mobjGetDataForStocks = GetDataForStocks.GetInstance

            Dim strData As String
            strData = mobjGetDataForStocks.GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNames, GetValues(pstrBuySell, pstrInstrumentName, pstrSymbol, pstrExpiryDate, pstrPrice, pstrBoardlot, pintProclient, pstrClientCode, pstrstkprc, pstrOptType), False, Nothing)
            Dim lobjRecordHelper As RecordHelper
            lobjRecordHelper = New RecordHelper(strData)
            ' A first field above zero is treated as a rejection from the server, with its reason in
            ' the second field.
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                ' The name is built once per form instance, so later rejections append to the same
                ' file.
                If mstrFileName.Trim = "" Then
                    Dim strAppPath As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
                    ' The file-name stamp is cut from culture-formatted date and time text split
                    ' on spaces. A format with fewer than four parts throws here, and the error is
                    ' shown.
                    Dim lstrTime As String() = (Date.Now.ToLongDateString + "," + Date.Now.ToShortTimeString()).Split(" ")
                    ' Parts 2, 1 and 3, then everything from part 4 on, are joined with no
                    ' separator, and commas and colons are stripped.
                    Dim lstrdatetime As String = (lstrTime(2) & lstrTime(1) & lstrTime(3) & String.Join("", lstrTime, 4, lstrTime.Length - 4)).Replace(",", "").Replace(":", "")
                    Dim lstrbuysell As String = "SellOrders"
                    ' "1" means buy; any other value is logged as sell.
                    If pstrBuySell.Trim = "1" Then
                        lstrbuysell = "BuyOrders"
                    End If
                    mstrFileName = strAppPath + lstrbuysell + lstrdatetime + "_Err.txt"
                End If
                ' The StreamWriter(path, True) constructor appends to any file of the same name.
                Dim lobjErrorWriter As New IO.StreamWriter(mstrFileName, True)
                ' Writes the summary text, then "Error -" and the server's reason.
                lobjErrorWriter.WriteLine(pstrAllValues & "Error -" & lobjRecordHelper.getField(0, 1))
                lobjErrorWriter.Close()
                lobjErrorWriter = Nothing
            End If
            lobjRecordHelper = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Names go into the slots given by FNOBuySellParameters. Token and NorvevoToken get names here
    ''' even though GetValues leaves their values as Nothing. The ParticipantCode slot carries
    ''' OrderBean.f_Settlor, while the Settlor slot is set to empty.
    ''' </summary>
    Public Function GetNames() As String()
        Dim strParamNames(FNOBuySellParameters.NO_OF_PARAMETERS + 2) As String
        strParamNames.SetValue(OrderBean.f_Token, FNOBuySellParameters.Token)
        strParamNames.SetValue(OrderBean.f_NorvevoToken, FNOBuySellParameters.NorvevoToken)
        strParamNames.SetValue(OrderBean.f_Destination, FNOBuySellParameters.Destination)
        strParamNames.SetValue(OrderBean.f_Market, FNOBuySellParameters.Market)
        strParamNames.SetValue(OrderBean.f_Symbol, FNOBuySellParameters.Symbol)
        strParamNames.SetValue(OrderBean.f_Name, FNOBuySellParameters.Name)
        strParamNames.SetValue(OrderBean.f_InstrumentType, FNOBuySellParameters.InstrumentType)
        strParamNames.SetValue(OrderBean.f_ExpiryDate, FNOBuySellParameters.ExpiryDate)
        strParamNames.SetValue(OrderBean.f_StrikePrice, FNOBuySellParameters.StrikePrice)
        strParamNames.SetValue(OrderBean.f_OptionType, FNOBuySellParameters.OptionType)
        strParamNames.SetValue(OrderBean.f_Volume, FNOBuySellParameters.Volume)
        strParamNames.SetValue(OrderBean.f_Price, FNOBuySellParameters.Price)
        strParamNames.SetValue(OrderBean.f_TriggerPrice, FNOBuySellParameters.TriggerPrice)
        strParamNames.SetValue(OrderBean.f_VolumeRemaining, FNOBuySellParameters.VolumeRemaining)
        strParamNames.SetValue(OrderBean.f_BuySellIndicator, FNOBuySellParameters.BuySellIndicator)
        strParamNames.SetValue(UserBean.f_BackOfficeId, FNOBuySellParameters.BackOfficeId)
        strParamNames.SetValue(OrderBean.f_GoodTillDate, FNOBuySellParameters.GoodTillDate)
        strParamNames.SetValue(OrderConstants.PARAMORDERGTC, FNOBuySellParameters.GoodTillCancel)
        strParamNames.SetValue(OrderConstants.PARAMORDERIOC, FNOBuySellParameters.IOC)
        strParamNames.SetValue(OrderBean.f_ProClientIndicator, FNOBuySellParameters.ProClientIndicator)
        strParamNames.SetValue(OrderBean.f_Settlor, FNOBuySellParameters.ParticipantCode)
        strParamNames.SetValue(OrderBean.f_IntuitionalClient, FNOBuySellParameters.ClientType)
        strParamNames.SetValue(OrderBean.f_Field1, FNOBuySellParameters.OrderType)
        strParamNames.SetValue(OrderBean.f_DisclosedVolume, FNOBuySellParameters.DisclosedVolume)
        strParamNames.SetValue(OrderBean.f_Remarks, FNOBuySellParameters.UserRemarks)

        ' These slots go out with empty names, and so do slots 34 and 35, which are never set.
        strParamNames.SetValue("", FNOBuySellParameters.TransactionCode)
        strParamNames.SetValue("", FNOBuySellParameters.OrderId)
        strParamNames.SetValue("", FNOBuySellParameters.OrderNumber)
        strParamNames.SetValue("", FNOBuySellParameters.RowState)
        strParamNames.SetValue("", FNOBuySellParameters.Source)
        strParamNames.SetValue("", FNOBuySellParameters.Settlor)
        strParamNames.SetValue("", FNOBuySellParameters.UserId)
        strParamNames.SetValue("", FNOBuySellParameters.LoginId)

        Return strParamNames
    End Function
    ''' <summary>
    ''' Fills only 12 slots; every other value stays Nothing. The client code goes into the
    ''' BackOfficeId slot.
    ''' </summary>
    Public Function GetValues(ByVal pstrBuySell As String, ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrPrice As String, ByVal pstrBoardlot As String, ByVal pintProclient As Int32, ByVal pstrClientCode As String, ByVal pstrstkprc As String, ByVal pstrOptType As String) As String()
        Dim strParamValues(FNOBuySellParameters.NO_OF_PARAMETERS + 2) As String


        strParamValues.SetValue(General.EX_NORVEVO_VALUE, FNOBuySellParameters.Destination)
        strParamValues.SetValue(General.MKT_DERIVATIVE_VALUE, FNOBuySellParameters.Market)
        strParamValues.SetValue(pstrSymbol, FNOBuySellParameters.Symbol)
        strParamValues.SetValue(pstrInstrumentName, FNOBuySellParameters.InstrumentType)
        strParamValues.SetValue(pstrExpiryDate, FNOBuySellParameters.ExpiryDate)
        strParamValues.SetValue(pstrOptType, FNOBuySellParameters.OptionType)
        strParamValues.SetValue(pstrstkprc, FNOBuySellParameters.StrikePrice)
        strParamValues.SetValue(pstrBoardlot, FNOBuySellParameters.Volume)
        strParamValues.SetValue(pstrPrice, FNOBuySellParameters.Price)
        strParamValues.SetValue(pstrBuySell, FNOBuySellParameters.BuySellIndicator)
        strParamValues.SetValue(CStr(pintProclient), FNOBuySellParameters.ProClientIndicator)
        strParamValues.SetValue(pstrClientCode, FNOBuySellParameters.BackOfficeId)

        Return strParamValues
    End Function


    ''' <summary>
    ''' Enter runs the Calculate handler with Nothing as both sender and arguments.
    ''' </summary>
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown

        If e.KeyCode = Keys.Enter Then
            btnCalculate_Click(Nothing, Nothing)
        End If
    End Sub

End Class
