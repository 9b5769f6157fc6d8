' Shows what buying or selling a typed quantity would cost against five levels of market depth,
' and can place an order with price 0 for the quantity that depth can fill. UpdateData stores the
' buy and sell depth arrays and the script, then a worker thread marshals CalculateValues onto the
' UI thread. CalculateValues runs BuyPriceCalculations over the sell depth and
' SellPriceCalculations over the buy depth; each fills its average price, limit price and
' available quantity boxes and keeps the available quantity in a field. BuySell_Click reads that
' field to pick side and volume, and sendOrder tries the interactive socket before the HTTP
' add-order call built from GetNames and GetValues. Closing only resets and hides the form, so the
' same instance serves later updates.
Imports Utilities
Imports System.Threading
Imports RecordSplitter
Imports Constants

Public Class frmGrabAnalysis

    ''' <summary>
    ''' Slot positions of the order parameters in the parallel arrays from GetNames and GetValues;
    ''' the enum has 33 members, matching NO_OF_PARAMETERS, and one member indexes both arrays so
    ''' each name lines up with its value.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Token = 0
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

    End Enum
    ''' <summary>
    ''' Depth arrays replaced wholesale by UpdateData; the calculations read rows 0 to 4 as levels,
    ''' column 0 as volume and column 1 as price, so arrays passed in need five rows and two
    ''' columns. mArrBuyValues drives the sell-side results and mArrSellValues the buy-side results.
    ''' </summary>
    Private mArrBuyValues(1, 4) As Double
    Private mArrSellValues(1, 4) As Double
    ''' <summary>
    ''' Quantity last parsed from txtQty; a value of 0 makes CalculateValues skip both depth walks.
    ''' </summary>
    Private mintQty As Integer = 0
    ''' <summary>
    ''' Fillable quantities from the last calculation; BuySell_Click refuses a side whose value is
    ''' 0, and GetValues and sendOrderOverTcp send the chosen side's value as the order volume.
    ''' </summary>
    Private mintAvlBuyQty As Integer = 0
    Private mintAvlSellQty As Integer = 0
    Private mobjScripDtls As Utilities.IScript
    ''' <summary>
    ''' Side of the order being sent, 1 for buy and 2 for sell, set by BuySell_Click before
    ''' sendOrder and read while the order is built.
    ''' </summary>
    Private mintBuySellInd As Integer = 0
    ' '' in case of CD its sell =2, buy=1
    Private mobjThread As Thread
    ''' <summary>
    ''' GetNames and GetValues size their arrays with upper bound NO_OF_PARAMETERS + 2, giving 36
    ''' slots, of which indexes 33 to 35 are never assigned and stay Nothing.
    ''' </summary>
    Private Const NO_OF_PARAMETERS As Integer = 33
#Region "Variables used for sending order over TCP"
    ''' <summary>
    ''' Fixed header fields of the TCP add-order message, appended by sendOrderOverTcp in this
    ''' order; each is padded here to its field width, for example mstrTblName to 30 characters.
    ''' </summary>
    Private mstrMsgCode As String = Space(10) 'msg_code
    Private mstrTblName As String = "Orders".PadRight(30, " "c) 'tble_name 
    Private mstrAddOrdercd As String = "2000".PadRight(10, " "c) 'add_ordercd
    Private mstrDirection As String = "1" 'Direction  
    Private mstrIntToken As String = "0".PadRight(10, " "c) 'Int_Token
    Private mstrISINNo As String = Space(30) 'ISIN_NO
    Private mstrSeries As String = Space(2) 'Series  
    Private mstrMsgType As String = Space(1) 'Msg_Type
    Private mstrToken2 As String = "0".PadRight(10, " "c) 'Token2
    Private mstrMsgOrgTime As String = "0".PadRight(10, " "c) 'Msg_Org_Time
    Private mstrPurpose As String = "P" 'Purpose
    Private mstrFiller As String = Space(2) 'filler
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The width is pinned to MaximumSize so the form opens at its widest; the height is set later
    ''' by CalculateValues.
    ''' </summary>
    Private Sub frmGrabAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtQty.Focus()
        Me.Width = Me.MaximumSize.Width
    End Sub

    ''' <summary>
    ''' Replaces the depth arrays and script, then recalculates on a new worker. A worker left from
    ''' the previous call is aborted and replaced, so the form holds one worker at a time.
    ''' </summary>
    Public Sub UpdateData(ByVal pArrBuyValues(,) As Double, ByVal pArrSellValues(,) As Double, ByVal pobjScripdtls As Utilities.IScript)
        mArrBuyValues = pArrBuyValues
        mArrSellValues = pArrSellValues
        mobjScripDtls = pobjScripdtls
        If Not mobjThread Is Nothing Then
            mobjThread.Abort()
            mobjThread = Nothing
        End If
        mobjThread = New Thread(AddressOf StartUpdateData)
        mobjThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the worker: BeginInvoke posts CalculateValues to the UI thread because it touches
    ''' controls, then the loop spins until that call has finished before EndInvoke completes it.
    ''' </summary>
    Private Sub StartUpdateData()
        Dim lAsycRes As IAsyncResult
        Dim ldlgt As New DataUpdate(AddressOf CalculateValues)
        lAsycRes = Me.BeginInvoke(ldlgt)
        Do Until lAsycRes.IsCompleted = True
        Loop
        Me.EndInvoke(lAsycRes)
        ldlgt = Nothing
    End Sub

    Private Delegate Sub DataUpdate()
    ''' <summary>
    ''' Sets the button layout for the current script, then parses the quantity into mintQty, which
    ''' both calculations read.
    ''' </summary>
    Private Sub CalculateValues()
        If Not mobjScripDtls Is Nothing Then
            ' The buttons show, with the 152-pixel form, only when the script is on the
            ' EX_BSE_VALUE exchange, the EX_USE exchange or the currency market, and the login has
            ' no sub-user ids; otherwise they hide and the form drops to 128 pixels. With no
            ' script the layout is left as it was.
            If (mobjScripDtls.ExchangeId <> General.EX_BSE_VALUE AndAlso mobjScripDtls.ExchangeId <> gobjUtilityEMS.GetExchangeId(General.EX_USE) AndAlso mobjScripDtls.MarketId <> General.MKT_CURRENCY_VALUE) OrElse (gobjUtilityLoginDetails.HasSubUsers AndAlso gobjUtilityLoginDetails.SubUserIds.Length > 0) Then
                btnBuy.Visible = False
                btnSell.Visible = False
                ' MinimumSize is lowered before Height is set, so the smaller height is not held
                ' back by a 152-pixel minimum from an earlier call.
                Me.MinimumSize = New Size(Me.Width, 128)
                Me.Height = 128
            Else
                btnBuy.Visible = True
                btnSell.Visible = True
                Me.MinimumSize = New Size(Me.Width, 152)
                Me.Height = 152
            End If
        End If
        ' Empty or non-numeric text skips the calculations entirely.
        If Not txtQty.Text.Trim = "" AndAlso IsNumeric(txtQty.Text) Then
            ' IsNumeric accepts text such as "12.5", which CType rounds to an Integer. A value
            ' beyond Integer range is ignored and leaves the previous results on screen. A
            ' quantity of 0 skips both calculations and leaves the previous results on screen.
            Try
                mintQty = CType(txtQty.Text, Integer)
            Catch ex As OverflowException
                Exit Sub
            End Try
            If mintQty <> 0 Then
                BuyPriceCalculations()
                SellPriceCalculations()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Estimates selling mintQty into the bids: takes whole levels while the running total stays
    ''' below the quantity and only the remainder from the level that reaches it. With bids 100 at
    ''' 50 and 200 at 49.5 and a quantity of 250, level 0 adds 5000 and level 1 adds 49.5 × 150 =
    ''' 7425, so the average is 12425 / 250 = 49.7, the limit 49.5 and the available quantity 250.
    ''' </summary>
    Private Sub SellPriceCalculations()
        Dim lintCount, lintTotal, lintRemQty, lintPrevTotalQty, lintAvlSellQty As Integer, lblnFlag As Boolean, ldblTotalPrice, ldblPrice, ldblLevelPrc, ldblSellAvgPrc As Double
        ' Any exception in the walk or formatting is swallowed, leaving the boxes and
        ' mintAvlSellQty from the previous run.
        Try
            ldblTotalPrice = 0 : lintCount = 0 : lintTotal = 0 : lintPrevTotalQty = 0
            ' The limit price starts at the best bid and drops to each lower non-zero price
            ' visited, so it ends as the worst bid the quantity reaches; a level priced 0 never
            ' lowers it.
            lintRemQty = 0 : ldblLevelPrc = 0 : ldblPrice = mArrBuyValues(0, 1)
            lintAvlSellQty = 0 : lintRemQty = 0 : lblnFlag = False
            For lintCount = 0 To 4
                lintRemQty = CType(mArrBuyValues(lintCount, 0), Integer)
                lintTotal = lintTotal + lintRemQty
                ldblLevelPrc = mArrBuyValues(lintCount, 1)
                If ldblPrice > ldblLevelPrc AndAlso ldblLevelPrc <> 0 Then ldblPrice = ldblLevelPrc
                ' While the cumulative volume is still short of the quantity, the whole level is
                ' taken and lintPrevTotalQty keeps the volume taken so far.
                If lintTotal < mintQty Then
                    lintPrevTotalQty = lintTotal
                    ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * lintRemQty)
                    lintAvlSellQty = lintTotal
                    lblnFlag = True
                Else
                    ' lblnFlag is set once a level was taken whole; then only mintQty minus that
                    ' earlier volume comes from this level, otherwise the first level covers the
                    ' whole quantity alone.
                    If lblnFlag Then
                        ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * (mintQty - lintPrevTotalQty))
                    Else
                        ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * (mintQty))
                    End If
                    lintAvlSellQty = mintQty
                    Exit For
                End If
            Next
            ' With more depth than the quantity the average is over mintQty; otherwise it is over
            ' the volume found, so 300 of depth against a quantity of 500 averages over 300 and
            ' reports 300 available. If every level's volume is 0 the average stays 0.
            If lintTotal > mintQty Then
                If mintQty <> 0 Then
                    ldblSellAvgPrc = ldblTotalPrice / mintQty
                Else
                    ldblSellAvgPrc = 0
                End If
            Else
                If lintTotal <> 0 Then ldblSellAvgPrc = ldblTotalPrice / lintTotal
            End If
            ' MarketId above 1 shows four decimals, other markets two; commas are stripped so the
            ' text has no group separators.
            If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId > 1 Then
                txtSellAvgPrc.Text = (FormatNumber(ldblSellAvgPrc, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
                txtSellLimitPrc.Text = (FormatNumber(ldblPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
            Else
                txtSellAvgPrc.Text = (FormatNumber(ldblSellAvgPrc, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
                txtSellLimitPrc.Text = (FormatNumber(ldblPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
            End If
            txtAvlSellQty.Text = lintAvlSellQty
            mintAvlSellQty = lintAvlSellQty
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of SellPriceCalculations against the sell depth, giving the cost of buying mintQty
    ''' from the asks with the same whole-level and remainder rule, the same averaging and the same
    ''' swallowing of errors.
    ''' </summary>
    Private Sub BuyPriceCalculations()
        Dim lintCount, lintTotal, lintAvlBuyQty, lintRemQty, lintPrevTotalQty As Integer, ldblTotalPrice, ldblPrice, ldblLevelPrc As Double, lblnFlag As Boolean, ldblBuyAvgPrc As Double
        Try
            ldblTotalPrice = 0 : lintTotal = 0 : lintCount = 0 : lintPrevTotalQty = 0
            ldblLevelPrc = 0 : lintAvlBuyQty = 0 : lintRemQty = 0
            ldblPrice = mArrSellValues(0, 1) : lintRemQty = 0 : lblnFlag = False
            For lintCount = 0 To 4
                lintRemQty = CType(mArrSellValues(lintCount, 0), Integer)
                lintTotal = lintTotal + lintRemQty
                ldblLevelPrc = mArrSellValues(lintCount, 1)
                ' The limit rises to the highest ask visited, including the level where the
                ' quantity is reached: with asks 100 at 50 and 200 at 50.5, a quantity of 150
                ' gives a limit of 50.5 and an average of (5000 + 50.5 × 50) / 150 = 50.1667.
                If ldblPrice < ldblLevelPrc Then ldblPrice = ldblLevelPrc
                If lintTotal < mintQty Then
                    lintPrevTotalQty = lintTotal
                    ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * lintRemQty)
                    lintAvlBuyQty = lintTotal
                    lblnFlag = True
                Else
                    If lblnFlag Then
                        ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * (mintQty - lintPrevTotalQty))
                    Else
                        ldblTotalPrice = ldblTotalPrice + (ldblLevelPrc * mintQty)
                    End If
                    lintAvlBuyQty = mintQty
                    Exit For
                End If
            Next
            If lintTotal > mintQty Then
                If mintQty <> 0 Then
                    ldblBuyAvgPrc = ldblTotalPrice / mintQty
                Else
                    ldblBuyAvgPrc = 0
                End If
            Else
                If lintTotal <> 0 Then ldblBuyAvgPrc = ldblTotalPrice / lintTotal
            End If

            If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId > 1 Then
                txtBuyAvgprc.Text = (FormatNumber(ldblBuyAvgPrc, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
                txtBuyLimitPrc.Text = (FormatNumber(ldblPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
            Else
                txtBuyAvgprc.Text = (FormatNumber(ldblBuyAvgPrc, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
                txtBuyLimitPrc.Text = (FormatNumber(ldblPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)).Replace(",", "")
            End If
            txtBuyAvlQty.Text = CType(lintAvlBuyQty, String)
            mintAvlBuyQty = lintAvlBuyQty
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter recalculates at once from the typed text without waiting for UpdateData. Escape
    ''' closes, which the Closing handler turns into a hide; every other key, Enter included, is
    ''' then passed to the main MDI form's key handler.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtQty.Text.Trim <> "" Then
                mintQty = CType(txtQty.Text.Trim, Integer)
                CalculateValues()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' After each key release in the box, text that IsNumeric rejects is blanked, so txtQty holds
    ''' either nothing or a numeric string.
    ''' </summary>
    Private Sub txtQty_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyUp
        If Not IsNumeric(txtQty.Text) Then
            txtQty.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Cancels the close and hides instead, so the instance and its controls remain for the next
    ''' UpdateData; values are reset and the worker aborted before hiding.
    ''' </summary>
    Private Sub frmGrabAnalysis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ClearValues()
            If Not mobjThread Is Nothing Then
                mobjThread.Abort()
                mobjThread = Nothing
            End If
            Me.Hide()
            e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Zeroing both available quantities makes BuySell_Click refuse either side until a new
    ''' calculation, and txtQty set to "0" makes the next CalculateValues skip the depth walks.
    ''' </summary>
    Private Sub ClearValues()
        mintQty = 0
        mintAvlBuyQty = 0
        mintAvlSellQty = 0
        txtQty.Text = "0"
        txtAvlSellQty.Text = "0"
        txtBuyAvgprc.Text = "0"
        txtBuyAvlQty.Text = "0"
        txtBuyLimitPrc.Text = "0"
        txtSellAvgPrc.Text = "0"
        txtSellLimitPrc.Text = "0"
    End Sub

    ''' <summary>
    ''' For currency-market scripts, redraws each result box with its last gintHighlightedDecInMBPMW
    ''' characters in a bold font four pixels larger at the right edge and the rest in the box's own
    ''' font just left of it. Only numeric text with a decimal point after the first character and
    ''' at least four digits after it is redrawn.
    ''' </summary>
    Private Sub txtAvlSellQty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles txtAvlSellQty.Paint, txtBuyAvlQty.Paint, txtBuyLimitPrc.Paint, txtBuyAvgprc.Paint, txtSellAvgPrc.Paint, txtSellLimitPrc.Paint
        If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId = General.MKT_CURRENCY_VALUE Then
            Dim lblTmpLbl As System.Windows.Forms.Label, lstrPrice, lstrLeftSide As String
            lblTmpLbl = sender : lstrPrice = lblTmpLbl.Text
            If Not lstrPrice = "" Then
                Dim lBrushBackGround As New SolidBrush(lblTmpLbl.BackColor), lBrushForeGround As New SolidBrush(lblTmpLbl.ForeColor)
                Dim lGrphc As Drawing.Graphics, lrctArea As New RectangleF, lfnt As Font
                lrctArea.X = lblTmpLbl.Location.X : lrctArea.Y = lblTmpLbl.Location.Y : lrctArea.Width = lblTmpLbl.Size.Width : lrctArea.Height = lblTmpLbl.Size.Height
                Try
                    If IsNumeric(lstrPrice) AndAlso lstrPrice.IndexOf(".") > 0 Then
                        Dim lstrRightSide As String = lstrPrice.Substring(lstrPrice.IndexOf(".") + 1, lstrPrice.Length - lstrPrice.IndexOf(".") - 1)
                        If lstrRightSide.Trim.Length >= 4 Then
                            ' The drawing area becomes the clip bounds, replacing the rectangle
                            ' taken from the box's location and size.
                            lGrphc = e.Graphics : lrctArea = lGrphc.ClipBounds
                            lGrphc.Clear(lblTmpLbl.BackColor)
                            lfnt = New Font(lblTmpLbl.Font.FontFamily, lblTmpLbl.Font.Size + 4, FontStyle.Bold, GraphicsUnit.Pixel)
                            ' With a count of 2, "83.1234" splits into "83.12" in the normal font
                            ' and a larger "34".
                            lstrLeftSide = lstrPrice.Substring(0, lstrPrice.Length - modMDI.gintHighlightedDecInMBPMW).Trim
                            lstrRightSide = lstrPrice.Substring(lstrPrice.Length - modMDI.gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim
                            Dim lsizSmallPart, lsizLargePart, lSizeTotal As SizeF
                            lsizSmallPart = lGrphc.MeasureString(lstrLeftSide, lblTmpLbl.Font)
                            lsizLargePart = lGrphc.MeasureString(lstrRightSide, lfnt)
                            lSizeTotal.Height = lsizLargePart.Height
                            lSizeTotal.Width = lsizSmallPart.Width + lsizLargePart.Width
                            ' The small part ends where the large part begins, shifted 5 pixels
                            ' right and 1 pixel down.
                            Dim lrctSmallPart As RectangleF = New RectangleF(lrctArea.X + lrctArea.Width - lsizLargePart.Width - lsizSmallPart.Width + 5, lrctArea.Y + 1, lsizSmallPart.Width, lrctArea.Height)
                            Dim lrctLargePart As RectangleF = New RectangleF(lrctArea.X + lrctArea.Width - lsizLargePart.Width, lrctArea.Y, lsizLargePart.Width, lrctArea.Height)
                            lGrphc.FillRectangle(lBrushBackGround, lrctArea)
                            lGrphc.DrawString(lstrLeftSide, lblTmpLbl.Font, lBrushForeGround, lrctSmallPart)
                            lGrphc.DrawString(lstrRightSide, lfnt, lBrushForeGround, lrctLargePart)
                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Brushes and the font are disposed whether drawing succeeded or not; drawing
                    ' errors are swallowed.
                    If Not lBrushBackGround Is Nothing Then lBrushBackGround.Dispose() : lBrushBackGround = Nothing
                    If Not lBrushForeGround Is Nothing Then lBrushForeGround.Dispose() : lBrushForeGround = Nothing
                    If Not lfnt Is Nothing Then lfnt.Dispose() : lfnt = Nothing
                    Dim lrctSmallPart As RectangleF = New RectangleF
                    Dim lrctLargePart As RectangleF = New RectangleF
                End Try
            End If
        End If
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Escape from the form or either button closes it, which the Closing handler turns into a
    ''' hide; other keys go to the main MDI form's handler.
    ''' </summary>
    Private Sub frmGrabAnalysis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, btnBuy.KeyDown, btnSell.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Orders are placed only for currency-market scripts. The side comes from the clicked button's
    ''' caption compared case-insensitively with "BUY", so any other caption counts as sell; a side
    ''' whose available quantity is 0, as after ClearValues or before any calculation, is refused
    ''' with a message.
    ''' </summary>
    Private Sub BuySell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click, btnSell.Click
        If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId = General.MKT_CURRENCY_VALUE Then
            If CType(sender, Button).Text.ToUpper = "BUY" Then
                If mintAvlBuyQty = 0 Then
                    MessageBox.Show("Unable to send order for Available Qty = 0 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                End If
                '' in case of CD its sell =2, buy=1
                mintBuySellInd = 1
            Else
                If mintAvlSellQty = 0 Then
                    MessageBox.Show("Unable to send order for Available Qty = 0 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                End If
                '' in case of CD its sell =2, buy=1
                mintBuySellInd = 2
            End If
            sendOrder()
        Else
            MessageBox.Show("Unable to send order", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The buttons stay disabled while sending. The TCP path is tried first when enabled and
    ''' connected; if it did not send, including when it threw, the HTTP add-order request carries
    ''' the parameter arrays.
    ''' </summary>
    Private Sub sendOrder()
        Try
            Call enabledisablebuysell(False)
            Dim lstrResponse As String = "", lRecDtls As RecordSplitter.RecordHelper, blnRetval As Boolean = False
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then blnRetval = sendOrderOverTcp()
            If Not blnRetval Then lstrResponse = GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, Nothing, False, "")
            ' The order-sent notice shows whenever the option is on, before the HTTP response is
            ' checked, so it appears even when the server then reports an error.
            If gblnShowOrderSent Then
                If mintBuySellInd = 1 Then
                    gfrmMDIMain.OrderSentShowBroadCastMsg("Buy Order Entered.", mintBuySellInd)
                Else
                    gfrmMDIMain.OrderSentShowBroadCastMsg("Sell Order Entered.", mintBuySellInd)
                End If
            End If
            ' Only the HTTP path has a response here: a positive first field is treated as an
            ' error code and the second field is shown as its message.
            If Not blnRetval Then
                lRecDtls = New RecordSplitter.RecordHelper(lstrResponse)
                If CType(lRecDtls.getField(0, 0), Integer) > 0 Then
                    MessageBox.Show(lRecDtls.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to send order", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The buttons are re-enabled even when sending throws. Exceptions are otherwise
            ' reported with a message.
            enabledisablebuysell(True)
        End Try
    End Sub
    Private Sub enabledisablebuysell(ByVal pblnvalue As Boolean)
        btnBuy.Enabled = pblnvalue
        btnSell.Enabled = pblnvalue
    End Sub

    ''' <summary>
    ''' Field names for the HTTP request, one per FNOBuySellParameters slot; GetValues fills the
    ''' same slots, so a name and its value share an index. Slots given an empty name, and slots
    ''' never assigned, carry no field name.
    ''' </summary>
    Private Function GetNames() As String()
        Dim strNames(NO_OF_PARAMETERS + 2) As String
        strNames(FNOBuySellParameters.Token) = Constants.OrderBean.f_Token
        strNames(FNOBuySellParameters.NorvevoToken) = Constants.OrderBean.f_NorvevoToken
        strNames(FNOBuySellParameters.Destination) = Constants.OrderBean.f_Destination
        strNames(FNOBuySellParameters.Market) = Constants.OrderBean.f_Market
        strNames(FNOBuySellParameters.Symbol) = Constants.OrderBean.f_Symbol
        strNames(FNOBuySellParameters.Name) = Constants.OrderBean.f_Name
        strNames(FNOBuySellParameters.InstrumentType) = Constants.OrderBean.f_InstrumentType
        strNames(FNOBuySellParameters.ExpiryDate) = Constants.OrderBean.f_ExpiryDate
        strNames(FNOBuySellParameters.StrikePrice) = Constants.OrderBean.f_StrikePrice
        strNames(FNOBuySellParameters.OptionType) = Constants.OrderBean.f_OptionType
        strNames(FNOBuySellParameters.Volume) = Constants.OrderBean.f_Volume
        strNames(FNOBuySellParameters.Price) = Constants.OrderBean.f_Price
        strNames(FNOBuySellParameters.TriggerPrice) = Constants.OrderBean.f_TriggerPrice
        strNames(FNOBuySellParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining
        strNames(FNOBuySellParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
        strNames(FNOBuySellParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        strNames(FNOBuySellParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume
        strNames(FNOBuySellParameters.GoodTillDate) = Constants.OrderBean.f_GoodTillDate
        strNames(FNOBuySellParameters.GoodTillCancel) = Constants.OrderConstants.PARAMORDERGTC
        strNames(FNOBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
        strNames(FNOBuySellParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator
        strNames(FNOBuySellParameters.ParticipantCode) = Constants.OrderBean.f_Settlor
        strNames(FNOBuySellParameters.ClientType) = Constants.OrderBean.f_IntuitionalClient
        strNames(FNOBuySellParameters.OrderType) = Constants.OrderBean.f_Field1
        strNames(FNOBuySellParameters.TransactionCode) = ""
        strNames(FNOBuySellParameters.OrderId) = ""
        strNames(FNOBuySellParameters.OrderNumber) = ""
        strNames(FNOBuySellParameters.RowState) = ""
        strNames(FNOBuySellParameters.Source) = ""
        strNames(FNOBuySellParameters.Settlor) = ""
        strNames(FNOBuySellParameters.UserId) = ""
        strNames(FNOBuySellParameters.LoginId) = ""
        Return strNames
    End Function

    ''' <summary>
    ''' Values for the HTTP request in the same slots as GetNames: the chosen side's available
    ''' quantity with price and trigger price 0. Numbers are turned into strings as they are stored
    ''' in the String array.
    ''' </summary>
    Private Function GetValues() As String()
        Dim strVal(NO_OF_PARAMETERS + 2) As String, lContract As Utilities.Contract
        ' Assigning the IScript to a Contract casts at run time. A script that is not a Contract
        ' throws InvalidCastException, which sendOrder reports, so no order is sent.
        lContract = mobjScripDtls
        strVal(FNOBuySellParameters.Token) = lContract.Id
        strVal(FNOBuySellParameters.NorvevoToken) = lContract.Token
        strVal(FNOBuySellParameters.Destination) = lContract.ExchangeId
        strVal(FNOBuySellParameters.Market) = lContract.MarketId
        strVal(FNOBuySellParameters.Symbol) = lContract.Symbol
        strVal(FNOBuySellParameters.Name) = "name"
        strVal(FNOBuySellParameters.InstrumentType) = lContract.InstrumentName

        ' Disclosed volume equals the full order volume, so with 250 available the request carries
        ' 250 as both Volume and DisclosedVolume.
        If mintBuySellInd = 1 Then
            strVal(FNOBuySellParameters.DisclosedVolume) = mintAvlBuyQty
        Else
            strVal(FNOBuySellParameters.DisclosedVolume) = mintAvlSellQty
        End If
        strVal(FNOBuySellParameters.ExpiryDate) = lContract.ExpiryDate
        strVal(FNOBuySellParameters.StrikePrice) = lContract.StrikePrice
        strVal(FNOBuySellParameters.OptionType) = lContract.OptionType
        If mintBuySellInd = 1 Then
            strVal(FNOBuySellParameters.Volume) = mintAvlBuyQty
        Else
            strVal(FNOBuySellParameters.Volume) = mintAvlSellQty
        End If

        strVal(FNOBuySellParameters.VolumeRemaining) = "0"
        strVal(FNOBuySellParameters.Price) = "0"
        strVal(FNOBuySellParameters.TriggerPrice) = "0"
        strVal(FNOBuySellParameters.GoodTillDate) = "1"
        strVal(FNOBuySellParameters.GoodTillCancel) = ""
        strVal(FNOBuySellParameters.BuySellIndicator) = mintBuySellInd
        strVal(FNOBuySellParameters.BackOfficeId) = gobjUtilityLoginDetails.UserBackOfficeId
        strVal(FNOBuySellParameters.IOC) = 0
        ' Pro/client flag is "1" when gblnProOrders is off and "2" when it is on.
        If gblnProOrders = False Then
            strVal(FNOBuySellParameters.ProClientIndicator) = "1"
        Else
            strVal(FNOBuySellParameters.ProClientIndicator) = "2"
        End If
        strVal(FNOBuySellParameters.ClientType) = "CLIENT"
        strVal(FNOBuySellParameters.OrderType) = Constants.General.ORDER_TYPE_PF_CONV_VALUE
        strVal(FNOBuySellParameters.UserRemarks) = ""
        strVal(FNOBuySellParameters.ParticipantCode) = ""
        strVal(FNOBuySellParameters.TransactionCode) = ""
        strVal(FNOBuySellParameters.OrderId) = ""
        strVal(FNOBuySellParameters.OrderNumber) = ""
        strVal(FNOBuySellParameters.Source) = ""
        strVal(FNOBuySellParameters.RowState) = ""
        strVal(FNOBuySellParameters.Settlor) = ""
        strVal(FNOBuySellParameters.UserId) = ""
        strVal(FNOBuySellParameters.LoginId) = ""
        Return strVal
    End Function

    ''' <summary>
    ''' Builds the TCP add-order message as a positional header followed by pipe-separated fields
    ''' and sends it on the interactive socket. Returns True only once the message is handed to the
    ''' socket; a missing or disconnected socket or any exception returns False, which makes
    ''' sendOrder fall back to HTTP.
    ''' </summary>
    Private Function sendOrderOverTcp()
        Try
            Dim lstrBuilder As New System.Text.StringBuilder, lContract As Utilities.Contract
            lContract = mobjScripDtls
            lstrBuilder.Append(mstrMsgCode)
            lstrBuilder.Append(mstrTblName)
            lstrBuilder.Append(mstrAddOrdercd)
            lstrBuilder.Append(mstrDirection)
            lstrBuilder.Append(mstrIntToken)
            lstrBuilder.Append(mstrISINNo)
            ' Contract fields pass through appendBlankSpaces with widths 10, 20, 10, 20, 10 and 10
            ' for instrument, symbol, expiry, strike, option type and token, between the
            ' fixed-width constants.
            lstrBuilder.Append(appendBlankSpaces(lContract.InstrumentName.Trim, 10))
            lstrBuilder.Append(appendBlankSpaces(lContract.Symbol.Trim, 20))
            lstrBuilder.Append(mstrSeries)
            lstrBuilder.Append(appendBlankSpaces(CType(lContract.ExpiryDate, String), 10)) 'Expiry_Date
            lstrBuilder.Append(appendBlankSpaces(CType(lContract.StrikePrice, String), 20)) 'Strike_price
            lstrBuilder.Append(appendBlankSpaces(lContract.OptionType, 10))
            lstrBuilder.Append(mstrMsgType)
            ' Market id, a literal 0, the filler and the exchange id twice are appended as they
            ' are, with no width handling.
            lstrBuilder.Append(lContract.MarketId) 'Market
            lstrBuilder.Append(0)
            lstrBuilder.Append(mstrFiller)
            lstrBuilder.Append(lContract.ExchangeId)
            lstrBuilder.Append(lContract.ExchangeId)
            lstrBuilder.Append(appendBlankSpaces(CType(lContract.Id, String), 10)) 'token
            lstrBuilder.Append(mstrToken2)
            lstrBuilder.Append(mstrMsgOrgTime)
            lstrBuilder.Append(mstrPurpose)
            ' From here fields are separated by "|" and identified only by position, with no
            ' names, so adding or removing a segment shifts every field after it.
            lstrBuilder.Append("|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("|")
            lstrBuilder.Append("2000|")
            lstrBuilder.Append("0|0|0|")
            lstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
            lstrBuilder.Append("S|")
            lstrBuilder.Append("1|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append(General.ORDER_TYPE_PF_CONV_VALUE & "|")
            ' Side code, then the side's available quantity, 0 for volume remaining, the quantity
            ' again and 0; a buy of 250 yields "1|250|0|250|0|".
            lstrBuilder.Append(CType(mintBuySellInd, String) & "|") 'order type BUY=1,Sell =2
            If mintBuySellInd = 1 Then
                lstrBuilder.Append(CType(mintAvlBuyQty, String) & "|")
                lstrBuilder.Append("0|") 'total volume remaining
                lstrBuilder.Append(CType(mintAvlBuyQty, String) & "|0|")
            Else
                lstrBuilder.Append(CType(mintAvlSellQty, String) & "|")
                lstrBuilder.Append("0|") 'total volume remaining
                lstrBuilder.Append(CType(mintAvlSellQty, String) & "|0|")
            End If
            lstrBuilder.Append("0|0|") 'price , trriger price
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|0|0|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|0|")
            lstrBuilder.Append(gobjUtilityLoginDetails.UserBackOfficeId)
            lstrBuilder.Append("|0|0|T|")
            lstrBuilder.Append("0|0|||")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|")
            lstrBuilder.Append("1|")
            lstrBuilder.Append("0|30||||0|")
            lstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
            lstrBuilder.Append("|")
            lstrBuilder.Append("0|0|||0|0|")
            ' The current time is converted with CType, so its text follows the current culture's
            ' date and time format.
            lstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|" & CType(Now, String) & "|||")
            lstrBuilder.Append(General.ORDER_TYPE_PF_CONV_VALUE & "|")
            lstrBuilder.Append("|||")
            lstrBuilder.Append("0|")
            ' The socket is checked again just before sending, so a connection lost while building
            ' the message returns False and lets HTTP send the order instead.
            If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(lstrBuilder.ToString)
                lstrBuilder.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
