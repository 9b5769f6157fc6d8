' Hosts one ScriptAddControl per leg of a multi-legged market watch row, stacked under a shared
' panel, and sends every leg to the server as a single add request. NumberOfLegs, Markets,
' Exchanges, LegNames and BussinessLogic must be set before the control loads, because the Load
' handler builds the legs from them once and stores each leg in a hashtable keyed by its leg id.
' Pressing Enter in any leg or clicking Add raises SetRowNumber, validates every leg in order and
' raises ValidationFinished. SetData then flattens the legs into parallel name and value lists for
' the request, or asks the host for the reply through GetInfoOnRowAdd when market watch is local.
' Equity symbol changes in one leg are rebroadcast to all legs through this control.
Imports GUI
Imports System.ComponentModel
Imports Utilities
Imports System.Windows.Forms
Imports RecordSplitter
Imports SearchControl.svcSearch
Imports Utilities.UtilitiesHelper
Imports Utilities.RegistryHandler
Imports Constants.General

Public Class ScriptAddMultiLeggedControl
    ''' <summary>
    ''' The ordinal of each member is the insert position used by GetNamesArray and GetValuesArray,
    ''' so the name and value lists line up by position. ArrayList.Insert only succeeds when the
    ''' index is not past the current count, so inserts must follow this order exactly; ARRAY_SIZE
    ''' is 12, the number of parameters per leg.
    ''' </summary>
    Private Enum Parameters
        MWTMWID ' parameters name for marketwatch id
        Segment
        Exchange
        Token
        Symbol ' parameter name for the symbol
        Series
        InstrumentName
        ExpiryDate ' parameter name for expirydate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

    ''' <summary>
    ''' Signature of AddRow; the handler receives the raw server reply that SetData has already
    ''' checked for success.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    Public Event ErrorOccured(ByVal pstrErrMsg As String)
    Public Event SetRowNumber()
    ''' <summary>
    ''' ByRef so the handler can hand back the reply string that SetData parses when
    ''' gblnMarketWatchLocal is set.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)

    ''' <summary>
    ''' Read only when AddLegs runs at Load and in SetData, so changing it after Load does not add
    ''' or remove leg controls.
    ''' </summary>
    Private mintNumberOfLegs As Integer = 1
    ''' <summary>
    ''' Keys are the integer leg ids 0 to NumberOfLegs - 1, which lets the KeyDown loop and the
    ''' getters index it by position.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    Private mintMarketWatchId As Integer
    Private mintRowNo As Integer
    Private mobjBusinessLogic As BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Server path that receives the whole multi-leg row in one call.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' Name of the first request parameter, whose value is the leg count.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"
    ''' <summary>
    ''' Markets, Exchanges and LegNames are read by leg index; a non-empty list must hold at least
    ''' NumberOfLegs entries or AddLegs fails with an index error.
    ''' </summary>
    Private mstrMarketList As New ArrayList
    Private mstrExchangeList As New ArrayList
    Private mstrNameList As New ArrayList

    Public Event ScripSearchControlVisible()

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    Public Event InvalidSelection(ByVal pstrMsg As String)
    Public Event AddRow As OnAddScript
    Public Event ValidationFinished()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustomComponents()
    End Sub

    ''' <summary>
    ''' Sent as MWTRowNo for every leg; the host is expected to set it while handling SetRowNumber.
    ''' </summary>
    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property

    Public Property Markets() As ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal Value As ArrayList)
            mstrMarketList = Value
        End Set
    End Property

    Public Property Exchanges() As ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal Value As ArrayList)
            mstrExchangeList = Value
        End Set
    End Property

    Public Property LegNames() As ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal Value As ArrayList)
            mstrNameList = Value
        End Set
    End Property


    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNumberOfLegs = Value
        End Set
    End Property


    ''' <summary>
    ''' AddLegs passes this to every leg, and GetValuesArray uses its EMS to turn market and
    ''' exchange values into ids, so it must be set before Load.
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

    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New Hashtable
    End Sub

    ''' <summary>
    ''' Legs are built here rather than in the constructor so that the properties set after
    ''' construction are already in place.
    ''' </summary>
    Private Sub ScriptAddMultiLeggedControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddLegs()
    End Sub

    ''' <summary>
    ''' Builds each leg, wires its events, sets exchange, market and name from the lists, docks it
    ''' and resizes this control to fit all legs.
    ''' </summary>
    Private Sub AddLegs()
        Dim lintCount As Integer = 0
        Dim lintControlHeight As Integer = 0
        Dim lobjScriptAddControl As ScriptAddControl
        If Not Me.DesignMode Then
            ' Keeps pnlCommon at child index 0 and places the legs after it in creation order, leg
            ' N at index N + 1.
            Me.Controls.SetChildIndex(Me.pnlCommon, 0)
            Dim lintIndex As Integer
            For lintIndex = 0 To mintNumberOfLegs - 1
                lobjScriptAddControl = New ScriptAddControl
                lobjScriptAddControl.BusinessLogic = Me.mobjBusinessLogic
                lobjScriptAddControl.LegID = lintIndex
                Me.Controls.Add(lobjScriptAddControl)
                Me.Controls.SetChildIndex(lobjScriptAddControl, lintIndex + 1)

                ' A non-blank, non-zero exchange entry fixes that leg's exchange and makes the
                ' field read-only; otherwise the leg starts on gstrDefaultExchange and stays
                ' editable.
                If Not mstrExchangeList Is Nothing AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(lintIndex) <> "" AndAlso mstrExchangeList(lintIndex) <> 0 Then
                    lobjScriptAddControl.Exchange = mstrExchangeList(lintIndex)
                    lobjScriptAddControl.SetExchangeReadOnly = True
                Else
                    lobjScriptAddControl.Exchange = gstrDefaultExchange
                End If
                ' Enter in any leg is routed to InvokeKeyDown, which clicks Add.
                AddHandler lobjScriptAddControl.MyKeyDown, AddressOf InvokeKeyDown
                ' A symbol change in one leg goes up to ReceiveEquitySymbolChangedEvent and is
                ' raised again as EquitySymbolChanged, which every leg, including the sender,
                ' handles.
                AddHandler lobjScriptAddControl.EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent

                AddHandler Me.EquitySymbolChanged, AddressOf lobjScriptAddControl.ReceiveEquitySymbolChangedEvent

                AddHandler Me.ScripSearchControlVisible, AddressOf lobjScriptAddControl.ScripSearchControlMadeVisible


                ' For an equity market the leg shows the symbol text box and security search panel
                ' instead of the contract selector. It also reads the exchange list at the same
                ' index, so an equity entry needs a matching exchange entry.
                If Not mstrMarketList Is Nothing AndAlso mstrMarketList.Count > 0 AndAlso mstrMarketList(lintIndex) <> "" AndAlso mstrMarketList(lintIndex) <> 0 Then
                    If mstrMarketList(lintIndex) = MKT_EQUITY_VALUE Then
                        lobjScriptAddControl.SymbolVisible = True
                        If mstrExchangeList(lintIndex) <> "" Then
                            ' When gblnLDBAll or gblnLDBSelf is set, symbol choices come from
                            ' gobjUtilitySQLScript; otherwise they come from the business logic's
                            ' ScriptDetails.
                            If gblnLDBAll OrElse gblnLDBSelf Then
                                lobjScriptAddControl.txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(CInt(mstrExchangeList(lintIndex)), CInt(mstrMarketList(lintIndex)), "", "")
                            Else
                                lobjScriptAddControl.txtSymbol.Choices = Me.mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CType(mstrExchangeList(lintIndex), Integer), CType(mstrMarketList(lintIndex), Integer), "", "")
                            End If
                        End If
                        lobjScriptAddControl.ctlContractSelector.Visible = False
                        lobjScriptAddControl.pnlSecuritySearch.Visible = True
                    End If
                    lobjScriptAddControl.Market = mstrMarketList(lintIndex)
                End If
                If Not mstrNameList Is Nothing AndAlso mstrNameList.Count > 0 AndAlso mstrNameList(lintIndex) <> "" Then
                    lobjScriptAddControl.LegName = mstrNameList(lintIndex)
                End If

                ' Only a frmMultiLegMW parent with no SetMultiFrmOnwer keeps btnAdd where it is.
                ' Every other case moves btnAdd to 220 and turns on AutoScroll for the leg; all
                ' legs dock to the top.
                If Me.ParentForm.GetType() Is GetType(frmMultiLegMW) Then
                    If (CType(Me.ParentForm, cmpForm).SetMultiFrmOnwer Is Nothing) Then
                        lobjScriptAddControl.Dock = DockStyle.Top
                    Else
                        Me.btnAdd.Left = 220
                        lobjScriptAddControl.AutoScroll = True
                        lobjScriptAddControl.Dock = DockStyle.Top
                    End If
                Else
                    Me.btnAdd.Left = 220
                    lobjScriptAddControl.AutoScroll = True
                    lobjScriptAddControl.Dock = DockStyle.Top
                End If
                lobjScriptAddControl.Visible = True
                ' LegID equals the loop index, so keys are unique within one call.
                mobjScriptAddControlCollection.Add(lobjScriptAddControl.LegID, lobjScriptAddControl)
                ' Legs and pnlCommon together set the height. For example, three legs of 60 pixels
                ' under a 40-pixel pnlCommon give 40 + 180 = 220. In design mode no legs are built
                ' and the height is just pnlCommon's.
                lintControlHeight += lobjScriptAddControl.Height
            Next
        End If
        Me.pnlSecurity.Visible = False
        Me.Size = New Size(Me.Width, Me.pnlCommon.Size.Height + lintControlHeight)
    End Sub


    ''' <summary>
    ''' Blank or null symbols are dropped so that clearing one leg does not push an empty symbol to
    ''' the others.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub

    Public Sub Clear()
        Me.txtSymbol.Clear()
    End Sub

    ''' <summary>
    ''' Public so the legs' MyKeyDown events can use it; keys other than Enter are ignored.
    ''' </summary>
    Public Sub InvokeKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnAdd.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Checks legs in leg-id order and stops at the first invalid one, numbering legs from 1 in the
    ''' message. If leg 2 fails, the message is "Invalid selection in leg.2 " followed by a line
    ''' break and the leg's own message. Focus then returns to txtSymbol.
    ''' </summary>
    Private Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim lintCount As Integer = 0
        Dim lobjScriptAddControl As ScriptAddControl
        If e.KeyCode = Keys.Enter Then
            'Validate combinations.
            For lintCount = 1 To mobjScriptAddControlCollection.Count
                lobjScriptAddControl = CType(mobjScriptAddControlCollection(lintCount - 1), ScriptAddControl)
                Dim lstrMessage As String = ""
                If Not lobjScriptAddControl.ValidateValues(lstrMessage) Then
                    Dim lstrErrString As String = "Invalid selection in leg." & lintCount & " " & vbCrLf & lstrMessage
                    RaiseEvent InvalidSelection(lstrErrString)
                    Me.txtSymbol.Focus()
                    Exit Sub
                End If
            Next
            RaiseEvent ValidationFinished()
            ' After a successful check, focus goes back to leg 0: the symbol box for MKT_EQUITY,
            ' otherwise the first instrument name and symbol field of its contract selector.
            If CType(Me.mobjScriptAddControlCollection(0), ScriptAddControl).Market = MKT_EQUITY Then
                CType(Me.mobjScriptAddControlCollection(0), ScriptAddControl).txtSymbol.Focus()
            Else
                CType(Me.mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                CType(Me.mobjScriptAddControlCollection(0), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Also runs whenever the control is hidden, through OnVisibleChanged.
    ''' </summary>
    Public Sub ClearControls()
        Dim lobjScriptAddControl As ScriptAddControl
        For Each lobjScriptAddControl In Me.mobjScriptAddControlCollection.Values
            lobjScriptAddControl.ClearControls()
        Next
    End Sub

    ''' <summary>
    ''' Each getter looks the leg up by id; an id not in the hashtable returns Nothing, and reading
    ''' the property then throws NullReferenceException.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.Exchange
    End Function
    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.Series
    End Function
    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.Market
    End Function
    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.Symbol
    End Function
    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.InstrumentName
    End Function
    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.ExipiryDate
    End Function
    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.StrikePrice
    End Function
    Public Function GetToken(ByVal pintLegId As Integer) As String
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        Return lobjScriptAddControl.Token
    End Function
    ''' <summary>
    ''' Expects value(0) to be the leg id and value(1) the symbol. Hashtable keys match by Equals,
    ''' so the id must be a boxed Integer to find a leg.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        Set(ByVal value As ArrayList)
            CType(Me.mobjScriptAddControlCollection(value(0)), ScriptAddControl).Symbol = value(1)
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the reply's first field equals SUCCESS_FLAG, in which case AddRow is
    ''' raised with the full reply. A failure status raises ErrorOccured with the second field, and
    ''' a null reply returns False with no event. Any exception is wrapped and rethrown.
    ''' </summary>
    Public Function SetData() As Boolean
        Try
            Dim lintIndex As Integer = 0
            Dim lstrNameList As New ArrayList
            Dim lstrValueList As New ArrayList
            Dim lobjRecord As RecordHelper
            Dim lstrValue As String
            If gblnMarketWatchLocal Then
                RaiseEvent GetInfoOnRowAdd(lstrValue)
            Else
                ' Request layout is rowcount = N, then 12 name/value pairs per leg with the leg id
                ' as a suffix, then two empty pairs. Two legs give 1 + 24 + 2 = 27 entries in each
                ' list.
                lstrNameList.Add(mstrRowCount)
                lstrValueList.Add(mintNumberOfLegs.ToString)

                For lintIndex = 0 To mintNumberOfLegs - 1
                    lstrNameList.AddRange(GetNamesArray(lintIndex))
                    lstrValueList.AddRange(GetValuesArray(lintIndex))
                Next
                lstrNameList.Add("")
                lstrValueList.Add("")

                lstrNameList.Add("")
                lstrValueList.Add("")

                ' The two lists are sent as parallel string arrays, so the names and values must
                ' stay the same length and in the same order.
                lstrValue = modMDI.GetDataFromServer(mstrURL, CType(lstrNameList.ToArray(GetType(String)), String()), CType(lstrValueList.ToArray(GetType(String)), String()), False, Nothing, False, "")
            End If
            If Not lstrValue Is Nothing Then
                lobjRecord = New RecordHelper(lstrValue)
                ' Field (0, 0) of the first record carries the status and field (0, 1) carries the
                ' error text.
                If lobjRecord.getField(0, 0) <> SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " & lobjRecord.getField(0, 1).ToString)
                    Return False
                Else
                    RaiseEvent AddRow(lstrValue)
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Shared because names depend only on the leg id; leg 1 yields "MWTMWID1" through "MWTLegId1".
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
    ''' Builds one leg's values in the same positions as GetNamesArray. Market and exchange are sent
    ''' as EMS ids, and null Series, InstrumentName, expiry, strike and option type are sent as
    ''' empty strings. Token and Symbol are converted without a null check, so they must be set.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lstrValues As New ArrayList
        Dim lobjScriptAddControl As ScriptAddControl
        lobjScriptAddControl = Me.mobjScriptAddControlCollection(pintLegId)
        lstrValues.Insert(Parameters.MWTMWID, mintMarketWatchId.ToString)
        lstrValues.Insert(Parameters.Segment, Me.mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString))
        lstrValues.Insert(Parameters.Exchange, Me.mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString))
        lstrValues.Insert(Parameters.Token, lobjScriptAddControl.Token.ToString)
        lstrValues.Insert(Parameters.Symbol, lobjScriptAddControl.Symbol.ToString)
        If Not lobjScriptAddControl.Series Is Nothing Then
            lstrValues.Insert(Parameters.Series, lobjScriptAddControl.Series.ToString)
        Else
            lstrValues.Insert(Parameters.Series, "")
        End If
        If Not lobjScriptAddControl.InstrumentName Is Nothing Then
            lstrValues.Insert(Parameters.InstrumentName, lobjScriptAddControl.InstrumentName.ToString)
        Else
            lstrValues.Insert(Parameters.InstrumentName, "")
        End If
        ' Expiry is converted to its long form and strike to its actual value using the local SQL
        ' helpers when gblnLDBAll or gblnLDBSelf is set. Otherwise ScriptDetails and UtilityScript
        ' do the conversion; both paths pass the exchange and market ids.
        If gblnLDBAll OrElse gblnLDBSelf Then
            If Not lobjScriptAddControl.ExipiryDate Is Nothing Then
                lstrValues.Insert(Parameters.ExpiryDate, gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(Me.mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString)), lobjScriptAddControl.ExipiryDate.ToString, Me.mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString)))
            Else
                lstrValues.Insert(Parameters.ExpiryDate, "")
            End If
            If Not lobjScriptAddControl.StrikePrice Is Nothing Then
                lstrValues.Insert(Parameters.StrikePrice, Utilities.UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(lobjScriptAddControl.StrikePrice.ToString))
            Else
                lstrValues.Insert(Parameters.StrikePrice, "")
            End If
        Else
            If Not lobjScriptAddControl.ExipiryDate Is Nothing Then
                lstrValues.Insert(Parameters.ExpiryDate, Me.mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(Me.mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString)), lobjScriptAddControl.ExipiryDate.ToString, Me.mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString)))
            Else
                lstrValues.Insert(Parameters.ExpiryDate, "")
            End If
            If Not lobjScriptAddControl.StrikePrice Is Nothing Then
                lstrValues.Insert(Parameters.StrikePrice, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjScriptAddControl.StrikePrice.ToString))
            Else
                lstrValues.Insert(Parameters.StrikePrice, "")
            End If
        End If
        If Not lobjScriptAddControl.OptionType Is Nothing Then
            lstrValues.Insert(Parameters.OptionType, lobjScriptAddControl.OptionType.ToString)
        Else
            lstrValues.Insert(Parameters.OptionType, "")
        End If
        lstrValues.Insert(Parameters.RowNo, mintRowNo.ToString)
        lstrValues.Insert(Parameters.LegId, lobjScriptAddControl.LegID.ToString)

        Return lstrValues
    End Function

    ''' <summary>
    ''' SetRowNumber is raised first so the host can set RowNo before validation and the request
    ''' read it; then the same path as Enter runs.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New KeyEventArgs(Keys.Enter))
    End Sub
    ''' <summary>
    ''' Forwards focus to the first child, which is pnlCommon once AddLegs has run.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Hiding clears every leg's inputs; showing raises ScripSearchControlVisible, which each leg
    ''' handles.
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
