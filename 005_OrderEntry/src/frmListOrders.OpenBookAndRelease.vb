' Builds the search parameters for an order listing form and handles order release, key-map value
' lookups and list focus. The search control's selections flow through
' SetValueParametersFromControl or OpenOrderBook into SetOrderBookValues, which fills the
' positional array mstrValueParameters. When the combined book checkbox is ticked, they also go
' into SetTradeBookValues, which fills mstrTradeValueParameters, and OpenOrderBook then calls
' ListOrders. Both fill routines first blank their whole array, so each call replaces the previous
' search instead of merging with it. Release and Release All send the chosen rows to the bulk
' order upload URL, and a successful single release also removes those rows from the list.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Filled by SetOrderBookValues by slot: 0 exchange, 1 segment, 2 symbol, 3 market, 4 series, 5
    ''' instrument, 7 login user, 8 account or resolved user, 9 intraday, 10 buy/sell, 11 group, 12
    ''' book type, 13 aggregate, 14 status, 15 token, 16 long expiry, 17 order number.
    ''' </summary>
    Private mstrValueParameters() As String 'Array will store selected search parameter values 
    ''' <summary>
    ''' Uses a different layout from the order array: 6 option type, 14 token, 15 long expiry, 16
    ''' order number and 17 trade number, with 0 to 13 otherwise matching.
    ''' </summary>
    Private mstrTradeValueParameters() As String 'Array will store selected search parameter values 
    ''' <summary>
    ''' Each row pairs a book type code with its label, and cboBookType.SelectedIndex is used as the
    ''' row number. Combo item order must therefore match these rows; for example, index 2 sends
    ''' code "7".
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    ''' <summary>
    ''' Slots 0 to 3 receive the search control's display values (exchange, account, symbol, display
    ''' expiry), not the ids passed to SetOrderBookValues.
    ''' </summary>
    Private mstrFilterParam() As String
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' With an order number, the caller's user id, exchange and token replace the control's
    ''' account, exchange and empty token for the order book. Without one, the control's account and
    ''' exchange and the order number text box are used.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")
        If pstrOrdNum.Length > 0 Then
            SetOrderBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum)
        Else
            SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text)
        End If

        ' The trade book is filled only in combined mode and always takes account and exchange
        ' from the search control. With a trade number it carries both passed numbers; otherwise
        ' it takes the text box order number and an empty trade number.
        If chkShowCombinedBook.Checked Then
            If pstrTrdNum.Length > 0 Then
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum, pstrTrdNum)
            Else
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text)
            End If
        End If

        ' Slot 7 of both arrays holds the login user id. The trade array gets it here even when
        ' the combined book is off.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId

    End Sub
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String)
        Dim lintLoopIndex As Integer

        ' These display values are taken from the search control regardless of the arguments
        ' passed in.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate

        ' Blanking every slot keeps values from an earlier search from leaking into this one.
        For lintLoopIndex = 0 To ubound(mstrValueParameters)
            mstrValueParameters(lintLoopIndex) = ""
        Next

        ' A blank or whitespace-only group defaults to "Y", and a blank aggregate defaults to "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"
        ' The loop above has just set this slot to an empty string, so the length test passes and
        ' slot 0 receives the exchange id.
        If mstrValueParameters(0) Is Nothing Then
            mstrValueParameters(0) = pstrExchangeId
        Else
            If mstrValueParameters(0).Length = 0 Then mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(15) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType

        ' In LDB mode a non-blank back-office id is turned into a user id. Without sub-users that
        ' is the login's own id; with sub-users it is looked up. A blank id leaves slot 8 empty.
        ' Outside LDB mode the back-office id is stored as given.
        If gblnLDBSelf Or gblnLDBAll Then
            If (pstrBackOfficeId Is Nothing = False AndAlso pstrBackOfficeId.Trim().Length > 0) Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId)
                End If
            End If
        Else
            If mstrValueParameters(8) Is Nothing Then
                mstrValueParameters(8) = pstrBackOfficeId
            Else
                If mstrValueParameters(8).Length = 0 Then mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(14) = pstrStatus
        ' CDbl parses the long expiry text. A value of zero leaves slot 16 empty, while any other
        ' value is copied unchanged, e.g. "0" gives no expiry filter.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If
        mstrValueParameters(17) = pstrOrderNumber
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId

    End Sub
    ''' <summary>
    ''' Fills the trade array from the same arguments as the order book but with its own slot
    ''' layout, also storing option type and trade number. Outside LDB mode, slot 8 takes the
    ''' back-office id unconditionally, with no empty-slot check.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrTrdNum As String = "")
        Dim lintLoopIndex As Integer

        For lintLoopIndex = 0 To ubound(mstrTradeValueParameters)
            mstrTradeValueParameters(lintLoopIndex) = ""
        Next

        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"
        mstrTradeValueParameters(0) = pstrExchangeId
        mstrTradeValueParameters(1) = pstrSegmentId
        mstrTradeValueParameters(14) = pstrToken
        mstrTradeValueParameters(2) = pstrSymbol
        mstrTradeValueParameters(4) = pstrSeries
        mstrTradeValueParameters(3) = pstrMarketId
        mstrTradeValueParameters(5) = pstrInstrumentType
        mstrTradeValueParameters(6) = pstrOptionType
        mstrTradeValueParameters(9) = pstrIntraDay
        mstrTradeValueParameters(10) = pstrBuySellIndicator
        mstrTradeValueParameters(11) = pstrGroup
        mstrTradeValueParameters(12) = pstrBookType
        mstrTradeValueParameters(13) = pstrAggregate
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId
        ' Same account resolution as the order book: in LDB mode a non-blank back-office id
        ' becomes a user id, directly or through a lookup when the login has sub-users.
        If gblnLDBSelf Or gblnLDBAll Then
            If (pstrBackOfficeId Is Nothing = False AndAlso pstrBackOfficeId.Trim().Length > 0) Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrTradeValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrTradeValueParameters(8) = LDB.User.GetUserId(gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId)

                End If
            End If
        Else
            mstrTradeValueParameters(8) = pstrBackOfficeId
        End If

        ' Zero leaves slot 15 empty; any other parsed value is stored as text.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrTradeValueParameters(15) = pstrLongExpiryDate
        End If

        mstrTradeValueParameters(16) = pstrOrderNumber
        mstrTradeValueParameters(17) = pstrTrdNum
    End Sub

    ''' <summary>
    ''' Posts RefreshOrderBook to the form's UI thread through BeginInvoke, so the caller returns at
    ''' once and the list reload runs later in message order. A failure to post is only written to
    ''' debug output.
    ''' </summary>
    Private Sub HandleOrderBookRefreshAfterPartialDownload()
        Try
            Dim objRefreshBook As New RefreshBook(AddressOf RefreshOrderBook)
            BeginInvoke(objRefreshBook)
        Catch ex As Exception
            Debug.WriteLine("Error in HandleOrderBookRefreshAfterPartialDownload " + ex.Message)
        End Try
    End Sub

    Private Sub RefreshOrderBook()
        ' Reloads with True for the first two flags and no filter strings, whereas OpenOrderBook
        ' passes False for both.
        ListOrders(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    'Method called from PelderiaMenuContainer for afalling order book.
    Public Sub OpenOrderList(ByVal pobjEvents As KeyEventArgs)

        ' The key event arguments are ignored. All defaults apply, so exchange, market and segment
        ' show "ALL" and the account falls back to the login's account prefix.
        OpenOrderBook()
    End Sub

    Public Sub OpenOrderBook(Optional ByVal pstrBackOfficeId As String = "", _
                                Optional ByVal pstrExchangeId As String = "0", _
                                Optional ByVal pstrMarketId As String = "0", _
                                Optional ByVal pstrSegmentId As String = "0", _
                                Optional ByVal pstrToken As String = "", _
                                Optional ByVal pstrSymbol As String = "", _
                                Optional ByVal pstrSeries As String = "", _
                                Optional ByVal pstrInstrumentType As String = "", _
                                Optional ByVal pstrExpiryDate As String = "", _
                                Optional ByVal pstrStrikePrice As String = "", _
                                Optional ByVal pstrOptionType As String = "", _
                                Optional ByVal pstrBuySellIndicator As String = "", _
                                Optional ByVal pstrIntraDay As String = "", _
                                Optional ByVal pstrGroup As String = "", _
                                Optional ByVal pstrBookType As String = "", _
                                Optional ByVal pstrAggregate As String = "", _
                                Optional ByVal pstrStatus As String = "")
        'Security, Expiry are populated with "-" in OrderBook,TradeBook,Margin 
        'and Outstandings popup screens for fixed income securities
        SetSymbol = pstrSymbol
        ' SetSymbol and SetSeries keep the passed values for the popup screens described above.
        SetSeries = pstrSeries

        ' "0" is the sentinel for no restriction and shows "ALL". Any other id is turned into its
        ' display string before it is set on the search control.
        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = "ALL"
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = "ALL"
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate
        ' Gives the search control the current login before the account is set below.
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        'If the backOfficeId is received through hotkey or by calling popupWindow from shortcut key combination then SetOrderBookValues method gives error because it is
        'trying to split the backOfficeId when it is blank.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ' A blank id makes the control show the login's account prefix when one exists, while the
        ' id passed on stays "". A non-blank id is read back from the control so the fill routines
        ' get the value exactly as the control holds it.
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then _
             ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        Else

            pstrBackOfficeId = ctlSearchControl.SelectedAccount

        End If

        ' Order number is passed as Nothing, so slot 17 carries no order number for this search.
        SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing)
        If chkShowCombinedBook.Checked Then SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing)
        ' Showing the form and pumping messages lets it paint before ListOrders does its loading.
        Me.Visible = True
        Call System.Windows.Forms.Application.DoEvents()

        ' The list is loaded from the arrays just filled, so the fill calls must come first.
        ListOrders(False, False, "", "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Returns a value of the current list for a key-map name. The base class maps the name to a
    ''' FormColumnMap. A map with an empty ActualColumnName yields Nothing, and no map means the
    ''' name itself is used as the column key. If gobjKeyMapController is Nothing, no lookup happens
    ''' and Nothing is returned.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjReturn As KeyMaps.FormColumnMap
        Dim lobjValue As Object = Nothing
        Dim lstrKey As String = ""
        Dim blnHasValue As Boolean = False

        Try

            If (pstrName Is Nothing = False AndAlso pstrName.Trim.Length > 0) Then
                If (gobjKeyMapController Is Nothing = False) Then
                    lobjReturn = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If (lobjReturn Is Nothing = False) Then
                        lstrKey = lobjReturn.ActualColumnName
                        If (lstrKey.Trim.Length > 0) Then
                            blnHasValue = True
                        End If
                    Else
                        lstrKey = pstrName
                        blnHasValue = True
                    End If
                End If
                If (blnHasValue = True) Then
                    ' Names are compared trimmed and upper-cased against the EXCHANGE, MARKET,
                    ' SEGMENT and TOKEN constants.
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            ' The list holds display text, which is converted to an exchange id
                            ' here.
                            Dim strExchange As String = ctlInheritedList.GetSelectedValue(lstrKey)
                            lobjValue = gobjUtilityEMS.GetExchangeId(strExchange)

                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            ' Market is derived from the row's segment: segment text becomes a
                            ' segment id, then the market id for that segment, returned as a
                            ' string.
                            Dim strSegment As String = ctlInheritedList.GetSelectedValue(lstrKey)
                            strSegment = gobjUtilityEMS.GetSegmentId(strSegment)
                            lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentId(strSegment))


                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            Dim strSegment As String = ctlInheritedList.GetSelectedValue(lstrKey)
                            lobjValue = gobjUtilityEMS.GetSegmentId(strSegment)

                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper
                            Dim pstrToken As String = ctlInheritedList.GetSelectedValue(lstrKey)
                            lobjValue = pstrToken
                        ' Builds the security key by calling GetValue again for token, exchange id
                        ' and market id and joining them with "^". For example, token "500",
                        ' exchange "1" and market "2" give "500^1^2". If any part is blank,
                        ' Nothing is returned.
                        Case KeyMaps.KeyMapConstants.KEY
                            'Changes according to new security key implementation
                            Dim strScripCode As String = GetValue(KeyMaps.KeyMapConstants.TOKEN)
                            Dim strExchange As String = GetValue(KeyMaps.KeyMapConstants.EXCHANGE)
                            Dim strMarket As String = GetValue(KeyMaps.KeyMapConstants.MARKET)
                            If strScripCode IsNot Nothing AndAlso strScripCode.Trim.Length > 0 AndAlso strExchange IsNot Nothing AndAlso strExchange.Trim.Length > 0 AndAlso strMarket IsNot Nothing AndAlso strMarket.Trim.Length > 0 Then
                                lobjValue = strScripCode + "^" + strExchange + "^" + strMarket
                            End If
                        ' Totals are read from the last list row, not the selected one. An empty
                        ' list returns 0, and a column missing from the list returns "".
                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            Dim intColIndex As Integer
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                intColIndex = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If intColIndex >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(intColIndex).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If
                        Case KeyMaps.KeyMapConstants.TOTALPENDINGQTY
                            Dim intColIndex As Integer
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                intColIndex = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If intColIndex >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(intColIndex).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If
                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            Dim intColIndex As Integer
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                intColIndex = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If intColIndex >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(intColIndex).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If
                        ' Any other mapped name returns the selected row's value in that column.
                        Case Else
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrKey)
                    End Select
                End If
            End If

        Catch ex As Exception
            ' Errors are only logged, and whatever lobjValue held so far is returned, often
            ' Nothing.
            Debug.WriteLine("Error in frmListOrders.GetValue : " + ex.Message)
        End Try
        Return lobjValue
    End Function

    ''' <summary>
    ''' Releases the checked rows, or the selected rows when the list has no checkboxes. Only the
    ''' first such row is checked for a blank first cell before asking for confirmation. After a
    ''' successful server reply, each released row with a non-blank first cell is removed and the
    ''' record count is decreased.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        Dim objItem As ListViewItem
        Dim strArr() As String
        Dim sLength As Integer

        Dim strParameters(5) As String
        Dim strValues(5) As String

        Dim strResult As String
        If ctlInheritedList.CheckBoxes Then
            sLength = ctlInheritedList.CheckedItems.Count
            If Me.ctlInheritedList.CheckedItems.Count > 0 Then objItem = Me.ctlInheritedList.CheckedItems.Item(0)
        Else
            sLength = ctlInheritedList.SelectedItems.Count
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then objItem = Me.ctlInheritedList.SelectedItems.Item(0)
        End If
        Me.Cursor = Cursors.WaitCursor
        If sLength = 0 Then
            MessageBox.Show("Select Order to Release", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A blank first cell marks a row that is not an order, so releasing it is refused.
        If objItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show("There is no Order to Release", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Display Message Confirm Release
        If MessageBox.Show("Are you Sure you want to Release selected Orders?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes Then
            ' The parameter arrays have six slots, but only slots 0 (order ids) and 1 (bulk mode
            ' set to release) are filled.
            strParameters.SetValue(Constants.Orders.OE_ID, 0)
            ' SelectedNodes(False) sends the chosen rows, and on success those rows are removed
            ' from the list here.
            strValues.SetValue(SelectedNodes(False), 0)

            strParameters.SetValue(Constants.OrderConstants.PARAMBULKORDERMODE, 1)
            strValues.SetValue(Constants.OrderConstants.PARAMBULKORDERMODERELEASE, 1)


            Try

                ' Controls are disabled for the duration of the server call and re-enabled in
                ' Finally, even when the call throws.
                EnabledDisable(False)
                strResult = GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, strParameters, strValues, False, Nothing, False, "")
                ' The reply is pipe-separated: the first field is the status flag and, on failure,
                ' the second field is the message shown.
                strArr = strResult.Split("|"c)

                If Not strArr(0) = Constants.General.SUCCESS_FLAG Then
                    MessageBox.Show(strArr(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim lobjRows() As ListViewItem
                    If ctlInheritedList.CheckBoxes Then
                        ' The live CheckedItems or SelectedItems collection is copied to an array
                        ' first, because removing items while enumerating that collection would
                        ' change it underneath the loop.
                        ReDim lobjRows(ctlInheritedList.CheckedItems.Count - 1)
                        ctlInheritedList.CheckedItems.CopyTo(lobjRows, 0)
                    Else
                        ReDim lobjRows(ctlInheritedList.SelectedItems.Count - 1)
                        ctlInheritedList.SelectedItems.CopyTo(lobjRows, 0)
                    End If
                    For Each lobjRow As ListViewItem In lobjRows
                        ' Rows with a blank first cell stay in the list and are not counted down.
                        If lobjRow.SubItems(0).Text.Trim.Length > 0 Then
                            ctlInheritedList.DecrementRecordCount()
                            ctlInheritedList.Items.Remove(lobjRow)
                        End If
                    Next
                End If
            Catch objExp As Exception
                Trace.WriteLine("Exception " & objExp.Message)
                MessageBox.Show(objExp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                EnabledDisable(True)
                Me.Cursor = Cursors.Default
            End Try

        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Sends every order through SelectedNodes(True) with the release mode. The reply is handled
    ''' through GetDataByCallingServlet under the "RELEASEALL" tag, so no rows are removed here.
    ''' </summary>
    Private Sub btnReleaseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReleaseAll.Click
        Dim strParameters(5) As String
        Dim strValues(5) As String

        ' The empty check runs before the wait cursor is set, so the cursor reset here has no wait
        ' state to undo.
        If ctlInheritedList.Items.Count = 0 Then
            MessageBox.Show("There are no orders to Release", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If MessageBox.Show("Are you Sure you want to Release All Orders?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes Then
            strParameters.SetValue(Constants.Orders.OE_ID, 0)
            strValues.SetValue(SelectedNodes(True), 0)
            strParameters.SetValue(Constants.OrderConstants.PARAMBULKORDERMODE, 1)
            strValues.SetValue(Constants.OrderConstants.PARAMBULKORDERMODERELEASE, 1)


            Try

                EnabledDisable(False)
                GetDataByCallingServlet(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, strParameters, strValues, False, "RELEASEALL", "")

            Catch objExp As Exception
                ' Unlike single release, errors here are only traced, not shown to the user.
                Trace.WriteLine("Exception " & objExp.Message)
            Finally
                EnabledDisable(True)
                Me.Cursor = Cursors.Default
            End Try


        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Counts rows whose first cell is non-blank, so blank rows are left out. For example, five
    ''' rows with one blank give "Tot. No. of Orders = 4", and zero orders give an empty string.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim strDetails As String = ""
        Dim intCounter As Integer = 0
        Dim objItem As ListViewItem

        For Each objItem In ctlInheritedList.Items
            If objItem.SubItems.Item(0).Text.Trim.Length > 0 Then
                intCounter = intCounter + 1
            End If
        Next

        If intCounter > 0 Then
            strDetails = "Tot. No. of Orders = " & intCounter
        End If

        Return strDetails

    End Function

    ''' <summary>
    ''' Records this form as the active popup, optionally clears the account, and selects the first
    ''' row when nothing is selected, so keyboard actions have a target.
    ''' </summary>
    Private Sub frmListOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        gstrActivePopupWin = "frmListOrders"
        If gblnSetBlankBankOfficeId = True Then
            ctlSearchControl.SelectedAccount = ""
        End If
        Me.ctlInheritedList.Focus()
        If Me.ctlInheritedList.Items.Count > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                Me.ctlInheritedList.Items(0).Selected = True
                Me.ctlInheritedList.Items(0).Focused = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' With pblnCancelOrder set and a row already selected, CancelOrder(False) runs only when the
    ''' list has more than one row. A single-row list just keeps focus. Without a selection, the
    ''' first row is selected in either mode.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)

        Me.ctlInheritedList.Focus()

        If Not pblnCancelOrder Then
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.Items(0).Selected = True
                    Me.ctlInheritedList.Items(0).Focused = True
                End If
            End If
        Else
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.Items(0).Selected = True
                    Me.ctlInheritedList.Items(0).Focused = True
                Else
                    If Me.ctlInheritedList.Items.Count > 1 Then
                        CancelOrder(False)
                    End If
                    Me.ctlInheritedList.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as SetFocus but calls EditOrder(False), and does not refocus the list
    ''' afterwards.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        Me.ctlInheritedList.Focus()

        If Not pblnModifyOrder Then
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.Items(0).Selected = True
                    Me.ctlInheritedList.Items(0).Focused = True
                End If
            End If
        Else
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.Items(0).Selected = True
                    Me.ctlInheritedList.Items(0).Focused = True
                Else
                    If Me.ctlInheritedList.Items.Count > 1 Then
                        EditOrder(False)
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the scrip collection from the list and opens a temporary market watch for it, but
    ''' only when both the list and the collection are non-empty. Each call replaces the stored
    ''' event arguments and market watch objects.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            Me.PopulateScripColl()
            If mobjScripColl Is Nothing = False AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg)
            End If
        End If

    End Sub

#Region "UI elements"
    ''' <summary>
    ''' Its selected index picks the row of mStrBookType whose code is sent as the book type.
    ''' </summary>
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    ''' <summary>
    ''' When checked, the trade book array is filled alongside the order book array.
    ''' </summary>
    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox

#End Region

End Class
