' Loads a client's portfolio from a server servlet into a checked list, then turns one checked row
' into a buy or sell order event or a market-by-price window. btnRefresh_Click checks the inputs
' and calls setData, which fills mstrValueParameters and posts them through GetDataFromServer. The
' reply is a pipe-delimited string whose first field "1" marks an error. For most exchanges the
' refresh splits the reply on "~", keeps every record in totalqty and the token list in
' splittoken, and loads the rest into ctlInheritedList. GenerateOrder, ShowMarketByPrice,
' GetSymbol and GetEditItems index those arrays by the checked row's position, so they depend on a
' completed refresh.
Imports System.Threading.Thread
Imports RecordSplitter
Imports System.Text.RegularExpressions
Imports GUI

Partial Public Class frmMypf
    Inherits GUI.cmpForm

#Region "Private Variables"
#End Region

#Region "Controls"
#End Region

#Region "Form controls Events"
    ''' <summary>
    ''' Takes only the first user from the search result. It hides the sending search form and shows
    ''' this form even when no user came back.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        'to fill backoffice id from search

        If e Is Nothing = False AndAlso e.Users Is Nothing = False Then
            Dim oItem As Search.SearchedUser
            Dim oColl As Microsoft.VisualBasic.Collection

            oColl = e.Users

            If oColl.Count > 0 Then
                ' A Microsoft.VisualBasic.Collection is 1-based, so Item(1) is the first user and
                ' any further users are ignored.
                oItem = oColl.Item(1)
                ' The flag is True only while the back office id is assigned, so code that reads
                ' it can tell a search fill from typing.
                mblnFillingFromSearch = True
                ctlBackOffice.SetTxtBackOfficeId = oItem.BackOfficeId
                mblnFillingFromSearch = False
            End If
        End If

        If sender Is Nothing = False Then
            ' sender is typed Object, so Hide is bound late and resolved at run time.
            sender.Hide()
        End If
        Me.Visible = True
    End Sub
    Private Sub SetValueParametersFromControl()
        SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Every slot is blanked first, so only slots 0 and 1 carry values and any older request values
    ''' are gone.
    ''' </summary>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)

        Dim intCnt As Integer

        For intCnt = 0 To mstrValueParameters.Length() - 1
            mstrValueParameters(intCnt) = ""
        Next
        mstrValueParameters(0) = pstrBackOfficeId
        mstrValueParameters(1) = pstrLoginId

    End Sub
    ''' <summary>
    ''' Sets the panel and button state for a fresh list, fills the first six request slots and
    ''' returns the raw server reply. GetDataFromServer overwrites the last two slots of the arrays,
    ''' so these six slots must lie below them.
    ''' </summary>
    Private Function setData()
        btnAdd.Enabled = True
        btnModify.Enabled = True
        btnEdit.Enabled = False
        btnScriptdelete.Hide()
        btnDelete.Show()
        pnlAdd.Visible = False
        If cmbExchange.SelectedItem <> "ALL" Then

            btnEnable()
            btnModify.Enabled = True
            btnScriptdelete.Enabled = False
            btnDelete.Enabled = True
        End If
        ' Runs after the exchange check, so "Zero Holdings" disables Modify and Delete whatever
        ' exchange is chosen.
        If cmbPFType.SelectedItem = "Zero Holdings" Then
            btnModify.Enabled = False
            btnDelete.Enabled = False

        End If
        ' The wait cursor is left on here, and btnRefresh_Click resets it on every path after this
        ' call.
        Me.Cursor = Cursors.WaitCursor

        ' Combo positions are sent 1-based: the third exchange item gives index 2, which is stored
        ' as "3".
        mstrValueParameters(0) = cmbExchange.SelectedIndex + 1
        mstrValueParameters(1) = cmbPFType.SelectedIndex + 1
        mstrValueParameters(2) = ctlBackOffice.SubUserBackOfficeId
        ' Dates go out as the pickers' display text, in whatever format the pickers show.
        mstrValueParameters(3) = frmdate.Text
        mstrValueParameters(4) = todate.Text
        mstrValueParameters(5) = cmbMarket.SelectedIndex + 1

        Return GetDataFromServer(Constants.UserConstants.SERVLET_PORTFOLIO, mstrNameParameters, mstrValueParameters)

    End Function
    Private Function setDate1(ByVal pstrDate As String)
        ' Swaps the first two slash-separated parts and joins them with dashes, so "a/b/c" becomes
        ' "b-a-c". Fewer than three parts throws an index error.
        Dim ArrDate() As String = pstrDate.Split("/")
        Return ArrDate(1) & "-" & ArrDate(0) & "-" & ArrDate(2)
    End Function

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Summary of all positions
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MessageBox.Show("Please Enter Client Code !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf frmdate.Value > todate.Value Then
            MessageBox.Show("From date should not be greater than To date!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex <> "1" Then
            MessageBox.Show("Please select Exchange NORVEVO for Futures & Options.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            Dim pstrData As String = setData()
            Dim arrdata() As String = pstrData.Split("|"c)
            ' Error replies look like "1|message|0", for example the size-mismatch or exception
            ' text built in GetDataFromServer. The message in field 1 is shown.
            If arrdata(0) = "1" Then
                MessageBox.Show(arrdata(1))
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim totalpf As String = arrdata(2)
            Dim newstr As String
            ' Exchange position 3 (index 2) is loaded as the reply stands. Every other exchange's
            ' reply also carries trailing "~" records that are split off below.
            If cmbExchange.SelectedIndex + 1 <> 3 Then
                Dim splitdata() As String = pstrData.Split("~"c)
                ' totalqty keeps every "~" record of the raw reply. GenerateOrder and the Get
                ' functions read the record at row index plus 5.
                Me.totalqty = pstrData.Split("~"c)
                Dim i As Integer
                ' Rejoins all records except the last two. For "A~B~C~D" the length is 4, so i
                ' runs from 0 to 1 and newstr becomes "A~B".
                For i = 0 To splitdata.Length - 3
                    If i = splitdata.Length - 3 Then
                        newstr = newstr + splitdata(i)
                    Else
                        newstr = newstr + splitdata(i) + "~"
                    End If
                Next
                ' The last record is split on "|" into splittoken. Entry n is the token for list
                ' row n.
                tokenstring = splitdata(splitdata.Length - 1)
                Me.splittoken = tokenstring.Split("|"c)
                arrdata = newstr.Split("|"c)
                ' Field 2 of the rebuilt string is treated as the record count. Zero or less
                ' clears the list instead of loading it.
                If CDbl(arrdata(2)) > 0 Then
                    Dim objRecord As New RecordHelper(newstr)
                    ctlInheritedList.SetMessage(objRecord)
                Else
                    MessageBox.Show("No Records Found !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ctlInheritedList.Items.Clear()
                End If
                Me.Cursor = Cursors.Default
            Else
                arrdata = pstrData.Split("|"c)
                If CDbl(arrdata(2)) > 0 Then
                    Dim objRecord As New RecordHelper(pstrData)
                    ctlInheritedList.SetMessage(objRecord)
                Else
                    MessageBox.Show("No Records Found !!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ctlInheritedList.Items.Clear()
                End If
                Me.Cursor = Cursors.Default

            End If
            ' Runs after either branch, so the first column is narrowed whether or not rows were
            ' loaded.
            ctlInheritedList.Columns(0).Width = 20
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Like setDate1 but keeps the slashes: "a/b/c" becomes "b/a/c".
    ''' </summary>
    Private Function setDate(ByVal pstrDate As String)
        Dim ArrDate() As String = pstrDate.Split("/")
        Return ArrDate(1) & "/" & ArrDate(0) & "/" & ArrDate(2)
    End Function

#End Region

#Region "Functions"

    ''' <summary>
    ''' Posts name/value pairs to a servlet and returns the reply text. Failures come back as
    ''' "1|message|0". The reply is "" when a delegate is given, because the result then arrives
    ''' through the event. The caller's arrays are changed in place.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String

        ' Names and values are paired by position, so the lengths must match before anything is
        ' sent.
        If pstrParameters.Length <> pstrValues.Length Then Return "1|Parameter size mismatch|0"
        Dim objHTTPMessage As New HTTPRequestHelper.HTTPHelper
        Dim strResult As String
        objHTTPMessage.Method = "Post"
        objHTTPMessage.TimeOut = gintHTTPTimeOut
        ' The proxy is used only when a server is configured, and proxy credentials are set only
        ' when a user is also configured.
        If gobjUtilityConnParameters.PROXYSERVER Is Nothing = False Then
            objHTTPMessage.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPMessage.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER Is Nothing = False Then
                objHTTPMessage.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPMessage.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        ' The argument is replaced by the lookup, so the scheme depends only on the servlet name.
        pblnSecure = IsServletInSecureList(pstrServlet)

        If pblnSecure Then
            objHTTPMessage.Protocol = "https://"
        Else
            objHTTPMessage.Protocol = "http://"
        End If

        objHTTPMessage.Server = gobjUtilityConnParameters.SERVER
        objHTTPMessage.Servlet = pstrServlet
        objHTTPMessage.CompressData = gblnHTTPCompressed

        ' The last two slots of both arrays are overwritten with the thick-client pair and the
        ' login key pair. Whatever the caller put there is lost, and the caller's arrays keep
        ' these values after the call.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        ' A missing login key is sent as an empty value, so the pair is always present.
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing = True Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPMessage.setValues(pstrParameters, pstrValues)

        Try
            ' With a delegate, the send runs through sendThread and the response is delivered to
            ' the handler. A new helper is created on each call, so each handler is attached to
            ' one request.
            If pobjDelegate Is Nothing = False Then
                AddHandler objHTTPMessage.OnHTTPResponseCompleted, pobjDelegate
                objHTTPMessage.sendThread()
                strResult = ""
            Else
                strResult = objHTTPMessage.send
            End If
        Catch Ex As Exception
            ' Exceptions use the same "1|message|0" shape, so callers that check field 0 handle
            ' them like server errors.
            strResult = "1|" & Ex.Message & "|0"
        End Try
        Return strResult
    End Function
    ''' <summary>
    ''' Removes every "/" before the dictionary lookup, so leading or trailing slashes do not change
    ''' the match. Nothing, empty or all-slash names, a missing list or any exception give False.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean

        Try
            If pstrServlet Is Nothing = False Then
                If pstrServlet <> "" Then
                    pstrServlet = pstrServlet.Replace("/", "")
                    If pstrServlet <> "" Then
                        If mobjSecureServletList Is Nothing = False Then
                            Return mobjSecureServletList.ContainsKey(pstrServlet)
                        End If
                    End If
                End If
            End If
            Return False

        Catch Ex As Exception
            Return False
        End Try

    End Function
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Properties"
    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return mobjUtilityConnParameters
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjUtilityConnParameters = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Exits with no event on an empty list, on more or fewer than one checked row, on a "Total"
    ''' row or on an unmatched BuySell value. The event is raised with the constant picked by the
    ''' numeric match, not with the argument itself.
    ''' </summary>
    Private Sub GenerateOrder(ByVal BuySell As Integer)
        Dim lvItem As ListViewItem
        Dim symbolstring As String
        Dim OrdTyp As String = 1
        symbolstring = Nothing

        If ctlInheritedList.Items.Count = 0 Then
            Exit Sub
        End If

        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice()
        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 0 Then
            lvItem = ctlInheritedList.CheckedItems(0)
        End If
        ' The global segment is forced to 1 before the token is read.
        gintCurrentSegment = 1

        If ctlInheritedList.CheckedItems.Count = 0 Then

            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The last row has no token entry, so for it glngCMToken keeps whatever value it held
        ' before.
        If lvItem.Index < (ctlInheritedList.Items.Count - 1) Then
            glngCMToken = CLng(splittoken(lvItem.Index))
        End If
        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim str As String = mstrValueParameters(0)
            ' Row 0 reads the sixth "~" record of the raw reply. Fields 2 and 4 of that record go
            ' into the event.
            Me.curtotalqty = totalqty(lvItem.Index + 5).Split("|"c)
            ' Slot 0 holds whatever was written last, which after setData is the exchange
            ' position: token 1234 with slot "1" gives "1234 ^ 1 ^ 1".
            symbolstring = glngCMToken.ToString + " ^ " + str.ToString + " ^ " + "1"
            If BuySell = 1 Then
                RaiseEvent PlaceOrderEvent(Constants.General.BUY_VALUE, OrdTyp, symbolstring, curtotalqty(2), curtotalqty(4))
            ElseIf BuySell = 2 Then
                RaiseEvent PlaceOrderEvent(Constants.General.SELL_VALUE, OrdTyp, symbolstring, curtotalqty(2), curtotalqty(4))
            Else
                Exit Sub
            End If
        End If
    End Sub
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        GenerateOrder(Constants.General.BUY_VALUE)
    End Sub
    ''' <summary>
    ''' Applies the same selection checks as GenerateOrder, but here the last row is rejected with a
    ''' message.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal strTestToken() As String)
        Dim blnTestFromBackoffice As Boolean = False
        Dim strtoken As String = ""

        Dim strTokenString As String
        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice()
        End If

        Dim lvItem As ListViewItem

        If ctlInheritedList.Items.Count = 0 Then
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MessageBox.Show("Please select only one symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 0 Then
            lvItem = ctlInheritedList.CheckedItems(0)
        End If
        gintCurrentSegment = 1
        If lvItem.Index < (ctlInheritedList.Items.Count - 1) Then
            glngCMToken = CLng(splittoken(lvItem.Index))
        Else
            MessageBox.Show("Please select proper Symbol!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Entries are "segment||token||exchange", joined with "~" when both BSE and NORVEVO tokens
        ' exist. If GetScript returns Nothing, strTokenString stays Nothing.
        If gblnCombinedMBP Then
            ' gintCurrentSegment was set to 1 just above, so the branch taken depends on the value
            ' of MKT_EQUITY_VALUE.
            If gintCurrentSegment = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                Dim objScript As Utilities.Security

                objScript = gobjUtilityScript.GetScript(0, glngCMToken, Integer.Parse(Constants.General.MKT_EQUITY_VALUE))
                If objScript Is Nothing = False Then
                    ' Builds one entry for each exchange with a positive token. When both tokens
                    ' are positive, the two entries are joined with "~".
                    If objScript.BSEToken > 0 AndAlso objScript.NORVEVOToken > 0 Then
                        strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
                        strTokenString = strTokenString & "~" & gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
                    ElseIf objScript.BSEToken > 0 AndAlso objScript.NORVEVOToken <= 0 Then
                        strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
                    ElseIf objScript.NORVEVOToken > 0 AndAlso objScript.BSEToken <= 0 Then
                        strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
                    Else
                        ' When neither token is positive, the entry falls back to gstrCMExchange.
                        strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gstrCMExchange
                    End If
                Else
                End If

            Else
                ' glngFNOToken is not set in this method, so the entry uses its current global
                ' value.
                strTokenString = gintCurrentSegment & "||" & glngFNOToken & "||" & gstrFNOExchange
            End If
        Else
            If gintCurrentSegment = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gstrCMExchange
            Else
                strTokenString = gintCurrentSegment & "||" & glngFNOToken & "||" & gstrFNOExchange

            End If

        End If

        ' The window is updated before it is shown, so it first appears with the chosen token
        ' string.
        gfrmMarketByPrice.UpdateMBPUsingTokenString(strTokenString, False, False, False)
        gfrmMarketByPrice.Show()
        If blnTestFromBackoffice = True Then
            gfrmMarketByPrice.UpdateMBPUsingTokenString(strTokenString, False, False, False)
        End If

        gfrmMarketByPrice.Focus()

    End Sub
    Private Sub btnMbp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMbp.Click
        ShowMarketByPrice(splittoken)
    End Sub

    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        ' Exchange position 2, or market 1 with exchange 1, disables ordering and market-by-price.
        ' The rule is repeated in the market handler, so a change in either combo keeps the
        ' buttons in step.
        If cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True
        End If
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        End If
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        GenerateOrder(Constants.General.SELL_VALUE)
    End Sub

    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        ElseIf cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False

        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Returns field 1 of the checked row's totalqty record, or Nothing when the list is empty. It
    ''' does not check how many rows are checked.
    ''' </summary>
    Private Function GetSymbol()
        Dim lvItem As ListViewItem
        Dim symbolstring As String
        Dim OrdTyp As String = 1
        symbolstring = Nothing
        If ctlInheritedList.Items.Count = 0 Then
            Exit Function
        End If
        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice()
        End If

        If ctlInheritedList.CheckedItems.Count > 0 Then
            lvItem = ctlInheritedList.CheckedItems(0)
        End If
        Dim str As String = mstrValueParameters(0)
        Me.curtotalqty = totalqty(lvItem.Index + 5).Split("|"c)

        Return curtotalqty(1)
    End Function
    ''' <summary>
    ''' Returns field 0 of the checked row's record. When nothing is checked it shows a message and
    ''' returns Nothing.
    ''' </summary>
    Private Function GetEditItems()
        Dim lvItem As ListViewItem
        Dim symbolstring As String
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the Symbol which is to modify!!", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            Dim OrdTyp As String = 1
            symbolstring = Nothing

            If ctlInheritedList.Items.Count = 0 Then
                Exit Function
            End If

            If gfrmMarketByPrice Is Nothing Then
                gfrmMarketByPrice = New frmMarketByPrice()
            End If
            If ctlInheritedList.CheckedItems.Count > 0 Then
                lvItem = ctlInheritedList.CheckedItems(0)
            End If

            gintCurrentSegment = 1
            Dim str1 As String = mstrValueParameters(0)
            Me.curtotalqty = totalqty(lvItem.Index + 5).Split("|"c)

            Return curtotalqty(0)
        End If

    End Function

    '+ Validating Functions
    Public Function IsInteger(ByVal strNumber As String) As Boolean
        ' The first pattern rejects any character other than a digit or "-". The second requires
        ' an optional leading minus followed by digits, so "-12" passes while "1-2" and "" fail.
        Dim strNumberRegEx As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-9-]")
        Dim strValidRealPattern As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("^-[0-9]+$|^[0-9]+$")

        Return Not strNumberRegEx.IsMatch(strNumber) AndAlso strValidRealPattern.IsMatch(strNumber)
    End Function

    Public Function IsPositiveNumber(ByVal strNumber As String) As Boolean
        ' Rejects any character other than a digit or ".", so signs and spaces fail.
        Dim strNumberRegEx As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-9.]")
        ' Only digits and at most one dot are allowed, and the text must end in a digit. ".5" and
        ' "0" pass; "1.", "1.2.3" and "-1" fail.
        Dim strValidRealPattern As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("^[.][0-9]+$|[0-9]*[.]*[0-9]+$")
        ' Matches two or more dots anywhere in the text. Such input is rejected even when the
        ' second pattern accepts its tail.
        Dim strValidRealPattern1 As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[0-9]*[.][0-9]*[.][0-9]*")

        Return Not strNumberRegEx.IsMatch(strNumber) AndAlso strValidRealPattern.IsMatch(strNumber) AndAlso Not strValidRealPattern1.IsMatch(strNumber)
    End Function

    ''' <summary>
    ''' Opens the add panel in add mode, with the Add button shown and the Modify button hidden, and
    ''' clears the input fields.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        btnSecuritySearch.Enabled = True
        pnlAdd.Visible = True
        btnScriptadd.Visible = True
        btnScrpitmodify.Visible = False
        ' The exchange is copied by position, so the two exchange combos must list their items in
        ' the same order.
        cboExchange.SelectedIndex = cmbExchange.SelectedIndex
        cboSeries.SelectedIndex = 0
        cboBUYSELL.SelectedIndex = 0
        txtSaudaDate.Enabled = True
        cboExchange.Enabled = True
        cboSeries.Enabled = True
        cboBUYSELL.Enabled = True
        txtSymbol.Enabled = True
        txtSymbol.Text = ""
        txtPrice.Text = ""
        txtQty.Text = ""
    End Sub

End Class
