' Shows a price chart for one instrument, either in the embedded browser or in an external
' Internet Explorer window when the OpenReportsInBrowser setting is on. A key of the form
' "token^exchange^market" is split into three ids, and setting it also rebuilds the window title.
' On the first Activated event the form builds the chart URL from the instrument's symbol and
' navigates to it. The first NavigateComplete2 event then sends OPEN (at most once per process)
' and ADD for the key over the shared socket. Changing the script re-keys the form in gobjCharts
' and sends REMOVE for the old key and ADD for the new one; closing the form sends REMOVE.
Imports SocketConnection
Imports mshtml
Imports System.Configuration
Imports GUI
Imports System.ComponentModel

Public Class frmChart

#Region "Declarations..."


    ''' <summary>
    ''' Captured on the first NavigateComplete2 and read by OpenMarketWatch; it stays Nothing until
    ''' that event fires.
    ''' </summary>
    Private mobjHTMLDocument2 As IHTMLDocument2
    ''' <summary>
    ''' Appended to the current server host, with the scrip query string after it, to form the chart
    ''' URL.
    ''' </summary>
    Private FILE_CHART_HTML As String = "/jsp/newmw/chartsexe.html"
    ''' <summary>
    ''' Expected layout is "token^exchange^market"; GetToken, GetExchangeId and GetMarketId read
    ''' parts 0, 1 and 2.
    ''' </summary>
    Private mstrKey As String = ""
    Private mintToken As Integer
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    ''' <summary>
    ''' Overwritten with the full chart URL on first activation, replacing anything set earlier
    ''' through QueryString.
    ''' </summary>
    Private mstrQueryString As String = ""
    ''' <summary>
    ''' Ensures navigation happens only on the first Activated event; later activations, such as
    ''' refocusing the form, skip it.
    ''' </summary>
    Private mblnActivatedOnce As Boolean
    ''' <summary>
    ''' Shared by every chart form in the process, so once any instance sends OPEN, none of the
    ''' others does.
    ''' </summary>
    Private Shared mblnFirstTime As Boolean = True
    ''' <summary>
    ''' One flag for all chart forms; it is set only through InitializationComplete and gates
    ''' SetBroadcastMessage.
    ''' </summary>
    Private Shared mblnNavigationComplete As Boolean
    Public Shared dwCookie2 As Integer

    ''' <summary>
    ''' Read from configuration in Load; when True the chart opens in an external IE process and
    ''' this form hides itself.
    ''' </summary>
    Private mblnOpenReportsInBrowser As Boolean

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties..."

    ''' <summary>
    ''' Property to set and get the script keys for the chart.
    ''' </summary>
    Public Property Key() As String
        Get
            Return mstrKey
        End Get
        Set(ByVal Value As String)
            ' Parsing goes through the shared helpers, e.g. "1234^1^2" gives token 1234, exchange
            ' 1 and market 2. A non-blank key with fewer than three parts makes the helpers throw
            ' an index error.
            mstrKey = Value
            If Not (mstrKey Is Nothing) AndAlso mstrKey.Trim.Length > 0 Then
                mintToken = CInt(GetToken(mstrKey))
                mintMarketId = CInt(GetMarketId(mstrKey))
                mintExchangeId = CInt(GetExchangeId(mstrKey))
            Else
                ' Zeros make SetTitle clear the title, because it needs all three ids to be above
                ' zero.
                mintToken = 0
                mintMarketId = 0
                mintExchangeId = 0
            End If
            Me.SetTitle()
        End Set
    End Property

    ''' <summary>
    ''' Unlike Key, the Token, Exchange and Market setters change only their field; the title and
    ''' Key are left as they were.
    ''' </summary>
    Public Property Token() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value

        End Set
    End Property

    Public Property Exchange() As Integer
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            mintExchangeId = Value

        End Set
    End Property

    Public Property Market() As Integer
        Get
            Return mintMarketId
        End Get
        Set(ByVal Value As Integer)
            mintMarketId = Value

        End Set
    End Property

    Public Property QueryString() As String
        Get
            Return mstrQueryString
        End Get
        Set(ByVal Value As String)
            mstrQueryString = Value

        End Set
    End Property


    ''' <summary>
    ''' Property to set and get whether the browser has started
    ''' first navigation
    ''' </summary>
    Public Property InitializationComplete() As Boolean
        Get
            ' Reads and writes the shared flag, so setting it on one chart form affects every open
            ' chart form.
            Return mblnNavigationComplete
        End Get
        Set(ByVal Value As Boolean)
            mblnNavigationComplete = Value

        End Set
    End Property

#End Region

#Region "Event handlers..."

    Private Sub frmChart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Runs on every activation, not only the first, so in external-browser mode the form is
        ' hidden each time it gains focus.
        If mblnOpenReportsInBrowser Then Me.Hide()

        Try
            If (Not mblnActivatedOnce) Then
                ' Navigate to the web page
                Dim objNullValue As Object = System.Reflection.Missing.Value

                Dim objUtilScript As Utilities.IScript
                ' Equity lookups pass exchange 0, while derivative and commodity lookups pass the
                ' real exchange id. Any other market leaves objUtilScript Nothing, so the symbol
                ' is empty.
                If (mintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE)) Then
                    objUtilScript = modMDI.gobjUtilityScript.GetScript(0, mintToken, mintMarketId)
                ElseIf (mintMarketId = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) _
                        OrElse mintMarketId = CDbl(Constants.General.MKT_COMMODITIES_VALUE)) Then
                    objUtilScript = modMDI.gobjUtilityScript.GetScript(mintExchangeId, mintToken, mintMarketId)

                End If


                Dim strSymbol As String
                If Not objUtilScript Is Nothing Then
                    strSymbol = objUtilScript.Symbol
                End If
                'Constructing parameters for JSP...
                Dim strScripData As String
                If mintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                    ' Equity data ends in the literal EQ. Other markets end in an empty field
                    ' followed by the token, e.g. exchange 1, market m, symbol ABC, token 4567
                    ' gives "1|m|ABC||4567".
                    strScripData = CStr(mintExchangeId) & "|" & mintMarketId & "|" & strSymbol & "|EQ"
                Else
                    strScripData = CStr(mintExchangeId) & "|" & mintMarketId & "|" & strSymbol & "||" & mintToken
                End If
                Dim mstrQueryString2 As String
                mstrQueryString2 = "?" & strScripData

                mstrQueryString = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "" & FILE_CHART_HTML & mstrQueryString2

                If Not mblnOpenReportsInBrowser Then

                    ' Missing.Value fills the optional Navigate2 arguments. An IEEvents object is
                    ' built for the browser and URL, and this form is handed to it.
                    ctlWebBrowser.Navigate2(mstrQueryString, objNullValue, objNullValue, objNullValue, objNullValue)
                    Dim objIEEventHandler As New IEEvents(ctlWebBrowser, mstrQueryString)
                    objIEEventHandler.lobjCallingForm = Me
                Else
                    ' Launches the IE executable at a fixed path with the URL as its argument. The
                    ' embedded browser is never navigated, so this form's NavigateComplete2
                    ' handler, and with it OPEN and ADD, does not run.
                    Call Microsoft.VisualBasic.Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE " & mstrQueryString, AppWinStyle.MaximizedFocus)
                End If

                ' Set only after navigation or launch succeeds; if anything above throws, the next
                ' activation tries again.
                mblnActivatedOnce = True

            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in frmChart_Load() : " & ex.Message)
        End Try


    End Sub

    Private Sub ctlWebBrowser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles ctlWebBrowser.NavigateComplete2

        ' Unhooks itself first, so OPEN and ADD go out only for the first NavigateComplete2, even
        ' if the page raises more of these events.
        RemoveHandler ctlWebBrowser.NavigateComplete2, AddressOf Me.ctlWebBrowser_NavigateComplete2
        Try
            mobjHTMLDocument2 = CType(ctlWebBrowser.Document, IHTMLDocument2)
            ' OPEN is sent before ADD.
            Me.SendOpenMarketWatchMsg()
            Me.SendAddScriptMsg(Me.Key)

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in ctlBrowser_NavigateComplete2() : " & ex.Message)
        End Try

    End Sub

    Private Sub frmChart_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.RemoveFormFromHash()
    End Sub

#End Region

#Region "Private methods..."

    ''' <summary>
    ''' The title is built only when all three ids are positive. If the script lookup returns
    ''' Nothing, the builder stays empty and the title becomes "". Derivative strikes are divided by
    ''' 100, e.g. 250000 shows as 2500. Commodity strikes are appended raw, with no space before the
    ''' option type. A failed cast or lookup clears the title through the Catch.
    ''' </summary>
    Private Sub SetTitle()
        If mintExchangeId > 0 AndAlso mintMarketId > 0 AndAlso mintToken > 0 Then
            Dim objContract As Utilities.Contract
            Dim objSecurity As Utilities.Security

            Dim strTitle As New System.Text.StringBuilder

            Try
                If mintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                    objSecurity = CType(modMDI.gobjUtilityScript.GetScript(mintExchangeId, CLng(mintToken), CType(Constants.General.MKT_EQUITY_VALUE, Integer)), Utilities.Security)

                    If Not objSecurity Is Nothing Then
                        strTitle.Append(" ")
                        strTitle.Append(modMDI.gobjUtilityEMS.GetExchangeString(mintExchangeId))
                        strTitle.Append(" ")
                        strTitle.Append(objSecurity.Symbol & " " & objSecurity.Series & " (" & CStr(objSecurity.BSEToken) & ")")
                    End If

                ElseIf mintMarketId = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                    objContract = CType(modMDI.gobjUtilityScript.GetScript(mintExchangeId, CLng(mintToken), CType(Constants.General.MKT_DERIVATIVE_VALUE, Integer)), Utilities.Contract)

                    If Not objContract Is Nothing Then
                        strTitle.Append(objContract.InstrumentName & " ")
                        strTitle.Append(objContract.Symbol & " ")
                        strTitle.Append(objContract.DisplayExpiryDate & " ")
                        If objContract.StrikePrice > 0 Then
                            strTitle.Append(CDbl(objContract.StrikePrice / 100).ToString & " ")
                        End If
                        strTitle.Append(objContract.OptionType)
                    End If
                ElseIf mintMarketId = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then
                    objContract = CType(modMDI.gobjUtilityScript.GetScript(mintExchangeId, CLng(mintToken), CType(Constants.General.MKT_COMMODITIES_VALUE, Integer)), Utilities.Contract)

                    If Not objContract Is Nothing Then
                        strTitle.Append(objContract.InstrumentName & " ")
                        strTitle.Append(objContract.Symbol & " ")
                        strTitle.Append(objContract.DisplayExpiryDate & " ")
                        strTitle.Append(objContract.StrikePrice)
                        strTitle.Append(objContract.OptionType)
                    End If
                End If

                Text = strTitle.ToString.Replace("&", "&&")

            Catch ex As Exception
                Text = ""

            End Try
        Else
            Text = ""
        End If
    End Sub

    Private Sub OpenMarketWatch()

        Try
            Dim objHTMLWindow As IHTMLWindow2 = mobjHTMLDocument2.parentWindow

            Dim strCommand As String
            Dim strData As String
            Dim strCommandScript As String

            strData = CStr(mintExchangeId) & "^" & CStr(mintMarketId) & "^" & CStr(mintToken)

            strCommand = "'http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "" & "?" + strData & "'"

            strCommandScript = "setServer(" + strCommand + ")"
            objHTMLWindow.execScript(strCommandScript, "JScript")

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in OpenMarketWatch() : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The keys are compared trimmed and upper-cased, so a change only in case or spacing does
    ''' nothing. Key is set first so the title and ids update, then the hash is re-keyed, then the
    ''' server subscription is switched.
    ''' </summary>
    Public Sub NotifyScriptChange(ByVal pstrNewKey As String)
        Dim strOldKey As String = ""

        ' get the script from this form
        strOldKey = Me.Key

        If strOldKey.Trim.ToUpper <> pstrNewKey.Trim.ToUpper Then
            Me.Key = pstrNewKey

            ''update the script in the hash 
            Me.UpdateHashOnKeyChange(strOldKey.Trim, pstrNewKey.Trim)

            ' Now switch the chart from the old script to the new one
            Me.OpenChart(strOldKey, Me.Key)
        End If


    End Sub
    ''' <summary>
    ''' A blank old key skips REMOVE and a blank new key skips ADD, so either side of the switch can
    ''' be empty.
    ''' </summary>
    Private Sub OpenChart(ByVal pstrOldKey As String, ByVal pstrNewKey As String)

        Try
            If Not pstrOldKey Is Nothing AndAlso pstrOldKey.Trim.Length > 0 Then
                Me.SendRemoveScriptMsg(pstrOldKey)
            End If

            If Not pstrNewKey Is Nothing AndAlso pstrNewKey.Trim.Length > 0 Then
                Me.SendAddScriptMsg(pstrNewKey)
            End If

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in OpenChart() : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The document is read fresh from the browser on each call instead of using mobjHTMLDocument2.
    ''' Nothing runs until the shared flag is set, and a space is added after the message inside the
    ''' addMsg string.
    ''' </summary>
    Public Sub SetBroadcastMessage(ByVal pstrBroadcastMsg As String)
        Dim objHTMLDocument2 As IHTMLDocument2
        Dim objHTMLWindow As IHTMLWindow2
        Try

            If mblnNavigationComplete Then

                objHTMLDocument2 = CType(ctlWebBrowser.Document, IHTMLDocument2)
                objHTMLWindow = objHTMLDocument2.parentWindow

                objHTMLWindow.execScript("addMsg('" & EscapeScriptString(pstrBroadcastMsg) & " ');", "JavaScript")

            End If

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in SetBroadcastMessage() : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Backslashes are doubled first so the escapes added later are not doubled again; e.g. O'Brien
    ''' becomes O\'Brien inside the single-quoted script literal. Nothing gives "".
    ''' </summary>
    Private Shared Function EscapeScriptString(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return ""
        Return pstrValue.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    ''' <summary>
    ''' gobjCharts is keyed by the trimmed Key. Any form already stored under the new key is removed
    ''' only when the old key was found. A displaced form is not closed; it is just no longer
    ''' tracked.
    ''' </summary>
    Private Sub UpdateHashOnKeyChange(ByVal pstrOldKey As String, ByVal pstrNewKey As String)
        ' remove the ChartForm from the Hash
        ' add the ChartForm with the NewKey

        Dim lobjDetForm As frmChart = CType(gobjCharts.Item(pstrOldKey.Trim), frmChart)
        If Not lobjDetForm Is Nothing Then
            gobjCharts.Remove(pstrOldKey.Trim)
            lobjDetForm = Nothing

            lobjDetForm = CType(gobjCharts.Item(pstrNewKey.Trim), frmChart)
            If Not lobjDetForm Is Nothing Then
                gobjCharts.Remove(pstrNewKey.Trim)
            End If

        End If

        gobjCharts.Add(pstrNewKey.Trim, Me)

    End Sub

    Private Sub RemoveFormFromHash()
        ' REMOVE is sent only when this form was still tracked, so a form closed after a failed
        ' rekey sends nothing.
        If Not gobjCharts Is Nothing AndAlso gobjCharts.Contains(Me.Key.Trim) Then
            gobjCharts.Remove(Me.Key.Trim)
            SendRemoveScriptMsg(Me.Key.Trim)
        End If
    End Sub

    Private Sub SendOpenMarketWatchMsg()
        Dim lobjSocket As SocketHelper

        ' The gobjHBSocket socket is preferred and gobjReceiveSocket is the fallback; if both are
        ' Nothing, no message is sent.
        If Not gobjHBSocket Is Nothing Then
            lobjSocket = gobjHBSocket
        ElseIf Not gobjReceiveSocket Is Nothing Then
            lobjSocket = gobjReceiveSocket
        End If

        ' Only the first chart in the process to finish navigating while a socket is available sends
        ' OPEN. Charts opened later skip it.
        If mblnFirstTime AndAlso Not lobjSocket Is Nothing Then
            mblnFirstTime = False
            Dim strMessageCode As String
            ' Example for user 42: "OPEN|42|<login key>|0|", where the trailing field is empty.
            strMessageCode = "OPEN" & "|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & CStr(0) & "|"
            If Not lobjSocket Is Nothing Then
                lobjSocket.send(strMessageCode)
            End If
        End If


    End Sub

    Private Sub SendAddScriptMsg(ByVal pstrKey As String)
        Dim lobjSocket As SocketHelper

        If Not gobjHBSocket Is Nothing Then
            lobjSocket = gobjHBSocket
        ElseIf Not gobjReceiveSocket Is Nothing Then
            lobjSocket = gobjReceiveSocket
        End If

        Dim strMessageCode As String
        ' The script part keeps the key's order, token^exchange^market. The exchange passes
        ' through CInt, so "1234^01^2" is sent as "1234^1^2".
        strMessageCode = "ADD" & "|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & CStr(0) & "|" & GetToken(pstrKey) & "^" & GetExchangeId(pstrKey) & "^" & GetMarketId(pstrKey)

        If Not lobjSocket Is Nothing Then
            lobjSocket.send(strMessageCode)
        End If

    End Sub


    Private Sub SendRemoveScriptMsg(ByVal pstrKey As String)
        Dim lobjSocket As SocketHelper

        If Not gobjHBSocket Is Nothing Then
            lobjSocket = gobjHBSocket
        ElseIf Not gobjReceiveSocket Is Nothing Then
            lobjSocket = gobjReceiveSocket
        End If

        Dim strMessageCode As String
        ' Built the same way as ADD, so the server can match it to the earlier subscription.
        strMessageCode = "REMOVE" & "|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & CStr(0) & "|" & GetToken(pstrKey) & "^" & GetExchangeId(pstrKey) & "^" & GetMarketId(pstrKey)

        If Not lobjSocket Is Nothing Then
            lobjSocket.send(strMessageCode)
        End If

    End Sub

    ''' <summary>
    ''' Returns part 2 as text, or "" for a blank key. A Nothing key throws at Trim.
    ''' </summary>
    Public Shared Function GetMarketId(ByVal pstrKey As String) As String
        Dim lintMarketId As String = ""

        If pstrKey.Trim.Length > 0 Then
            Dim lstrArray() As String
            lstrArray = pstrKey.Split(CChar("^"))
            lintMarketId = lstrArray(2)
        End If

        Return lintMarketId
    End Function

    ''' <summary>
    ''' Returns part 0 as text, or "" for a blank key; the value is not checked to be numeric.
    ''' </summary>
    Public Shared Function GetToken(ByVal pstrKey As String) As String
        Dim lintToken As String = ""

        If pstrKey.Trim.Length > 0 Then
            Dim lstrArray() As String
            lstrArray = pstrKey.Split(CChar("^"))
            lintToken = lstrArray(0)
        End If

        Return lintToken
    End Function

    ''' <summary>
    ''' Unlike the other two getters, a blank key gives "-1", and a non-numeric exchange part throws
    ''' in CInt.
    ''' </summary>
    Public Shared Function GetExchangeId(ByVal pstrKey As String) As String
        Dim lintExchangeId As Integer = -1

        If pstrKey.Trim.Length > 0 Then
            Dim lstrArray() As String
            lstrArray = pstrKey.Split(CChar("^"))
            lintExchangeId = CInt(lstrArray(1))
        End If

        Return CStr(lintExchangeId)
    End Function

    ''' <summary>
    ''' Load runs before the first Activated event, so the setting is known before navigation. A
    ''' missing or invalid setting leaves it False, which means the embedded browser is used.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppsettingReader As New AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CBool(objAppsettingReader.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch ex As Exception
            Diagnostics.Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frm Chart", ex.Message)
        End Try

    End Sub

#End Region

End Class
