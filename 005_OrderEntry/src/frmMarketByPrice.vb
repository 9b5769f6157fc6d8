Imports Constants

''' <summary>
''' Market depth (F6): the five best bids and offers of the scrip chosen in the market watch, from
''' the "60" lines the server streams while an OPENMBP for the scrip is open. The token string
''' holds one entry per scrip, "market||token||exchange name", joined by "~" when the combined view
''' shows the scrip on two exchanges; each entry gets its own pane.
''' </summary>
Public Class frmMarketByPrice
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mlvwDepth = New ListView() {lvwDepth1, lvwDepth2}
        mlblScrip = New GUI.cmpLabel() {lblScrip1, lblScrip2}
        mlblDetails = New GUI.cmpLabel() {lblDetails1, lblDetails2}
        mpnlDepth = New GUI.cmpPanel() {pnlDepth1, pnlDepth2}
    End Sub

#End Region

#Region " Variables "
    Private Delegate Sub DataUpdate(ByVal pstrKey As String)

    ' Fields of the depth line (notes: 0..30 as in the quote, five bids from 31, five offers from 41)
    Private Const FLD_EXCHANGE As Integer = 2
    Private Const FLD_MARKET As Integer = 3
    Private Const FLD_TOKEN As Integer = 4
    Private Const FLD_VOLUME As Integer = 7
    Private Const FLD_LTP As Integer = 8
    Private Const FLD_CHANGE As Integer = 10
    Private Const FLD_CHANGE_PERCENT As Integer = 11
    Private Const FLD_LTQ As Integer = 12
    Private Const FLD_LTT As Integer = 13
    Private Const FLD_ATP As Integer = 14
    Private Const FLD_TOTAL_BUY_QTY As Integer = 17
    Private Const FLD_TOTAL_SELL_QTY As Integer = 20
    Private Const FLD_CLOSE As Integer = 21
    Private Const FLD_OPEN As Integer = 22
    Private Const FLD_HIGH As Integer = 23
    Private Const FLD_LOW As Integer = 24
    Private Const FLD_VALUE As Integer = 27
    Private Const FLD_FIRST_BID As Integer = 31
    Private Const FLD_FIRST_OFFER As Integer = 41
    Private Const DEPTH_LEVELS As Integer = 5

    Private Shared mblnShowConciseMBP As Boolean
    Private Shared mblnHideGridLines As Boolean
    Private Shared mintFocusOn As Integer

    Private mlvwDepth() As ListView
    Private mlblScrip() As GUI.cmpLabel
    Private mlblDetails() As GUI.cmpLabel
    Private mpnlDepth() As GUI.cmpPanel
    Private mstrTokenString As String = ""
    ' token^exchange id^market of each pane
    Private mstrKeys() As String = New String() {}
    ' last depth line of each key, split into fields
    Private mobjDepthHash As New Hashtable
#End Region

#Region " Properties "

    ''' <summary>
    ''' Concise view: the depth only, without the last-trade and day details.
    ''' </summary>
    Public Shared Property ShowConciseMBP() As Boolean
        Get
            Return mblnShowConciseMBP
        End Get
        Set(ByVal Value As Boolean)
            mblnShowConciseMBP = Value
        End Set
    End Property

    Public Shared Property HideGridLines() As Boolean
        Get
            Return mblnHideGridLines
        End Get
        Set(ByVal Value As Boolean)
            mblnHideGridLines = Value
        End Set
    End Property

    ''' <summary>
    ''' The pane (entry of the token string) last focused; an order key places the order for it.
    ''' </summary>
    Public Shared Property FocusOn() As Integer
        Get
            Return mintFocusOn
        End Get
        Set(ByVal Value As Integer)
            mintFocusOn = Value
        End Set
    End Property

    Public ReadOnly Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
    End Property

#End Region

#Region " Public Procedures "

    ''' <summary>
    ''' Shows the scrips of the token string and subscribes to their depth. The scrips shown before
    ''' are unsubscribed unless pblnRetainOldTokens; the same token string is subscribed again only
    ''' with pblnResendOpen.
    ''' </summary>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, ByVal pblnRetainOldTokens As Boolean, ByVal pblnResendOpen As Boolean, ByVal pblnFromMarketWatch As Boolean)
        If pstrTokenString Is Nothing Then pstrTokenString = ""
        If pstrTokenString = mstrTokenString AndAlso Not pblnResendOpen Then Exit Sub

        If Not pblnRetainOldTokens AndAlso mstrTokenString.Length > 0 AndAlso pstrTokenString <> mstrTokenString Then
            CloseMBPMessages(mstrTokenString, False)
        End If
        mstrTokenString = pstrTokenString
        mstrKeys = GetKeys(mstrTokenString)
        If mintFocusOn > mstrKeys.Length - 1 Then mintFocusOn = 0
        FillPanes()
        OpenMBPMessages(mstrTokenString, False)
    End Sub

    ''' <summary>
    ''' Sends OPENMBP for the token string; with pblnCurrentTokens or an empty string, for the scrips
    ''' shown (after a reconnect).
    ''' </summary>
    Public Sub OpenMBPMessages(ByVal pstrTokenString As String, ByVal pblnCurrentTokens As Boolean)
        If pblnCurrentTokens OrElse pstrTokenString Is Nothing OrElse pstrTokenString.Trim.Length = 0 Then pstrTokenString = mstrTokenString
        SendMessage(GetMessageString(True, pstrTokenString))
    End Sub

    ''' <summary>
    ''' Sends CLOSEMBP for the token string, leaving out the scrips that net position and the online
    ''' MTM window still need. With pblnClearTokens the window forgets its scrips as well.
    ''' </summary>
    Public Sub CloseMBPMessages(ByVal pstrTokenString As String, ByVal pblnClearTokens As Boolean)
        SendMessage(GetMessageString(False, pstrTokenString))
        If pblnClearTokens Then
            mstrTokenString = ""
            mstrKeys = New String() {}
        End If
    End Sub

    ''' <summary>
    ''' OPENMBP|user|login key|key~key~ (or CLOSEMBP) for the token string, the current one when it
    ''' is empty; "" when it names no scrip.
    ''' </summary>
    Public Function GetMessageString(ByVal pblnOpen As Boolean, ByVal pstrTokenString As String) As String
        If pstrTokenString Is Nothing OrElse pstrTokenString.Trim.Length = 0 Then pstrTokenString = mstrTokenString
        Dim lobjKeysInUse As ArrayList = Nothing
        If Not pblnOpen Then lobjKeysInUse = GetKeysInUseElsewhere()
        Dim lsbKeys As New System.Text.StringBuilder
        For Each lstrKey As String In GetKeys(pstrTokenString)
            If lobjKeysInUse Is Nothing OrElse Not lobjKeysInUse.Contains(lstrKey) Then
                lsbKeys.Append(lstrKey).Append("~")
            End If
        Next
        If lsbKeys.Length = 0 Then Return ""
        Dim lstrCommand As String = "CLOSEMBP"
        If pblnOpen Then lstrCommand = "OPENMBP"
        Return lstrCommand & "|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lsbKeys.ToString
    End Function

    ''' <summary>
    ''' The price an order of the given side would take from the depth: the best offer for a buy,
    ''' the best bid for a sell; "" while no depth has come for the scrip.
    ''' </summary>
    Public Function GetPrice(ByVal plngToken As Long, ByVal pstrExchange As String, ByVal pintMarket As Integer, ByVal pintBuySellIndicator As Integer) As String
        Dim lstrFields() As String = GetDepth(plngToken, pstrExchange, pintMarket)
        If lstrFields Is Nothing Then Return ""
        If CStr(pintBuySellIndicator) = General.BUY_VALUE Then
            Return Field(lstrFields, FLD_FIRST_OFFER + 1)
        Else
            Return Field(lstrFields, FLD_FIRST_BID + 1)
        End If
    End Function

    Public Function GetLTP(ByVal plngToken As Long, ByVal pstrExchange As String, ByVal pintMarket As Integer) As String
        Dim lstrFields() As String = GetDepth(plngToken, pstrExchange, pintMarket)
        If lstrFields Is Nothing OrElse Field(lstrFields, FLD_LTP).Length = 0 Then Return "0"
        Return Field(lstrFields, FLD_LTP)
    End Function

    ''' <summary>
    ''' Takes a depth line ("60|...") from the broadcast stream, on any thread.
    ''' </summary>
    Public Sub UpdateMarketByPrice(ByVal pstrBroadCastMsg As String)
        If pstrBroadCastMsg Is Nothing OrElse Not pstrBroadCastMsg.StartsWith(MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT & StockConstants.COLUMNSEPARATOR) Then Exit Sub
        Dim lstrFields() As String = pstrBroadCastMsg.Split("|"c)
        Dim lstrKey As String = Field(lstrFields, FLD_TOKEN) & "^" & Field(lstrFields, FLD_EXCHANGE) & "^" & Field(lstrFields, FLD_MARKET)
        SyncLock mobjDepthHash
            mobjDepthHash(lstrKey) = lstrFields
        End SyncLock
        If Array.IndexOf(mstrKeys, lstrKey) >= 0 AndAlso Me.IsHandleCreated AndAlso Not Me.IsDisposed Then
            Me.BeginInvoke(New DataUpdate(AddressOf ShowDepth), New Object() {lstrKey})
        End If
    End Sub

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' "market||token||exchange name~..." gives token^exchange id^market for each entry with a token.
    ''' </summary>
    Private Function GetKeys(ByVal pstrTokenString As String) As String()
        Dim lobjKeys As New ArrayList
        If Not pstrTokenString Is Nothing Then
            For Each lstrEntry As String In pstrTokenString.Split("~"c)
                Dim lstrParts() As String = lstrEntry.Split("|"c)
                If lstrParts.Length >= 5 AndAlso lstrParts(2).Trim.Length > 0 Then
                    lobjKeys.Add(lstrParts(2).Trim & "^" & ExchangeId(lstrParts(4)) & "^" & lstrParts(0).Trim)
                End If
            Next
        End If
        Return CType(lobjKeys.ToArray(GetType(String)), String())
    End Function

    Private Function ExchangeId(ByVal pstrExchange As String) As String
        If pstrExchange Is Nothing Then Return ""
        If IsNumeric(pstrExchange) Then Return pstrExchange.Trim
        Return gobjUtilityEMS.GetExchangeId(pstrExchange)
    End Function

    ''' <summary>
    ''' The scrips the visible net position window and the online MTM window subscribed.
    ''' </summary>
    Private Function GetKeysInUseElsewhere() As ArrayList
        Dim lobjKeys As New ArrayList
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
            Dim lfrmNetPosition As frmListNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
            If Not lfrmNetPosition Is Nothing AndAlso lfrmNetPosition.Visible AndAlso Not lfrmNetPosition.TokenColl Is Nothing Then
                lobjKeys.AddRange(lfrmNetPosition.TokenColl)
            End If
        End If
        If gblnOnlineMTMPL AndAlso Not gfrmOnlineMTMPL Is Nothing AndAlso Not gfrmOnlineMTMPL.TokenColl Is Nothing Then
            lobjKeys.AddRange(gfrmOnlineMTMPL.TokenColl)
        End If
        Return lobjKeys
    End Function

    ''' <summary>
    ''' Same route as the other subscribers: HTTP, the heartbeat socket in UDP and multicast mode,
    ''' else the receive socket.
    ''' </summary>
    Private Sub SendMessage(ByVal pstrMessage As String)
        If pstrMessage Is Nothing OrElse pstrMessage.Length = 0 Then Exit Sub
        Try
            If gblnConnectOnHTTP = False Then
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then gobjHBSocket.send(pstrMessage)
                Else
                    If Not gobjReceiveSocket Is Nothing Then gobjReceiveSocket.send(pstrMessage)
                End If
            Else
                SendMSGOverHTTP(pstrMessage)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while sending MBP message " & ex.Message)
        End Try
    End Sub

    Private Function GetDepth(ByVal plngToken As Long, ByVal pstrExchange As String, ByVal pintMarket As Integer) As String()
        SyncLock mobjDepthHash
            Return CType(mobjDepthHash(plngToken & "^" & ExchangeId(pstrExchange) & "^" & pintMarket), String())
        End SyncLock
    End Function

    Private Shared Function Field(ByVal pstrFields() As String, ByVal pintIndex As Integer) As String
        If pstrFields Is Nothing OrElse pintIndex >= pstrFields.Length Then Return ""
        Return pstrFields(pintIndex)
    End Function

    ''' <summary>
    ''' One pane per scrip, titled from the scrip masters, with empty depth rows until the first
    ''' line comes (or the last one kept, when the scrip was shown before).
    ''' </summary>
    Private Sub FillPanes()
        For lintPane As Integer = 0 To mpnlDepth.Length - 1
            mpnlDepth(lintPane).Visible = lintPane < mstrKeys.Length OrElse lintPane = 0
            mlvwDepth(lintPane).Items.Clear()
            mlblScrip(lintPane).Text = ""
            mlblDetails(lintPane).Text = ""
            If lintPane < mstrKeys.Length Then
                mlblScrip(lintPane).Text = GetScripTitle(mstrKeys(lintPane))
                For lintRow As Integer = 0 To DEPTH_LEVELS
                    mlvwDepth(lintPane).Items.Add(New ListViewItem(New String() {"", "", "", ""}))
                Next
                ShowDepth(mstrKeys(lintPane))
            End If
        Next
        Me.ClientSize = New System.Drawing.Size(pnlDepth1.Width * Math.Max(mstrKeys.Length, 1), Me.ClientSize.Height)
        ApplySettings()
    End Sub

    Private Function GetScripTitle(ByVal pstrKey As String) As String
        Dim lstrParts() As String = pstrKey.Split("^"c)
        Dim lstrTitle As String = ""
        Try
            Dim lobjScript As IScript = gobjUtilityScript.GetScript(CInt(lstrParts(1)), CLng(lstrParts(0)), CInt(lstrParts(2)))
            If TypeOf lobjScript Is Security Then
                lstrTitle = CType(lobjScript, Security).Symbol & " " & CType(lobjScript, Security).Series
            ElseIf TypeOf lobjScript Is Contract Then
                With CType(lobjScript, Contract)
                    lstrTitle = .Symbol & " " & .InstrumentName & " " & .DisplayExpiryDate
                    If .DisplayStrikePrice > 0 Then lstrTitle &= " " & .DisplayStrikePrice & " " & .OptionType
                End With
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while reading the scrip of MBP " & ex.Message)
        End Try
        If lstrTitle.Trim.Length = 0 Then lstrTitle = lstrParts(0)
        Return lstrTitle & "  " & gobjUtilityEMS.GetExchangeString(lstrParts(1))
    End Function

    Private Sub ShowDepth(ByVal pstrKey As String)
        Dim lstrFields() As String
        SyncLock mobjDepthHash
            lstrFields = CType(mobjDepthHash(pstrKey), String())
        End SyncLock
        If lstrFields Is Nothing Then Exit Sub
        For lintPane As Integer = 0 To Math.Min(mstrKeys.Length, mlvwDepth.Length) - 1
            If mstrKeys(lintPane) = pstrKey AndAlso mlvwDepth(lintPane).Items.Count > DEPTH_LEVELS Then
                With mlvwDepth(lintPane)
                    .BeginUpdate()
                    For lintLevel As Integer = 0 To DEPTH_LEVELS - 1
                        .Items(lintLevel).SubItems(0).Text = Field(lstrFields, FLD_FIRST_BID + lintLevel * 2)
                        .Items(lintLevel).SubItems(1).Text = Field(lstrFields, FLD_FIRST_BID + lintLevel * 2 + 1)
                        .Items(lintLevel).SubItems(2).Text = Field(lstrFields, FLD_FIRST_OFFER + lintLevel * 2 + 1)
                        .Items(lintLevel).SubItems(3).Text = Field(lstrFields, FLD_FIRST_OFFER + lintLevel * 2)
                    Next
                    .Items(DEPTH_LEVELS).SubItems(0).Text = Field(lstrFields, FLD_TOTAL_BUY_QTY)
                    .Items(DEPTH_LEVELS).SubItems(1).Text = "Total"
                    .Items(DEPTH_LEVELS).SubItems(2).Text = "Total"
                    .Items(DEPTH_LEVELS).SubItems(3).Text = Field(lstrFields, FLD_TOTAL_SELL_QTY)
                    .EndUpdate()
                End With
                mlblDetails(lintPane).Text = "LTP " & Field(lstrFields, FLD_LTP) & "   LTQ " & Field(lstrFields, FLD_LTQ) & _
                    "   LTT " & Field(lstrFields, FLD_LTT) & "   Chg " & Field(lstrFields, FLD_CHANGE) & _
                    " (" & Field(lstrFields, FLD_CHANGE_PERCENT) & "%)" & vbCrLf & _
                    "Open " & Field(lstrFields, FLD_OPEN) & "   High " & Field(lstrFields, FLD_HIGH) & "   Low " & Field(lstrFields, FLD_LOW) & _
                    "   Close " & Field(lstrFields, FLD_CLOSE) & vbCrLf & _
                    "ATP " & Field(lstrFields, FLD_ATP) & "   Volume " & Field(lstrFields, FLD_VOLUME) & "   Value " & Field(lstrFields, FLD_VALUE)
            End If
        Next
    End Sub

    Private Sub ApplySettings()
        For lintPane As Integer = 0 To mlvwDepth.Length - 1
            mlvwDepth(lintPane).GridLines = Not mblnHideGridLines
            mlblDetails(lintPane).Visible = Not mblnShowConciseMBP
        Next
    End Sub

#End Region

#Region " Control Events "

    Private Sub frmMarketByPrice_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gstrActivePopupWin = "frmMarketByPrice"
        gblnIsMBPActive = True
        ApplySettings()
        If mintFocusOn < mlvwDepth.Length AndAlso mpnlDepth(mintFocusOn).Visible Then mlvwDepth(mintFocusOn).Focus()
    End Sub

    Private Sub lvwDepth_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepth1.Enter, lvwDepth2.Enter
        mintFocusOn = Array.IndexOf(mlvwDepth, sender)
    End Sub

    ''' <summary>
    ''' Esc closes the window; the other keys (order keys, F-keys) go to the main window.
    ''' </summary>
    Private Sub frmMarketByPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The window is reused by F6, so closing it hides it and ends its subscription; the main
    ''' window disposes it at log out.
    ''' </summary>
    Private Sub frmMarketByPrice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            CloseMBPMessages(mstrTokenString, True)
            gblnIsMBPActive = False
            If Not gfrmSwitchPopupWinColl Is Nothing Then gfrmSwitchPopupWinColl.Remove("frmMarketByPrice")
        End If
    End Sub

#End Region

End Class
