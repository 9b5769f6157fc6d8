' Builds a vertical stack of per-leg ScriptAddControl children from the configured leg count and
' the optional exchange, market and leg-name lists. It validates the legs when Enter is pressed.
' It then packs each leg's selection into parallel field and value arrays and posts them to a
' server endpoint, or asks the host for the reply through GetInfoOnRowAdd when market watch is
' local. Success or failure is reported through events. Children live in a hashtable keyed by
' their 0-based leg ID, which every getter, GetValuesArray and the key handler index by integer.
' BussinessLogic, NumberOfLegs and the lists must be set before AddLegs, and AddLegs must run
' before SetData or any getter.
Imports System.ComponentModel
Imports GUI
Imports Utilities
Imports RecordSplitter

Partial Public Class ScripAddMultiLeggedDummy
    ''' <summary>
    ''' Carries the message built for the first leg whose ValidateValues fails; validation stops
    ''' there.
    ''' </summary>
    Public Delegate Sub InvalidSelectionEventHandler(ByVal pstrMsg As String)
    Public Event InvalidSelection As InvalidSelectionEventHandler

    ''' <summary>
    ''' The argument is ByRef so a handler can fill in the reply when gblnMarketWatchLocal is set;
    ''' SetData then parses it exactly like a server reply.
    ''' </summary>
    Public Delegate Sub GetInfoOnRowAddEventHandler(ByRef pstrInfo As String)
    Public Event GetInfoOnRowAdd As GetInfoOnRowAddEventHandler
    ''' <summary>
    ''' Relayed up from any leg and also subscribed by every leg in AddLegs, so a symbol change in
    ''' one leg is broadcast to all legs, including the one that raised it, and to outer
    ''' subscribers.
    ''' </summary>
    Public Delegate Sub EquitySymbolChangedEventHandler(ByVal pstrSymbol As String)
    Public Event EquitySymbolChanged As EquitySymbolChangedEventHandler
    ''' <summary>
    ''' Raised each time this control becomes visible; AddLegs attaches every leg's
    ''' ScripSearchControlMadeVisible to it.
    ''' </summary>
    Public Delegate Sub ScripSearchControlVisibleEventHandler()
    Public Event ScripSearchControlVisible As ScripSearchControlVisibleEventHandler
    ''' <summary>
    ''' Raised only after every leg has passed ValidateValues.
    ''' </summary>
    Public Delegate Sub ValidationFinishedEventHandler()
    Public Event ValidationFinished As ValidationFinishedEventHandler
    ''' <summary>
    ''' Raised by btnAdd_Click before validation, so a handler can set RowNo before the row is sent.
    ''' </summary>
    Public Delegate Sub SetRowNumberEventHandler()
    Public Event SetRowNumber As SetRowNumberEventHandler
    ''' <summary>
    ''' SetData raises this with "Error: " followed by the second field of the first reply record
    ''' when the reply's first field is not the success flag.
    ''' </summary>
    Public Delegate Sub ErrorOccuredEventHandler(ByVal pstrErrMsg As String)
    Public Event ErrorOccured As ErrorOccuredEventHandler
    ''' <summary>
    ''' Receives the whole successful reply string, unparsed.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)
    Public Event AddRow As OnAddScript

    Public Sub New()
        'This call is required by the Windows Form Designer.

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.InitializeComponentCustomComponents()

    End Sub

#Region " Constants and Enums "
    ''' <summary>
    ''' Positions of the twelve per-leg request fields. GetNamesArray and GetValuesArray both insert
    ''' in this order, so names and values pair up by position; a new field must be added at the
    ''' same position in both.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum
#End Region
#Region " Declarations "
    ''' <summary>
    ''' Defaults to one leg. AddLegs builds this many children, and SetData loops over it and sends
    ''' it as the row count, so it must match the legs actually built.
    ''' </summary>
    Private mintNumberOfLegs As Integer = 1

    ''' <summary>
    ''' Maps each leg ID (Integer 0 to NumberOfLegs - 1) to its ScriptAddControl. Integer lookups
    ''' elsewhere find legs only because the keys are exactly these IDs.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    ''' <summary>
    ''' Sent as the MWTMWID value for every leg.
    ''' </summary>
    Private mintMarketWatchId As Integer
    ''' <summary>
    ''' Sent as the MWTRowNo value for every leg.
    ''' </summary>
    Private mintRowNo As Integer

    Private mobjBusinessLogic As BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Endpoint path passed to GetDataFromServer by SetData.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' The first field name of the request; its value is the leg count.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"

    ''' <summary>
    ''' The three lists are indexed by leg ID in AddLegs. A non-empty list is read at every leg
    ''' index, so it needs at least NumberOfLegs entries or indexing throws.
    ''' </summary>
    Private mstrMarketList As New System.Collections.ArrayList
    Private mstrExchangeList As New System.Collections.ArrayList
    Private mstrNameList As New System.Collections.ArrayList
#End Region
#Region " Properties "
    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property
    Public Property Markets() As System.Collections.ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrMarketList = Value
        End Set
    End Property

    Public Property Exchanges() As System.Collections.ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrExchangeList = Value
        End Set
    End Property

    Public Property LegNames() As System.Collections.ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrNameList = Value
        End Set

    End Property

    ''' <summary>
    ''' Changing this after AddLegs neither adds nor removes children.
    ''' </summary>
    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNumberOfLegs = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before AddLegs, because each leg receives it and equity symbol choices are
    ''' loaded through it. GetValuesArray also uses it to map names to IDs.
    ''' </summary>
    Public Property BussinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    Public Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
        Set(ByVal Value As Integer)
            mintMarketWatchId = Value
        End Set
    End Property
#End Region
#Region " Initialize Components "
    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New System.Collections.Hashtable
    End Sub
#End Region
    ''' <summary>
    ''' Add legs dynamically to the user control
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddLegs()
        Dim count As Integer = 0
        Dim dblHeight As Integer = 0
        ' The designer skips building legs, so design-time rendering never touches business logic.
        If Not Me.DesignMode Then
            Dim lintLegCount As Integer

            ' Each leg gets ID lintLegCount; for NumberOfLegs = 3 the legs have IDs 0, 1 and 2,
            ' and the same values become their hashtable keys.
            For lintLegCount = 0 To mintNumberOfLegs - 1
                Dim lobjScriptAddControl As New ScriptAddControl
                lobjScriptAddControl.BusinessLogic = mobjBusinessLogic
                lobjScriptAddControl.LegID = lintLegCount
                lobjScriptAddControl.Visible = True
                Me.Controls.Add(lobjScriptAddControl)
                ' An entry that is neither "" nor 0 fixes the leg's exchange and makes it
                ' read-only; otherwise the leg starts on the global default exchange and stays
                ' editable.
                If Not Me.mstrExchangeList Is Nothing AndAlso Me.mstrExchangeList.Count > 0 AndAlso mstrExchangeList(lintLegCount) <> "" AndAlso mstrExchangeList(lintLegCount) <> 0 Then
                    lobjScriptAddControl.Exchange = mstrExchangeList(lintLegCount)
                    lobjScriptAddControl.SetExchangeReadOnly = True
                Else
                    lobjScriptAddControl.Exchange = gstrDefaultExchange
                End If

                ' The two EquitySymbolChanged handlers form a loop: each leg reports to this
                ' control, and this control rebroadcasts to all legs.
                AddHandler lobjScriptAddControl.MyKeyDown, AddressOf InvokeKeyDown
                AddHandler lobjScriptAddControl.EquitySymbolChanged, AddressOf Me.ReceiveEquitySymbolChangedEvent
                AddHandler Me.EquitySymbolChanged, AddressOf lobjScriptAddControl.ReceiveEquitySymbolChangedEvent

                AddHandler Me.ScripSearchControlVisible, AddressOf lobjScriptAddControl.ScripSearchControlMadeVisible

                ' Market is assigned only when the leg has a non-empty, non-zero entry; otherwise
                ' the leg keeps its own default.
                If Not Me.mstrMarketList Is Nothing AndAlso Me.mstrMarketList.Count > 0 AndAlso mstrMarketList(lintLegCount) <> "" AndAlso mstrMarketList(lintLegCount) <> 0 Then

                    ' An equity leg uses a symbol text box instead of the contract selector. The
                    ' box's choices are loaded for the leg's exchange and market, and the security
                    ' search panel is shown in place of the contract selector.
                    If mstrMarketList(lintLegCount) = Constants.General.MKT_EQUITY_VALUE Then
                        lobjScriptAddControl.SymbolVisible = True

                        ' Choices are loaded only when the exchange entry is not an empty string.
                        If mstrExchangeList(lintLegCount) <> "" Then
                            lobjScriptAddControl.txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CType(mstrExchangeList(lintLegCount), Integer), CType(mstrMarketList(lintLegCount), Integer), "", "")
                        End If

                        lobjScriptAddControl.ctlContractSelector.Visible = False
                        lobjScriptAddControl.pnlSecuritySearch.Visible = True
                    End If
                    lobjScriptAddControl.Market = mstrMarketList(lintLegCount)
                End If

                ' The leg name is optional; an empty entry leaves the child's own caption.
                If Not Me.mstrNameList Is Nothing AndAlso Me.mstrNameList.Count > 0 AndAlso mstrNameList(lintLegCount) <> "" Then
                    lobjScriptAddControl.LegName = mstrNameList(lintLegCount)
                End If


                lobjScriptAddControl.Dock = DockStyle.Top
                lobjScriptAddControl.AutoScroll = True
                lobjScriptAddControl.Visible = True

                ' Hashtable.Add throws on a duplicate key, so calling AddLegs again without
                ' ClearControls(True) fails at leg 0.
                Me.mobjScriptAddControlCollection.Add(lobjScriptAddControl.LegID, lobjScriptAddControl)
                dblHeight = dblHeight + lobjScriptAddControl.Height
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only non-blank symbols are forwarded; raising EquitySymbolChanged reaches every leg's
    ''' receiver as well as outer subscribers.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)

        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If

    End Sub

    Public Sub Clear()

    End Sub

#Region "Public functions"

    Public Sub InvokeKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
#End Region
    ''' <summary>
    ''' On Enter, legs are validated in leg ID order and the first failure ends the method. For
    ''' example, a failure in leg ID 1 produces "Invalid selection in leg.2 " followed by a line
    ''' break and the leg's own message. When all legs pass, ValidationFinished is raised and focus
    ''' returns to leg 0 for the next entry.
    ''' </summary>
    Public Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim intKeyPressedCount As Integer = 0
        Dim objCurrentScriptAddControl As ScriptAddControl

        If e.KeyCode = Keys.Enter Then

            ' The leg number in the message counts from 1 in leg ID order.
            For lintLegIndex As Integer = 0 To mobjScriptAddControlCollection.Count - 1
                ' An integer index works here because the hashtable keys are the leg IDs 0 to
                ' Count - 1.
                objCurrentScriptAddControl = CType(mobjScriptAddControlCollection(lintLegIndex), ScriptAddControl)
                intKeyPressedCount += 1

                Dim strMsg As String = ""
                Dim strErrMsg As String
                If objCurrentScriptAddControl.ValidateValues(strMsg) = False Then
                    strErrMsg = "Invalid selection in leg." & intKeyPressedCount & " " & vbCrLf & strMsg
                    RaiseEvent InvalidSelection(strErrMsg)
                    Exit Sub
                End If

            Next

            RaiseEvent ValidationFinished()
            ' If leg 0 is equity, its symbol box gets focus. Otherwise its contract selector
            ' selects the first instrument name and focuses the symbol field.
            If CType(mobjScriptAddControlCollection(0), ScriptAddControl).Market = Constants.General.MKT_EQUITY Then
                CType(mobjScriptAddControlCollection(0), ScriptAddControl).txtSymbol.Focus()
            Else
                CType(mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                CType(mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Same validation and focus sequence as the Enter handler, but it walks Me.Controls in
    ''' collection order and casts each child to ScriptAddControl, so this control must hold only
    ''' leg controls.
    ''' </summary>
    Public Sub validateNReturn()
        Dim intKeyPressedCount As Integer = 0
        Dim objCurrentScriptAddControl As ScriptAddControl

        For Each objCurrentScriptAddControl In Me.Controls
            intKeyPressedCount += 1

            Dim strMsg As String = ""
            Dim strErrMsg As String
            If objCurrentScriptAddControl.ValidateValues(strMsg) = False Then
                strErrMsg = "Invalid selection in leg." & intKeyPressedCount & " " & vbCrLf & strMsg
                RaiseEvent InvalidSelection(strErrMsg)

                Return
            End If

        Next

        RaiseEvent ValidationFinished()
        If CType(mobjScriptAddControlCollection(0), ScriptAddControl).Market = Constants.General.MKT_EQUITY Then
            CType(mobjScriptAddControlCollection(0), ScriptAddControl).txtSymbol.Focus()
        Else
            CType(mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
            CType(mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
        End If


    End Sub

    ''' <summary>
    ''' Called with the default False when the control is hidden, which clears leg values but keeps
    ''' the legs. Passing True also tears the legs down so AddLegs can rebuild them.
    ''' </summary>
    Public Sub ClearControls(Optional ByVal pblnRemoveCntrls As Boolean = False)
        Try
            Dim lobjScriptAddControl As ScriptAddControl
            For Each lobjScriptAddControl In mobjScriptAddControlCollection.Values
                lobjScriptAddControl.ClearControls()
                If pblnRemoveCntrls Then
                    ' Detaching these handlers stops removed legs from receiving this control's
                    ' broadcasts and stops their events from reaching this control.
                    RemoveHandler lobjScriptAddControl.MyKeyDown, AddressOf InvokeKeyDown
                    RemoveHandler lobjScriptAddControl.EquitySymbolChanged, AddressOf Me.ReceiveEquitySymbolChangedEvent
                    RemoveHandler Me.EquitySymbolChanged, AddressOf lobjScriptAddControl.ReceiveEquitySymbolChangedEvent
                    RemoveHandler Me.ScripSearchControlVisible, AddressOf lobjScriptAddControl.ScripSearchControlMadeVisible
                End If
            Next
            ' Leg values are always cleared. The child controls and the leg table are reset
            ' only when asked.
            If pblnRemoveCntrls Then
                ' Clears the child controls and the table, then replaces the table with a fresh
                ' empty hashtable. Exceptions anywhere in the method are swallowed, so a partial
                ' clear still returns normally.
                Me.Controls.Clear()
                mobjScriptAddControlCollection.Clear()
                InitializeComponentCustomComponents()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each getter looks up the leg by ID. An ID with no leg yields Nothing from the hashtable, so
    ''' the property access throws NullReferenceException.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.ExipiryDate
    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        Return lobjScriptAddControl.StrikePrice
    End Function

    Public Function GetToken(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        ' Token is converted with CStr so callers always receive a String.
        Return CStr(lobjScriptAddControl.Token)
    End Function


    ''' <summary>
    ''' Expects Value(0) to be the leg ID key and Value(1) to be the symbol, which is converted with
    ''' CStr before it is assigned.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        Set(ByVal Value As ArrayList)
            CType(mobjScriptAddControlCollection(Value(0)), ScriptAddControl).Symbol = CStr(Value(1))
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when a reply exists and its first field equals SUCCESS_FLAG, in which case
    ''' AddRow is raised. A Nothing reply returns False without raising any event. Any exception is
    ''' rethrown wrapped with a fixed message. For two legs the request holds "rowcount", 24 per-leg
    ''' fields and two empty pairs, which gives 27 names and 27 values.
    ''' </summary>
    Public Function SetData() As Boolean
        Try
            Dim lintCounter As Integer = 0
            Dim larrFields As New ArrayList
            Dim larrValues As New ArrayList
            Dim strMessageFromServer As String = Nothing
            If gblnMarketWatchLocal Then
                RaiseEvent GetInfoOnRowAdd(strMessageFromServer)

            Else

                larrFields.Add(mstrRowCount)
                larrValues.Add(mintNumberOfLegs.ToString)

                ' Each leg contributes 12 names and 12 values in Parameters order, so the two
                ' arrays stay aligned.
                For lintCounter = 0 To mintNumberOfLegs - 1
                    larrFields.AddRange(GetNamesArray(lintCounter))
                    larrValues.AddRange(GetValuesArray(lintCounter))
                Next

                ' Both arrays get the same two empty entries, so their lengths stay equal.
                larrFields.Add("")
                larrValues.Add("")

                larrFields.Add("")
                larrValues.Add("")

                ' The two ArrayLists are converted to String arrays. GetDataFromServer pairs the
                ' names and values by position.
                strMessageFromServer = GetDataFromServer(mstrURL, CType(larrFields.ToArray(GetType(String)), String()), CType(larrValues.ToArray(GetType(String)), String()), False, Nothing, False, "")

            End If

            If Not strMessageFromServer Is Nothing Then
                Dim record As New RecordHelper(strMessageFromServer)

                ' The reply is parsed into records; field 0 of record 0 is the status, and on
                ' failure field 1 holds the error text.
                If record.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " & record.getField(0, 1).ToString)
                    Return False
                Else
                    RaiseEvent AddRow(strMessageFromServer)
                End If

                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Shared and independent of instance state. Each name is suffixed with the leg ID, so leg 1
    ''' gives "MWTMWID1" through "MWTLegId1". Inserting at each enum position on a growing list acts
    ''' as an append because the index always equals the current count.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lstrNames As New ArrayList
        lstrNames.Insert(Parameters.MWTMWID, "MWTMWID" & pintLegId)
        lstrNames.Insert(Parameters.Segment, "MWTSegmentId" & pintLegId)
        lstrNames.Insert(Parameters.Exchange, "MWTEXID" & pintLegId)
        lstrNames.Insert(Parameters.Token, "MWTToken" & pintLegId)
        lstrNames.Insert(Parameters.Symbol, "SCSymbol" & pintLegId)
        lstrNames.Insert(Parameters.Series, "SCSeries" & pintLegId)
        lstrNames.Insert(Parameters.InstrumentName, "NCNInstrumentName" & pintLegId)
        lstrNames.Insert(Parameters.ExpiryDate, "NCNExpiryDate" & pintLegId)
        lstrNames.Insert(Parameters.StrikePrice, "NCNStrikePrice" & pintLegId)
        lstrNames.Insert(Parameters.OptionType, "NCNOptionType" & pintLegId)
        lstrNames.Insert(Parameters.RowNo, "MWTRowNo" & pintLegId)
        lstrNames.Insert(Parameters.LegId, "MWTLegId" & pintLegId)
        Return lstrNames
    End Function

    ''' <summary>
    ''' Market and exchange are converted to IDs through EMS. Optional fields that are Nothing
    ''' become "". The expiry is expanded using the exchange ID, the expiry text and the market ID,
    ''' and the strike goes through GetActualStrikePrice. Market, Exchange, Token and Symbol are
    ''' converted with ToString without a Nothing check, so they must be set.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList
        Dim larrValues As New ArrayList
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection(pintLegId), ScriptAddControl)
        larrValues.Insert(Parameters.MWTMWID, mintMarketWatchId.ToString)
        larrValues.Insert(Parameters.Segment, mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString))
        larrValues.Insert(Parameters.Exchange, mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString))
        larrValues.Insert(Parameters.Token, lobjScriptAddControl.Token.ToString)
        larrValues.Insert(Parameters.Symbol, lobjScriptAddControl.Symbol.ToString)
        If lobjScriptAddControl.Series IsNot Nothing Then
            larrValues.Insert(Parameters.Series, lobjScriptAddControl.Series.ToString)
        Else
            larrValues.Insert(Parameters.Series, "")
        End If
        If lobjScriptAddControl.InstrumentName IsNot Nothing Then
            larrValues.Insert(Parameters.InstrumentName, lobjScriptAddControl.InstrumentName.ToString)
        Else
            larrValues.Insert(Parameters.InstrumentName, "")
        End If
        If lobjScriptAddControl.ExipiryDate IsNot Nothing Then
            larrValues.Insert(Parameters.ExpiryDate, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CType(mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString), Integer), lobjScriptAddControl.ExipiryDate.ToString, mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString)))
        Else
            larrValues.Insert(Parameters.ExpiryDate, "")
        End If
        If lobjScriptAddControl.StrikePrice IsNot Nothing Then
            larrValues.Insert(Parameters.StrikePrice, UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjScriptAddControl.StrikePrice.ToString))
        Else
            larrValues.Insert(Parameters.StrikePrice, "")
        End If
        If lobjScriptAddControl.OptionType IsNot Nothing Then
            larrValues.Insert(Parameters.OptionType, lobjScriptAddControl.OptionType.ToString)
        Else
            larrValues.Insert(Parameters.OptionType, "")
        End If
        larrValues.Insert(Parameters.RowNo, mintRowNo.ToString)
        larrValues.Insert(Parameters.LegId, lobjScriptAddControl.LegID.ToString)

        Return larrValues
    End Function

    ''' <summary>
    ''' Raises SetRowNumber first so RowNo is current, then runs the same path as pressing Enter.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New KeyEventArgs(Keys.Enter))

    End Sub
    ''' <summary>
    ''' Passes focus straight to the first child control without calling the base handler; with no
    ''' children, focus stays here.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Hiding clears leg values while keeping the legs. Showing notifies every leg through
    ''' ScripSearchControlVisible.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible = False Then
            ClearControls()
        Else
            RaiseEvent ScripSearchControlVisible()
        End If
    End Sub

End Class
