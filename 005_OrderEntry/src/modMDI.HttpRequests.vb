' Builds and sends HTTP POST requests to the trading servlets for the order-entry MDI application,
' and gathers the subscription messages that the open market windows need. Each sender creates or
' receives an HTTPRequestHelper.HTTPHelper and fills it from the shared gobjUtilityConnParameters:
' server, proxy, login key and thick-client flag. It picks http or https through
' IsServletInSecureList and the global secure flag. It then sends either synchronously, returning
' the reply text, or on a thread, with a caller-supplied delegate wired to a completion event.
' SendAllMessagesOverHTTP combines the connect message and the per-window messages built by the
' helper functions into numbered MESSAGE parameters, and most failures come back as a
' pipe-delimited string starting with 1 rather than as exceptions.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Collections
Imports Utilities
Imports GUI
Imports Constants
Imports DataForStocks
Imports ConsoleApplication
Imports InteractiveSocketClient
Imports LoginForm
Imports SearchControl

Imports System.Runtime.InteropServices
Imports System.Windows.Forms.AxHost
Imports Microsoft.mshtml




Partial Module modMDI

#Region " Objects Global To Application "


    ''' <summary>
    ''' Name of the request parameter that carries the send mode; SendAllMessagesOverHTTP pairs it
    ''' with "CONNECT" instead of PROXY_STRING.
    ''' </summary>
    Public Const MODE_STRING As String = "MODE"
    ''' <summary>
    ''' Mode value paired with MODE_STRING when a single message is relayed by SendMSGOverHTTP or
    ''' SendCallBackMessageOverHTTP.
    ''' </summary>
    Public Const PROXY_STRING As String = "PROXY"

#End Region

#Region " Used for opening Unique child forms "

#End Region

#Region " Variables Declarations "



#End Region

#Region " Used for Thin Client Utilities "

    ''' <summary>
    ''' Sends one POST to a servlet on the configured server. The two arrays are name/value pairs
    ''' matched by index, and the caller must leave two spare trailing slots, which are overwritten
    ''' in place, so the caller's arrays change. With a delegate it returns "" at once and the reply
    ''' arrives through a completion event; without one it returns the reply text or an error string
    ''' shaped "1|message|0".
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As System.Delegate = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Dim strResponse As String
        'Lets cede the control back to the form in between two requests to it.
        If GetInputState() <> 0 Then
            ' GetInputState reports pending keyboard or mouse input; pumping messages only then
            ' keeps the UI responsive between requests, though form event handlers may run
            ' re-entrantly at this point.
            Application.DoEvents()
        End If
        ' Checked before any slot is written, so mismatched arrays return an error without
        ' touching the arrays or building a helper.
        If pstrParameters.Length <> pstrValues.Length Then
            strResponse = "1|Parameter size mismatch|" & "0"
            Return strResponse
        End If

        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        ' Proxy credentials are applied only inside this branch, so a proxy user without a proxy
        ' server is ignored in this overload.
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        ' The incoming secure flag is replaced by the secure-list lookup, so https is used when
        ' the servlet is listed or gblnSecureConnection is on.
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If
        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook

        'Logging in.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        ' Example: with arrays of length 4, slots 0 and 1 keep the caller's data, slot 2 gets the
        ' login key name and value, and slot 3 the thick-client name and value. Arrays shorter
        ' than 2 raise an index error here, outside the Try.
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        ' A missing login key is sent as an empty value, so the parameter is still present in the
        ' request.
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            If Not pobjDelegate Is Nothing Then
                ' Order-book requests report through a separate completion event, so this flag
                ' decides which event the delegate is attached to; the delegate's signature must
                ' match that event.
                If pblnIsOrderBook Then
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                Else
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                End If
                ' sendThread sends off the calling thread, so the empty string returned next means
                ' the reply is pending, not that it was empty.
                objHTTPHelper.sendThread()
                Return ""
            End If
            strResponse = objHTTPHelper.send()
        Catch objException As Exception
            ' Upper-casing lets the "connection was closed" text match regardless of case and
            ' become a fixed message; any other exception keeps its own text in the middle field.
            Dim strTempMessage As String = UCase(objException.Message)
            If strTempMessage.IndexOf("CONNECTION WAS CLOSED") > -1 Then
                strResponse = "1|Connection with Server broken|" & "0"
            Else
                strResponse = "1|" & objException.Message & "|" & "0"
            End If
        End Try
        Return strResponse
    End Function

    ''' <summary>
    ''' Same request building, slot contract and error handling as the array overload of
    ''' GetDataFromServer. The only difference is the target host, which is the interactive address
    ''' with "/stocks" appended instead of the configured server.
    ''' </summary>
    Public Function GetDataFromInteractiveServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As System.Delegate = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Dim strResponse As String
        'Lets cede the control back to the form in between two requests to it.
        If GetInputState() <> 0 Then
            Application.DoEvents()
        End If
        If pstrParameters.Length <> pstrValues.Length Then
            strResponse = "1|Parameter size mismatch|" & "0"
            Return strResponse
        End If

        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If
        ' Example: an interactive address of "host:port" becomes the server value
        ' "host:port/stocks".
        objHTTPHelper.Server = gstrInteractiveIP & "/stocks"
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook

        'Logging in.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            If Not pobjDelegate Is Nothing Then
                If pblnIsOrderBook Then
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                Else
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                End If
                objHTTPHelper.sendThread()
                Return ""
            End If
            strResponse = objHTTPHelper.send()
        Catch objException As Exception
            Dim strTempMessage As String = UCase(objException.Message)
            If strTempMessage.IndexOf("CONNECTION WAS CLOSED") > -1 Then
                strResponse = "1|Connection with Server broken|" & "0"
            Else
                strResponse = "1|" & objException.Message & "|" & "0"
            End If
        End Try
        Return strResponse
    End Function

    ''' <summary>
    ''' Hashtable overload, which always sends synchronously. Each entry maps a name to a string
    ''' array whose element 0 holds the value. The thick-client and login-key entries are added to
    ''' the caller's own table, so a table already holding either key makes Hashtable.Add throw
    ''' before the Try. Reusing the same table for a second call throws for the same reason. The
    ''' module-wide gobjHTTPHelper is replaced on each call.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pobjParameters As Hashtable, Optional ByVal pblnSecure As Boolean = False) As String
        Dim strTempParameter(1) As String
        Dim strResponse As String
        Dim strTemp(1) As String
        If GetInputState() <> 0 Then
            Application.DoEvents()
        End If
        gobjHTTPHelper = New HTTPRequestHelper.HTTPHelper
        gobjHTTPHelper.Method = "Post"
        gobjHTTPHelper.TimeOut = gintHTTPTimeOut
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            gobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            gobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        ' Unlike the array overloads, credentials are set whenever a non-empty proxy user exists,
        ' whether or not a proxy server is configured.
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            gobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            gobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If

        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            gobjHTTPHelper.Protocol = "https://"
        Else
            gobjHTTPHelper.Protocol = "http://"
        End If

        gobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        gobjHTTPHelper.Servlet = pstrServlet
        'Logging in.
        strTempParameter(0) = gobjUtilityConnParameters.ThickClientValue
        ' strTempParameter was declared with upper bound 1, giving two elements; only element 0
        ' carries the thick-client value.
        pobjParameters.Add(gobjUtilityConnParameters.ThickClientParameter, strTempParameter)
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            strTemp(0) = ""
        Else
            strTemp(0) = gobjUtilityConnParameters.LoginKeyValue
        End If
        'Compression flag for the request.
        gobjHTTPHelper.CompressData = gblnHTTPCompressed

        pobjParameters.Add(gobjUtilityConnParameters.LoginKeyName, strTemp)
        gobjHTTPHelper.setValues(pobjParameters)
        Try
            strResponse = gobjHTTPHelper.send()
        Catch objException As Exception
            Dim strTempMessage As String = UCase(objException.Message)
            If strTempMessage.IndexOf("CONNECTION WAS CLOSED") > -1 Then
                strResponse = "1|Connection with Server broken|0"
            Else
                strResponse = "1|" & objException.Message & "|"
            End If
        End Try
        Return strResponse
    End Function

    ''' <summary>
    ''' Relays one text message through the broadcast servlet using the object from
    ''' GetNewDataForStocksObject instead of a local HTTPHelper. Blank or whitespace-only messages
    ''' are dropped, and the reply is discarded. The parameters are MODE=PROXY, a count of "1" and
    ''' MESSAGE0 holding the text, followed by the login key and thick-client pairs, which are
    ''' appended here rather than written into reserved slots.
    ''' </summary>
    Public Sub SendMSGOverHTTP(ByVal pstrMessage As String)
        Dim objDataForStocks As GetDataForStocks
        Dim lalParams As New ArrayList
        Dim lalValues As New ArrayList
        If pstrMessage.Trim.Length > 0 Then
            objDataForStocks = GetNewDataForStocksObject()
            lalParams.Add(MODE_STRING)
            lalValues.Add(PROXY_STRING)
            lalParams.Add(MESSAGECOUNT_STRING)
            lalValues.Add("1")
            ' The name is "MESSAGE" plus index 0, matching the count of 1 sent just above.
            lalParams.Add("MESSAGE" & "0")
            lalValues.Add(pstrMessage)
            lalParams.Add(gobjUtilityConnParameters.LoginKeyName)
            lalValues.Add(gobjUtilityConnParameters.LoginKeyValue)
            lalParams.Add(gobjUtilityConnParameters.ThickClientParameter)
            lalValues.Add(gobjUtilityConnParameters.ThickClientValue)
            objDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(lalParams.ToArray(GetType(String)), String()), CType(lalValues.ToArray(GetType(String)), String()), False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same broadcast-servlet relay as SendMSGOverHTTP, built on its own HTTPHelper and also
    ''' carrying the user id. With a delegate, the reply comes through the response-completed event
    ''' from a send thread. Without one, the send is synchronous and its reply is dropped. Errors
    ''' only reach debug output, so callers get no failure signal.
    ''' </summary>
    Public Sub SendCallBackMessageOverHTTP(ByVal lobjHTTPResponseDelegate As System.Delegate, ByVal pstrMessages As String, Optional ByVal pblnSecure As Boolean = False)
        Dim objHTTPHelper As HTTPRequestHelper.HTTPHelper
        Dim lalParams As ArrayList
        Dim lalValues As ArrayList
        Dim strResponse As String
        Dim strTempParameter As String
        Dim strTemp As String
        Dim strThickClient As String = "Y"
        lalParams = New ArrayList
        lalValues = New ArrayList
        Dim intMessageCount As Integer = 0
        If GetInputState() <> 0 Then
            Application.DoEvents()
        End If
        objHTTPHelper = New HTTPRequestHelper.HTTPHelper
        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If pblnSecure OrElse gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If
        objHTTPHelper.Method = "Post"

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        objHTTPHelper.CompressData = gblnHTTPCompressed
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If
        'Logging in.
        strThickClient = gobjUtilityConnParameters.ThickClientValue
        ' Despite its name, strResponse here holds the login key value to send, not a reply; a
        ' missing key becomes "".
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            strResponse = ""
        Else
            strResponse = gobjUtilityConnParameters.LoginKeyValue
        End If
        lalParams.Add(Constants.UserBean.f_Id)
        lalValues.Add(CStr(gobjUtilityConnParameters.UserId))

        lalParams.Add(MODE_STRING)
        lalValues.Add(PROXY_STRING)
        ' intMessageCount is still 0 when the name is built, so the single message goes out as
        ' MESSAGE_STRING followed by "0".
        lalParams.Add(MESSAGE_STRING & CStr(intMessageCount)) : lalValues.Add(pstrMessages)

        ' Incremented after naming, so the count sent is 1, one more than the last message index.
        intMessageCount += 1
        lalParams.Add(MESSAGECOUNT_STRING) : lalValues.Add(intMessageCount.ToString)

        lalParams.Add(gobjUtilityConnParameters.LoginKeyName) : lalValues.Add(strResponse)
        lalParams.Add(gobjUtilityConnParameters.ThickClientParameter) : lalValues.Add(gobjUtilityConnParameters.ThickClientValue)
        ' Names and values were added pairwise, so index i of one array matches index i of the
        ' other when the helper pairs them.
        objHTTPHelper.setValues(lalParams.ToArray(GetType(String)), lalValues.ToArray(GetType(String)))
        Try
            If Not lobjHTTPResponseDelegate Is Nothing Then
                AddHandler objHTTPHelper.OnHTTPResponseCompleted, lobjHTTPResponseDelegate
                objHTTPHelper.sendThread()
            Else
                objHTTPHelper.send()
            End If
        Catch objException As Exception
            System.Diagnostics.Debug.WriteLine("Error while sending Message Over Http." & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the reconnect request. It starts with a CONNECT message, followed by one message per
    ''' visible window of each kind, numbered MESSAGE0, MESSAGE1 and so on in a fixed order. The
    ''' request goes out on the caller's helper, which is configured in place and sent on a thread.
    ''' The reply is not read here; only an exception message is reflected in the returned string.
    ''' </summary>
    Public Function SendAllMessagesOverHTTP(ByRef pobjHTTPHelper As HTTPRequestHelper.HTTPHelper, Optional ByVal pblnSecure As Boolean = False) As String
        Dim strResponse As String
        Dim strTemp As String
        Dim strThickClient As String = "Y"
        Dim lstrMessage As String
        Dim lalParams As New ArrayList
        Dim lalValues As New ArrayList

        Dim intMessageCount As Integer = 0

        If GetInputState() <> 0 Then
            Application.DoEvents()
        End If
        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Method = "Post"

        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If
        'Logging in.
        strThickClient = gobjUtilityConnParameters.ThickClientValue
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            strTemp = ""
        Else
            strTemp = gobjUtilityConnParameters.LoginKeyValue
        End If
        lalParams.Add(Constants.UserBean.f_Id)
        lalValues.Add(CStr(gobjUtilityConnParameters.UserId))

        lalParams.Add(MODE_STRING)
        ' Here the mode is "CONNECT" rather than PROXY_STRING.
        lalValues.Add("CONNECT")
        lalParams.Add(MESSAGE_STRING & "0")
        lalValues.Add(GetConnectMessage)
        ' MESSAGE0 is taken by the connect message, so window messages are numbered from 1.
        intMessageCount = 1


        ' Sections are added in this order: multi-leg market watches, market-by-price popups,
        ' concise index strings from the main form, index forms, auction watches, net-position
        ' popups (only when gblnRefreshMTM is set), and finally the MTM message. Each loop writes
        ' at the current count and then advances it.
        Dim lstrOpenMWMsgString() As String = GetOpenMWMessage()
        For Each lstrMessage In lstrOpenMWMsgString
            lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
            lalValues.Add(lstrMessage)
            intMessageCount += 1
        Next
        Dim lstrOpenMBPMsgString() As String = GetOpenMBPMessage()
        For Each lstrMessage In lstrOpenMBPMsgString
            lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
            lalValues.Add(lstrMessage)
            intMessageCount += 1
        Next
        Dim lstrOpenIndicesMsgString() As String = gfrmMDIMain.GetConcizeIndexMessageString(True)
        For Each lstrMessage In lstrOpenIndicesMsgString
            lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
            lalValues.Add(lstrMessage)
            intMessageCount += 1
        Next
        Dim lstrIndexMessages() As String = GetOpenIndexFormMessage()
        For Each lstrMessage In lstrIndexMessages
            lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
            lalValues.Add(lstrMessage)
            intMessageCount += 1
        Next
        Dim lstrAuctionMessages() As String = GetOpenAuctionMessage()
        For Each lstrMessage In lstrAuctionMessages
            lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
            lalValues.Add(lstrMessage)
            intMessageCount += 1
        Next
        If gblnRefreshMTM Then
            Dim lstrOpenMBPMsgString_fromNetPos As String() = GetOpenMBPMsgFromNetposition()
            For Each lstrMessage In lstrOpenMBPMsgString_fromNetPos
                lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
                lalValues.Add(lstrMessage)
                intMessageCount += 1
            Next
        End If
        ' The MTM slot is always added and counted, even when GetOpenMTMMsg yields Nothing because
        ' its form is closed or hidden.
        lalParams.Add(MESSAGE_STRING & CStr(intMessageCount))
        lalValues.Add(GetOpenMTMMsg)

        ' Worked example: two market watches, one MBP popup, no other windows and gblnRefreshMTM
        ' off give MESSAGE0 connect, MESSAGE1 and MESSAGE2 for the watches, MESSAGE3 for MBP,
        ' MESSAGE4 for MTM, and a count of 5.
        intMessageCount += 1
        lalParams.Add(MESSAGECOUNT_STRING) : lalValues.Add(intMessageCount.ToString)
        lalParams.Add(gobjUtilityConnParameters.LoginKeyName) : lalValues.Add(strTemp)
        lalParams.Add(gobjUtilityConnParameters.ThickClientParameter) : lalValues.Add(gobjUtilityConnParameters.ThickClientValue)
        pobjHTTPHelper.setValues(lalParams.ToArray(GetType(String)), lalValues.ToArray(GetType(String)))
        Try
            pobjHTTPHelper.sendThread()
        Catch objException As Exception
            strResponse = "1|" & objException.Message & "|"
        End Try
        Return strResponse
    End Function

    ''' <summary>
    ''' Builds a pipe-delimited connect record: "CONNECT", the user id from gobjUtilityLoginDetails,
    ''' the login key, then the fixed fields "TCP", "N", two empty fields and "Y", ending with a
    ''' separator. The user id comes from the login details here, while the request parameters use
    ''' gobjUtilityConnParameters.UserId.
    ''' </summary>
    Public Function GetConnectMessage() As String
        Dim lstrConnectMessage As New System.Text.StringBuilder
        lstrConnectMessage.Append("CONNECT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & "TCP|" & "N|||" & "Y|")
        Return lstrConnectMessage.ToString
    End Function


    ''' <summary>
    ''' Collects one message per visible multi-leg market watch among the MDI children. The type
    ''' test is an exact match, so subclasses of frmMultiLegMW are not picked up. Each message is
    ''' OPEN, the user id, the login key, the market watch id and the window's securities, joined by
    ''' StockConstants.COLUMNSEPARATOR.
    ''' </summary>
    Public Function GetOpenMWMessage() As String()
        Dim objForm As cmpForm
        Dim objMW As frmMultiLegMW
        Dim lstrSBMWMessage As System.Text.StringBuilder
        Dim ladlMsgArr As ArrayList
        Try
            ladlMsgArr = New ArrayList
            For Each objForm In gfrmMDIMain.MdiChildren
                If objForm.GetType() Is GetType(frmMultiLegMW) AndAlso objForm.Visible Then
                    objMW = CType(objForm, frmMultiLegMW)
                    lstrSBMWMessage = New System.Text.StringBuilder
                    lstrSBMWMessage.Append("OPEN").Append(StockConstants.COLUMNSEPARATOR).Append(gobjUtilityConnParameters.UserId).Append(StockConstants.COLUMNSEPARATOR).Append(gobjUtilityConnParameters.LoginKeyValue).Append(StockConstants.COLUMNSEPARATOR).Append(objMW.MarketWatchId).Append(StockConstants.COLUMNSEPARATOR).Append(objMW.GetAllSecurities())
                    ladlMsgArr.Add(lstrSBMWMessage.ToString)
                End If
            Next
            Return CType(ladlMsgArr.ToArray(GetType(String)), String())
        Catch
        End Try
    End Function


    ''' <summary>
    ''' Same collection pattern, but over the values of the popup-window collection rather than the
    ''' MDI children, picking visible frmMarketByPrice windows; a null or empty collection gives an
    ''' empty array.
    ''' </summary>
    Public Function GetOpenMBPMessage() As String()
        Dim objForm As cmpForm
        Dim ladlMsgArr As New ArrayList
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each objForm In gfrmPopupWinColl.Values
                If objForm.GetType() Is GetType(frmMarketByPrice) AndAlso objForm.Visible Then
                    Dim objMBP As frmMarketByPrice
                    objMBP = CType(objForm, frmMarketByPrice)
                    ladlMsgArr.Add(objMBP.GetMessageString(True, ""))
                End If
            Next
        End If
        Return CType(ladlMsgArr.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Same as GetOpenMBPMessage but for visible net-position popups; SendAllMessagesOverHTTP calls
    ''' it only when gblnRefreshMTM is set.
    ''' </summary>
    Public Function GetOpenMBPMsgFromNetposition() As String()
        Dim objForm As cmpForm
        Dim ladlMsgArr As New ArrayList
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each objForm In gfrmPopupWinColl.Values
                If objForm.GetType() Is GetType(frmListNetPosition) AndAlso objForm.Visible Then
                    Dim objMBP As frmListNetPosition
                    objMBP = CType(objForm, frmListNetPosition)
                    ladlMsgArr.Add(objMBP.GetMessageString())
                End If
            Next
        End If
        Return CType(ladlMsgArr.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Returns the online MTM form's open message when that form exists and is visible; otherwise
    ''' the function ends without a Return and yields Nothing.
    ''' </summary>
    Public Function GetOpenMTMMsg() As String
        If Not gfrmOnlineMTMPL Is Nothing AndAlso gfrmOnlineMTMPL.Visible Then
            Return gfrmOnlineMTMPL.GetOpenMessage
        End If
    End Function

    ''''this is for index Market watch form
    Public Function GetOpenIndicesMessage() As String()
        ' Walks the MDI children for visible frmIndices windows; the body matches
        ' GetOpenIndexFormMessage line for line, so both return the same strings.
        Dim objForm As cmpForm
        Dim ladlMsgArr As New ArrayList
        Dim objMBP As frmIndices
        For Each objForm In gfrmMDIMain.MdiChildren
            If objForm.GetType() Is GetType(frmIndices) AndAlso objForm.Visible Then
                objMBP = CType(objForm, frmIndices)
                ladlMsgArr.Add(objMBP.GetMessageString(True))
            End If
        Next
        Return CType(ladlMsgArr.ToArray(GetType(String)), String())
    End Function
    ''''this is for index form
    Public Function GetOpenIndexFormMessage() As String()
        ' Supplies the index-form section of SendAllMessagesOverHTTP: one GetMessageString(True)
        ' result per visible frmIndices MDI child, in MDI child order.
        Dim objForm As cmpForm
        Dim ladlMsgArr As New ArrayList
        Dim objMBP As frmIndices
        For Each objForm In gfrmMDIMain.MdiChildren
            If objForm.GetType() Is GetType(frmIndices) AndAlso objForm.Visible Then
                objMBP = CType(objForm, frmIndices)
                ladlMsgArr.Add(objMBP.GetMessageString(True))
            End If
        Next
        Return CType(ladlMsgArr.ToArray(GetType(String)), String())
    End Function
    ''' <summary>
    ''' Adds one entry per visible auction market watch child. The string comes from
    ''' GetMessageString(True) called through the frmNORVEVOAuctionMarketWatch type rather than
    ''' through the cast instance.
    ''' </summary>
    Public Function GetOpenAuctionMessage() As String()
        Dim ladlMsgArr As New ArrayList
        Dim objForm As cmpForm
        Dim objAuctionMB As frmNORVEVOAuctionMarketWatch
        For Each objForm In gfrmMDIMain.MdiChildren
            If objForm.GetType() Is GetType(frmNORVEVOAuctionMarketWatch) AndAlso objForm.Visible Then
                objAuctionMB = CType(objForm, frmNORVEVOAuctionMarketWatch)
                ladlMsgArr.Add(frmNORVEVOAuctionMarketWatch.GetMessageString(True))
            End If
        Next
        Return CType(ladlMsgArr.ToArray(GetType(String)), String())
    End Function
    ''' <summary>
    ''' Fetches the object through GetDataForStocks.GetInstance and initialises it on every call
    ''' with the connection parameters and the secure-servlet list. Nothing is passed for the list
    ''' when the script utility or its list is absent.
    ''' </summary>
    Public Function GetNewDataForStocksObject() As GetDataForStocks
        Try
            Dim objDataForStocks As GetDataForStocks
            objDataForStocks = GetDataForStocks.GetInstance
            If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.SecureServlets Is Nothing Then
                objDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
            Else
                objDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, gobjUtilityScript.SecureServlets)
            End If
            Return objDataForStocks
        Catch objException As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the script utility and its secure list exist and the lookup reports
    ''' the servlet as listed. An exception from the lookup counts as not secure, so the request
    ''' uses http unless gblnSecureConnection is on.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            If Not gobjUtilityScript Is Nothing AndAlso Not gobjUtilityScript.SecureServlets Is Nothing Then
                IsServletInSecureList = gobjUtilityScript.IsServletInSecureList(pstrServlet)
            Else
                IsServletInSecureList = False
            End If
        Catch objException As Exception
            IsServletInSecureList = False
        End Try
    End Function


#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Loads the default exchange's expiry dates into the search control, only when that exchange's
    ''' id is valid; the second argument to FetchScriptExpiryDates is an empty string. Failures go
    ''' to debug output and leave the control's dates unchanged.
    ''' </summary>
    Public Sub FillSearchControlDefaults(ByVal pobjSearchControl As SearchControl.SearchControl)
        Try
            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then
                pobjSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
            End If

        Catch objException As Exception
            System.Diagnostics.Debug.WriteLine("Error in FillSearchControlDefaults : " & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the database server for the current date. CONVERT style 109 gives month, day, year and
    ''' time, and varchar(11) keeps only the first 11 characters: the month, day and year. The
    ''' SyncLock stops other threads from using the shared connection while the command runs. Any
    ''' failure returns "".
    ''' </summary>
    Public Function getformattedDate() As String
        Dim sqlcmd As SqlClient.SqlCommand
        Dim formattedDate As String = ""
        SyncLock gobjTransactionConn
            Try
                sqlcmd = gobjTransactionConn.CreateCommand
                sqlcmd.CommandText = "select convert(varchar(11),getdate(),109)"
                formattedDate = CStr(sqlcmd.ExecuteScalar())
                sqlcmd.Dispose()
            Catch ex As Exception
            End Try
            Return formattedDate
        End SyncLock
    End Function

    ''' <summary>
    ''' Validates the contract described by the selector, reading exchange and market from the
    ''' selector itself rather than from pintExchangeId and pintMarketId. Before ValidateScript
    ''' runs, the displayed strike is turned into the actual strike and the expiry into the long
    ''' form the script utility takes.
    ''' </summary>
    Public Function ValidateContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        Dim lstrStrikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice)
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, CStr(pobjContractSelector.MarketId)), lstrStrikePrice, pobjContractSelector.OptionType, pobjContractSelector.Symbol, Nothing)
    End Function

    ''' <summary>
    ''' Looks up the matching contract and casts it to Utilities.Contract. The expiry conversion
    ''' uses pintExchangeId, while GetScript uses the selector's ExchangeId.
    ''' </summary>
    Public Function GetContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer) As Utilities.Contract
        Dim lstrStrikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice)
        Return CType(gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, CStr(pobjContractSelector.MarketId)), lstrStrikePrice, pobjContractSelector.OptionType), Utilities.Contract)
    End Function

    ''' <summary>
    ''' Joins the positive values of the array with commas, skipping zeros and negatives. Example:
    ''' {5, 0, 7, -2} gives "5,7". Nothing, an empty array, or an array with no positive value gives
    ''' "".
    ''' </summary>
    Public Function GetString(ByVal plngArray() As Long) As String
        Dim lintIndex As Integer
        Dim lsbBuffer As System.Text.StringBuilder
        lsbBuffer = New System.Text.StringBuilder
        lsbBuffer.Append("")
        If plngArray Is Nothing OrElse plngArray.Length = 0 Then
            Return ""
        Else
            For lintIndex = 0 To plngArray.Length - 1
                If plngArray(lintIndex) > 0 Then
                    lsbBuffer.Append(plngArray(lintIndex))
                    lsbBuffer.Append(",")
                End If
            Next
            ' Appending "" left the buffer empty, so a non-zero length means at least one value
            ' was written and there is a trailing comma to remove.
            If lsbBuffer.Length > 0 Then
                lsbBuffer.Remove(lsbBuffer.Length - 1, 1)
                Return lsbBuffer.ToString
            Else
                Return lsbBuffer.ToString
            End If
        End If
    End Function
#End Region


End Module
