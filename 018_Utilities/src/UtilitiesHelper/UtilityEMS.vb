Imports System.Data.SQLite
Imports Constants
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.IO
Imports System.IO.Path
Namespace UtilitiesHelper

    '/*******************************************************************************
    '1. File Name       : UtilityEMS.vb
    '2. Description     : This Class Contains Constant for EMS
    '3. Created on      : 5-Sep-2009
    '/*******************************************************************************
    <Serializable()> Public Class UtilityEMS

        'Arrays of Exchange, Market, Segment Constants for all
        '''' <summary>
        '''' Exchange default is 'All' 
        '''' </summary>
        Private Exchange() As String = New String(7) {"All", EX_BSE, EX_NORVEVO, EX_NCDEX, EX_NMCE, EX_MCX, EX_GBOT, EX_USE_VALUE}

        '''' <summary>
        '''' Market default is 'All'
        '''' </summary>
        Private Market() As String = New String(4) {"All", MKT_EQUITY, MKT_DERIVATIVE, MKT_COMMODITIES, MKT_CURRENCY}

        '''' <summary>
        '''' Segment default is 'All' 
        '''' </summary>
        Private Segment() As String = New String(6) {"All", SGT_EQUITY, _
                                                   SGT_FUTURES, _
                                                   SGT_OPTIONS, SGT_COMM_CASH, SGT_COMM_FUTURES, SGT_COMM_OPTIONS}

        ''' <summary>
        ''' Position i of mArrExchangesID belongs to Exchange(i). mArrMarketsID(e, m) and
        ''' mArrSegmentsID(e, m, s) are indexed by exchange, market and segment positions, and the
        ''' fill methods treat a zero entry as not available.
        ''' </summary>
        Private mArrExchangesID() As Integer
        Private mArrMarketsID(,) As Integer
        Private mArrSegmentsID(,,) As Integer

        ''' <summary>
        ''' Upper loop bounds for market and segment positions; they must not exceed the last
        ''' MARKETS and SEGMENTS positions or the array bounds.
        ''' </summary>
        Private mintMaxMarketId As Integer
        Private mintMaxSegmentId As Integer

        Private Shared mobjInstance As UtilityEMS

#Region "Constructor Definition"
        ''' <summary>
        ''' Private, so GetInstance is the only way to obtain an instance.
        ''' </summary>
        Private Sub New()
            mArrExchangesID = Nothing
            mArrMarketsID = Nothing
            mArrSegmentsID = Nothing
        End Sub

#End Region

#Region "Instance"
        ''' <summary>
        ''' The instance is created on first access and shared afterwards; its arrays stay Nothing
        ''' until InitializeEMS runs, and every fill or lookup that reads them needs that call
        ''' first.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityEMS
            Get
                If mobjInstance Is Nothing Then
                    mobjInstance = New UtilityEMS
                End If
                Return mobjInstance
            End Get
        End Property

#End Region

        '''' <summary>
        '''' Initializes EMS Arrays based on DB EMS Values
        '''' </summary>
        '''' <param name="pArrExchangesID">
        '''' Array of all Exchange EMS Ids from DB
        '''' </param>
        '''' <param name="pArrMarketsID">
        '''' Array of all Market EMS Ids from DB
        '''' </param>
        '''' <param name="pArrSegmentsID">
        '''' Array of all Segment EMS Ids from DB
        '''' </param>
        '''' <remarks>
        '''' Should be called at application startup
        '''' </remarks>
        Public Sub InitializeEMS(ByVal pArrExchangesID() As Integer, ByVal pArrMarketsID(,) As Integer, ByVal pArrSegmentsID(,,) As Integer, ByVal pintMaxMarketId As Integer, ByVal pintMaxSegmentId As Integer)
            ' Arrays are reference types, so the caller's arrays are kept, not copied; later
            ' changes to them show here.
            Me.mArrExchangesID = pArrExchangesID
            Me.mArrMarketsID = pArrMarketsID
            Me.mArrSegmentsID = pArrSegmentsID
            Me.mintMaxMarketId = pintMaxMarketId
            Me.mintMaxSegmentId = pintMaxSegmentId
        End Sub

        Public Property EXCHANGES() As String()
            Get
                Return Me.Exchange
            End Get
            Set(ByVal Value As String())
                ' Positions in this array are the exchange positions used throughout, so replacing
                ' it changes what each position names.
                Me.Exchange = Value
            End Set
        End Property

        Public Property MARKETS() As String()
            Get
                Return Me.Market
            End Get
            Set(ByVal Value As String())
                ' Market ids are positions in this array, so replacing it changes what each market
                ' id names.
                Me.Market = Value
            End Set
        End Property

        Public Property SEGMENTS() As String()
            Get
                Return Me.Segment
            End Get
            Set(ByVal Value As String())
                ' Segment ids are positions in this array, so replacing it changes what each
                ' segment id names.
                Me.Segment = Value
            End Set
        End Property
        '''' <summary>
        '''' Valid Array of Exchanges
        '''' </summary>
        '''' <remarks>
        '''' getting this list from DB and Stores in mArrExchangesID() 
        '''' </remarks>
        Public Property ValidExhangeIDs() As Integer()
            Get
                Return Me.mArrExchangesID
            End Get
            Set(ByVal Value As Integer())
                Me.mArrExchangesID = Value
            End Set
        End Property

        '''' <summary>
        '''' Valid Array of Market
        '''' </summary>
        '''' <remarks>
        '''' getting this list from DB and Stores in mArrMarketsID() 
        '''' </remarks>
        Public Property ValidMarketIDs() As Integer(,)
            Get
                Return Me.mArrMarketsID
            End Get
            Set(ByVal Value As Integer(,))
                Me.mArrMarketsID = Value
            End Set
        End Property

        '''' <summary>
        '''' Valid Array of Segment
        '''' </summary>
        '''' <remarks>
        '''' getting this list from DB and Stores in mArrSegmentsID() 
        '''' </remarks>
        Public Property ValidSegmentIDs() As Integer(,,)
            Get
                Return Me.mArrSegmentsID
            End Get
            Set(ByVal Value As Integer(,,))
                Me.mArrSegmentsID = Value
            End Set
        End Property

        Public Property MAXMarketID() As Integer
            Get
                Return Me.mintMaxMarketId
            End Get
            Set(ByVal Value As Integer)
                Me.mintMaxMarketId = Value
            End Set
        End Property
        Public Property MAXSegmentID() As Integer
            Get
                Return Me.mintMaxSegmentId
            End Get
            Set(ByVal Value As Integer)
                Me.mintMaxSegmentId = Value
            End Set
        End Property

        '''' <summary>
        '''' Fills given exchange combobox with valid values on basis of 
        '''' </summary>
        '''' <param name="pcboExchange">Reference to Combo box</param>
        '''' <remarks>
        '''' Uses Exhange[] to fill Combo 
        '''' </remarks>
        Sub FillExchangeCombo(ByRef pcboExchange As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            ' Clearing first makes each call rebuild the list.
            pcboExchange.Items.Clear()
            If pblnAddBlankValue = True Then
                pcboExchange.Items.Add(Exchange(0))
            End If
            Dim intExchangeCnt, intMarketCnt, intSegmentCnt As Integer
            ' Position 0 is the "All" slot and is skipped; a zero id leaves that exchange out.
            For intExchangeCnt = 1 To mArrExchangesID.Length - 1 'all means No need of validation
                If mArrExchangesID(intExchangeCnt) <> 0 Then
                    pcboExchange.Items.Add(Exchange(intExchangeCnt))
                End If
            Next
        End Sub
        Sub FillMarketCombo(ByRef pcboMarket As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            pcboMarket.Items.Clear()
            If pblnAddBlankValue = True Then
                pcboMarket.Items.Add(Market(0))
            End If
            Dim intExchangeCnt, intMarketCnt, intSegmentCnt As Integer
            For intExchangeCnt = 1 To mArrExchangesID.Length - 1 'all means No need of validation
                ' Each market position is tried for every exchange and kept if any exchange offers
                ' it.
                For intMarketCnt = 1 To mintMaxMarketId
                    If mArrMarketsID(intExchangeCnt, intMarketCnt) <> 0 Then
                        ' A market offered on several exchanges is added once.
                        If Not pcboMarket.Items.Contains(Market(intMarketCnt)) Then
                            pcboMarket.Items.Add(Market(intMarketCnt))
                        End If
                    End If
                Next
            Next
        End Sub
        Sub FillSegmentCombo(ByRef pcboSegment As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            pcboSegment.Items.Clear()
            If pblnAddBlankValue = True Then
                pcboSegment.Items.Add(Segment(0))
            End If
            Dim intExchangeCnt, intMarketCnt, intSegmentCnt As Integer
            For intExchangeCnt = 1 To mArrExchangesID.Length - 1 'all means No need of validation
                For intMarketCnt = 1 To mintMaxMarketId
                    For intSegmentCnt = 1 To mintMaxSegmentId
                        If mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt) <> 0 Then
                            ' A segment offered under several exchange and market pairs is added
                            ' once.
                            If Not pcboSegment.Items.Contains(Segment(intSegmentCnt)) Then
                                pcboSegment.Items.Add(Segment(intSegmentCnt))
                            End If
                        End If
                    Next
                Next
            Next
        End Sub
        Sub FillInstrumentNamesBasedOnExchangeNMarket(ByRef pcboInstrumentName As ComboBox, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False)
            pcboInstrumentName.Items.Clear()
            If pblnAddBlankValue = True Then pcboInstrumentName.Items.Add("")
            Dim i As Integer
            Dim strVE As String = ""
            Dim strCat As String = ""
            Dim strExchange As String, strSegment As String, strMarket As String
            ' An unknown or zero id becomes "", which ValidEMSCombination treats as no selection.
            strExchange = GetExchangeString(pstrExchangeId)
            strMarket = GetMarketString(pstrMarketId:=pstrMarketId)
            For i = 1 To Me.mintMaxSegmentId
                strSegment = GetSegmentString(pstrSegmentId:=i)
                strVE = strSegment
                ' A segment's instrument types are added only when the combination check returns
                ' "", the accepted result.
                If ValidEMSCombination(strExchange, strVE, strMarket) = "" Then
                    ' The loop index serves both as a position in SEGMENTS for GetSegmentString
                    ' and as the segment id for GetInstrumentNameBasedOnSegment, so the two
                    ' numberings must agree.
                    pcboInstrumentName.Items.AddRange(GetInstrumentNameBasedOnSegment(i, pstrMarketId))
                End If
            Next
        End Sub
        Function FillInstrumentNamesBasedOnExchangeNMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False) As String()
            Dim i As Integer, alst As New ArrayList
            If pblnAddBlankValue = True Then alst.Add("")
            Dim strVE As String = ""
            Dim strCat As String = ""
            Dim strExchange As String, strSegment As String, strMarket As String
            strExchange = GetExchangeString(pstrExchangeId)
            strMarket = GetMarketString(pstrMarketId:=pstrMarketId)
            For i = 1 To Me.mintMaxSegmentId
                strSegment = GetSegmentString(pstrSegmentId:=i)
                strVE = strSegment
                If ValidEMSCombination(strExchange, strVE, strMarket) = "" Then
                    alst.AddRange(GetInstrumentNameBasedOnSegment(i, pstrMarketId))
                End If
            Next
            ' An empty list gives an empty array, not Nothing.
            Return CType(alst.ToArray(GetType(String)), String())
        End Function

        Sub FillOptionTypesBasedOnExchange(ByRef pcboOptionType As ComboBox, ByVal pstrExchangeId As String, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pblnFirstValueBlank As Boolean = False, Optional ByVal pblnGoverEnableDisable As Boolean = True)
            Dim alst As New ArrayList
            pcboOptionType.Items.Clear()
            ' Re-enabled first so a combo locked by an earlier futures-only choice becomes usable
            ' again.
            pcboOptionType.Enabled = True

            If pblnFirstValueBlank = True Then alst.Add("")
            If pstrExchangeId = EX_BSE_VALUE OrElse pstrExchangeId = EX_NORVEVO_VALUE OrElse pstrExchangeId = GetExchangeId(EX_USE) Then
                If Not pstrInstrumentName Is Nothing AndAlso pstrInstrumentName.Length > 0 Then
                    ' Matching is by case-sensitive prefix of the instrument name; a name with
                    ' none of these prefixes adds no option type.
                    If pstrInstrumentName.StartsWith(OPTION_SERIES_FUT) Then
                        alst.Add(OPTION_TYPE_FUT)
                        ' Only FUT applies, so the combo is locked unless the caller asked to
                        ' manage enabling itself.
                        If pblnGoverEnableDisable = True Then pcboOptionType.Enabled = False
                    ElseIf pstrInstrumentName.StartsWith(OPTION_SERIES_OPTSTK) Then
                        alst.Add(OPTION_TYPE_CA)
                        alst.Add(OPTION_TYPE_PA)
                    ElseIf pstrInstrumentName.StartsWith(OPTION_SERIES_OPTIDX) Then
                        alst.Add(OPTION_TYPE_CE)
                        alst.Add(OPTION_TYPE_PE)
                    ElseIf pstrInstrumentName.StartsWith(OPTION_SERIES_OPTCUR) Then
                        alst.Add(OPTION_TYPE_CE)
                        alst.Add(OPTION_TYPE_PE)
                        alst.Add(OPTION_TYPE_CA)
                        alst.Add(OPTION_TYPE_PA)
                    End If
                Else
                    alst.Add(OPTION_TYPE_FUT)
                    alst.Add(OPTION_TYPE_CA)
                    alst.Add(OPTION_TYPE_CE)
                    alst.Add(OPTION_TYPE_PA)
                    alst.Add(OPTION_TYPE_PE)
                End If

            ElseIf pstrExchangeId = EX_NMCE_VALUE OrElse pstrExchangeId = EX_NCDEX_VALUE OrElse pstrExchangeId = EX_MCX_VALUE Then
                ' These exchanges only get FUT.
                alst.Add(OPTION_TYPE_FUT)
                If pblnGoverEnableDisable = True Then pcboOptionType.Enabled = False
            End If

            ' Any other exchange id leaves the list empty apart from the optional blank.
            pcboOptionType.Items.AddRange(CType(alst.ToArray(GetType(String)), String()))
            ' With a blank first entry this selects the blank.
            If pcboOptionType.Items.Count > 0 Then pcboOptionType.SelectedIndex = 0
        End Sub

        '''' <summary>
        '''' fn to get InstrumentType(depending on constants defined) on the basis of SegmentType
        '''' </summary>
        '''' <param name="pstrSegmentId">Segment Id</param>
        '''' <returns>array of Instruments</returns>
        '''' <remarks></remarks>
        Shared Function GetInstrumentNameBasedOnSegment(ByVal pstrSegmentId As String, Optional ByVal pstrMarketId As String = "") As String()
            Dim alst As New ArrayList
            ' Names are upper-cased so they compare equal with the upper-cased tests in GetSegment
            ' and GetSegmentIDBasedonInstrument.
            If pstrSegmentId = SGT_FUTURES_VALUE Then
                ' pstrMarketId must not be Nothing, since Trim on it would throw. With no market
                ' given, every futures type is offered, the currency one included.
                If pstrMarketId.Trim.Length > 0 Then
                    If pstrMarketId = MKT_CURRENCY_VALUE Then
                        alst.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                    Else
                        alst.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                        alst.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                        alst.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    End If
                Else
                    alst.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                    alst.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                    alst.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    alst.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                End If
            ElseIf pstrSegmentId = SGT_OPTIONS_VALUE Then
                alst.Add(INSTRUMENT_TYPE_OPTION_INDEX.ToUpper)
                alst.Add(INSTRUMENT_TYPE_OPTION_STOCK.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_CASH_VALUE Then
                alst.Add(INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUTURES_VALUE Then
                alst.Add(INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPTIONS_VALUE Then
                alst.Add(INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper)
            End If

            ' The equity segment and unknown ids give an empty array.
            Return CType(alst.ToArray(GetType(String)), String())
        End Function
        '''' <summary>
        '''' fn to get SegmentID(Value only) on the basis of Instrument Type and Symbol
        '''' </summary>
        '''' <param name="pstrInstrumentName">Instrument Name</param>
        '''' <param name="pstrSymbol">Symbol of the Scrip</param>
        '''' <returns>segment ID if instrument type is valid or if Instrument is empty and Symbol is not empty segment id for equity
        ''''Return -1 if Instrument type is invalid</returns>
        '''' <remarks></remarks> 
        Public Shared Function GetSegment(ByVal pstrInstrumentName As String, ByVal pstrSymbol As String) As Integer
            ' -1 is the result for anything unmatched, including a blank instrument with a blank
            ' symbol.
            GetSegment = -1
            If pstrInstrumentName Is Nothing Then
                If Not pstrSymbol Is Nothing Then
                    If pstrSymbol.Trim.Length > 0 Then
                        'Instrument Name is null and Symbol is not blank --> segment should be equity
                        GetSegment = CInt(SGT_EQUITY_VALUE)
                    End If
                End If
            Else
                ' Compared case-insensitively after trimming, matching the upper-cased names that
                ' GetInstrumentNameBasedOnSegment hands out. "COM" is also taken as commodity
                ' cash.
                pstrInstrumentName = pstrInstrumentName.Trim.ToUpper
                If pstrInstrumentName.Length = 0 Then
                    'Instrument name is blank
                    'Check for Symbol if Symbol is blank Segment is also blank
                    If Not pstrSymbol Is Nothing Then
                        If pstrSymbol.Trim.Length > 0 Then
                            'Instrument Name is blank and Symbol is not blank --> segment should be equity
                            GetSegment = CInt(SGT_EQUITY_VALUE)
                        End If
                    End If
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper OrElse _
                pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse _
                pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper Then
                    'Instrument name is for FUTURE and segment is FUTURE
                    GetSegment = CInt(SGT_FUTURES_VALUE)
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper OrElse pstrInstrumentName = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper Then
                    'Instrument name is OPTION and segment is OPTION
                    GetSegment = CInt(SGT_OPTIONS_VALUE)
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse pstrInstrumentName = "COM" Then
                    'Instrument name is COMMODITY_CASH and segment is COMMODITY_CASH
                    GetSegment = CInt(SGT_COMM_CASH_VALUE)
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper Then
                    'Instrument name is COMMODITY_FUTURE and segment is COMMODITY_FUTURE
                    GetSegment = CInt(SGT_COMM_FUTURES_VALUE)
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper Then
                    'Instrument name is COMMODITY_OPTION and segment is COMMODITY_OPTION
                    GetSegment = CInt(SGT_COMM_OPTIONS_VALUE)
                End If
            End If

        End Function
#Region "GetID"
        '''' <summary>
        '''' fn to get ExchangeID(Database synced only for valid values) on the basis of selection from ComboBox
        '''' </summary>
        '''' <param name="pcboExchange">ComboBox</param>
        '''' <returns>ExchangeID if Text is in Exchange[] and "0" if blank</returns>
        '''' <remarks></remarks>
        Function GetExchangeId(ByRef pcboExchange As ComboBox) As String
            Try
                ' Assigning the integer 0 stores the string "0", which the callers treat as no
                ' exchange.
                Dim strTempExID As String = 0
                If pcboExchange.Text.Trim = "" Then
                    GetExchangeId = strTempExID
                Else
                    For intCounter As Integer = 0 To EXCHANGES.Length - 1
                        If EXCHANGES(intCounter).Trim.ToUpper.Equals(pcboExchange.Text.Trim.ToUpper) Then
                            ' This returns the database id kept at the same position as the name,
                            ' whereas GetMarketId and GetSegmentId return the position itself. The
                            ' "All" entry at position 0 returns mArrExchangesID(0); a name not
                            ' found leaves "0".
                            strTempExID = mArrExchangesID(intCounter)
                            Exit For
                        End If
                    Next
                    GetExchangeId = strTempExID
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function
        Function GetExchangeId(ByVal pstrExchange As String) As String
            Try
                Dim strTempExID As String = 0
                If pstrExchange Is Nothing OrElse pstrExchange.Trim = "" Then
                    GetExchangeId = strTempExID
                Else
                    For intCounter As Integer = 0 To EXCHANGES.Length - 1
                        If EXCHANGES(intCounter).Trim.ToUpper.Equals(pstrExchange.Trim.ToUpper) Then
                            strTempExID = mArrExchangesID(intCounter)
                            Exit For
                        End If
                    Next
                    GetExchangeId = strTempExID
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function

        '''' <summary>
        '''' fn to get MarketID(Database synched only for valid values) on the basis of selection from ComboBox
        '''' </summary>
        '''' <param name="pcboMarket">ComboBox</param>
        '''' <returns>MarketID if Text is in MARKETS[] and "0" if blank</returns>
        '''' <remarks></remarks>
        Function GetMarketId(ByRef pcboMarket As ComboBox) As String
            Try
                Dim strTempMktID As String = 0
                If pcboMarket.Text.Trim = "" Then
                    GetMarketId = strTempMktID
                Else
                    For intCounter As Integer = 0 To MARKETS.Length - 1
                        If MARKETS(intCounter).Trim.ToUpper.Equals(pcboMarket.Text.Trim.ToUpper) Then
                            ' The market id is the position in MARKETS, not a value from
                            ' mArrMarketsID, so the name at MARKETS(2) gives "2".
                            strTempMktID = CStr(intCounter)
                            Exit For
                        End If
                    Next
                    GetMarketId = strTempMktID
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Nothing, blank and unknown names give "0"; an exception gives Nothing.
        ''' </summary>
        Function GetMarketId(ByVal pstrMarket As String) As String
            Dim strTempMktID As String = 0
            If pstrMarket Is Nothing Then
                Return strTempMktID
            ElseIf pstrMarket.Trim = "" Then
                Return strTempMktID
            End If

            Try
                For intCounter As Integer = 0 To MARKETS.Length - 1
                    ' Only the argument is trimmed; MARKETS entries are compared as stored.
                    If MARKETS(intCounter).ToUpper.Equals(pstrMarket.Trim.ToUpper) Then
                        strTempMktID = CStr(intCounter)
                        Exit For
                    End If
                Next
                Return strTempMktID
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function
        '''' <summary>
        '''' fn to get SegmentID(Database synced only for valid values) on the basis of selection from ComboBox
        '''' </summary>
        '''' <param name="pcboSegment">ComboBox</param>
        '''' <returns>SegmentID if Text is in Segment[] and "0" if blank</returns>
        '''' <remarks></remarks>
        Function GetSegmentId(ByRef pcboSegment As ComboBox) As String
            Dim strTempSegID As String = CStr(0) 'for all
            Try
                If pcboSegment.Text.Trim = "" Then
                    GetSegmentId = strTempSegID
                Else
                    For intCounter As Integer = 0 To SEGMENTS.Length - 1
                        If SEGMENTS(intCounter).Trim.ToUpper.Equals(pcboSegment.Text.Trim.ToUpper) Then
                            strTempSegID = CStr(intCounter)
                            Exit For
                        End If
                    Next
                    GetSegmentId = strTempSegID
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function
        Function GetSegmentId(ByVal pstrSegment As String) As String
            Dim strTempSegID As String = CStr(0) 'for all
            If pstrSegment Is Nothing OrElse pstrSegment.Trim = "" Then
                Return strTempSegID
            End If

            Try
                For intCounter As Integer = 0 To SEGMENTS.Length - 1
                    If SEGMENTS(intCounter).ToUpper.Equals(pstrSegment.Trim.ToUpper) Then
                        strTempSegID = CStr(intCounter)
                        Exit For
                    End If
                Next
                Return strTempSegID
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Function
#End Region

#Region "Get # String"
        '''' <summary>
        '''' fn to get ExchangeString(Constants Defined) on the basis of ExchangeID
        '''' </summary>
        '''' <param name="pstrExchangeId">Exchange Id</param>
        '''' <returns>Exchange[ExchangeID] if ExchangeID is Valid else ""</returns>
        '''' <remarks></remarks>
        Function GetExchangeString(ByRef pstrExchangeId As String) As String
            Try
                ' A non-numeric id makes CDbl throw; the Catch turns that into "".
                If Not pstrExchangeId Is Nothing AndAlso pstrExchangeId.Trim.Length > 0 AndAlso CDbl(pstrExchangeId.Trim) > 0 Then
                    If Me.IsValidExchange(pstrExchangeId) = True Then
                        ' EXCHANGES is indexed by the id itself, so this relies on each exchange
                        ' id equalling its position in EXCHANGES. OnExchangesChanged,
                        ' OnMarketChanged and GetValidExchanges use the id as a position in the
                        ' same way.
                        Return Me.EXCHANGES(CInt(pstrExchangeId))
                    Else
                        Return ""
                    End If
                Else
                    Return ""
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
                Return ""
            End Try
        End Function
        '''' <summary>
        '''' fn to get MarketString(Constants Defined) on the basis of MarketID
        '''' </summary>
        '''' <param name="pstrMarketId">Market Id</param>
        '''' <returns>Markets[MarketID] if MarketID is Valid else ""</returns>
        '''' <remarks></remarks>
        Function GetMarketString(ByVal pstrMarketId As String) As String
            Try
                If Not pstrMarketId Is Nothing AndAlso pstrMarketId.Trim.Length > 0 AndAlso CDbl(pstrMarketId.Trim) > 0 Then
                    If Me.IsValidMarket(pstrMarketId) = True Then
                        Return Me.MARKETS(CInt(pstrMarketId))
                    Else
                        Return ""
                    End If
                Else
                    Return ""
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
                Return ""
            End Try
        End Function
        '''' <summary>
        '''' fn to get SegmentString(Constants Defined) on the basis of SegmentID
        '''' </summary>
        '''' <param name="pstrSegmentId">Segment Id</param>
        '''' <returns>Segment[SegmentID] if SegmentID is greater than 0 else ""</returns>
        '''' <remarks></remarks>
        Function GetSegmentString(ByRef pstrSegmentId As String) As String
            Try
                If Not pstrSegmentId Is Nothing AndAlso pstrSegmentId.Trim.Length > 0 AndAlso CDbl(pstrSegmentId.Trim) > 0 Then
                    ' There is no validity check here: a position past the end throws and comes
                    ' back as "". CInt rounds, so "2.6" reads SEGMENTS(3), and "0.4" passes the
                    ' test above but reads SEGMENTS(0), "All".
                    Return Me.SEGMENTS(CInt(pstrSegmentId))
                Else
                    Return ""
                End If
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.StackTrace)
                System.Diagnostics.Debug.WriteLine(ex.Message)
                Return ""
            End Try
        End Function

#End Region

#Region "Set ComboBox selection on the basis of ID"
        '''' <summary>
        '''' fn to search ExchangeID in EXCHANGES() and returns Respected Exchange String else First Exchange and Sets combobox
        '''' </summary>
        '''' <param name="pcboExchange">Reference to Combo box</param>
        '''' <param name="pstrValue">Value to be searched</param>
        '''' <remarks>
        '''' commonly used for Exchange Selection changes event)
        '''' </remarks>
        Sub SetExchangeId(ByRef pcboExchange As ComboBox, ByVal pstrValue As String)
            Dim strTempExchange As String = Exchange(0)

            Try
                ' A non-numeric value throws in CDbl; the Finally still writes the text, so "All"
                ' is shown.
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                    pcboExchange.Text = strTempExchange
                Else
                    For i As Integer = 0 To mArrExchangesID.Length - 1
                        ' The match is on the id's string form, so "01" does not find id 1.
                        If pstrValue = mArrExchangesID(i).ToString Then
                            strTempExchange = EXCHANGES(i)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception

            Finally
                pcboExchange.Text = strTempExchange
            End Try
        End Sub
        Sub SetMarketId(ByRef pcboMarket As ComboBox, ByVal pstrValue As String)
            Dim strTempMarket As String = MARKETS(0), intExch As Integer, intMkt As Integer
            Try
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                    pcboMarket.Text = strTempMarket
                Else
                    For intExch = 1 To mArrExchangesID.Length - 1
                        For intMkt = 1 To mintMaxMarketId
                            ' Exit For leaves only the market loop; the exchange loop goes on and
                            ' a later match replaces the name found earlier.
                            If mArrMarketsID(intExch, intMkt).ToString = pstrValue Then
                                strTempMarket = Me.MARKETS(intMkt)
                                Exit For
                            End If
                        Next
                    Next
                End If
            Catch ex As Exception

            Finally
                pcboMarket.Text = strTempMarket
            End Try
        End Sub
        Sub SetSegmentId(ByRef pcboSegment As ComboBox, ByVal pstrValue As String)
            Dim strTempSegment As String = Segment(0)
            Try
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                    pcboSegment.Text = strTempSegment
                Else
                    For i As Integer = 0 To SEGMENTS.Length - 1
                        ' The value is taken as a position in SEGMENTS, so "2" selects
                        ' SEGMENTS(2); a value past the end leaves "All".
                        If CDbl(pstrValue) = i Then
                            strTempSegment = Me.SEGMENTS(i)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception

            Finally
                pcboSegment.Text = strTempSegment
            End Try
        End Sub

#End Region

#Region "EMS validation"
        '''' <summary>
        '''' This Function determines error in EMS combination
        '''' </summary>
        '''' <param name="pstrExchange">Exchange ID</param>
        '''' <param name="pstrSegment">Segment ID</param>
        '''' <param name="pstrMarket">Market ID</param>
        '''' <returns>
        '''' Valid Index for All two or three selected values
        '''' </returns>
        '''' <remarks>
        '''' Validate all cases except Exchange-Market-Segment, Exchange, Exchange-Market and Exchange-Segment
        '''' </remarks>
        Function ValidEMSCombination(ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String) As String
            ' Each key is the exchange id, the market position and the segment position written
            ' one after another as digits, so exchange id 2, market 2 and segment 3 give "223".
            ' The keys only line up while every id is a single digit. The function returns "" for
            ' an accepted combination and a message otherwise.
            Dim arrCombination_EMS() As String = {"111", "122", "123", "142", "211", "222", "223", "242", "334", "335", "336", "434", "435", "436", "534", "535", "536", "542", "634", "635", "636", "742"}
            Dim arrCombination_EM() As String = {"11", "12", "14", "21", "22", "24", "33", "43", "53", "54", "63", "74"}
            Dim arrCombination_ES() As String = {"11", "12", "13", "22", "23", "34", "35", "36", "44", "45", "46", "52", "54", "55", "56", "64", "65", "66", "72"}
            Dim arrCombination_MS() As String = {"11", "22", "23", "34", "35", "36", "42"}

            'If pstrExchange is not validating then comparing with given EMS combinations
            Dim intExch, intMkt, intSeg As Integer
            Dim strEMS As String
            Dim strValue As String
            ' "All" in any letter case and "" count as no selection. Exchange, segment or market
            ' alone, or none at all, is accepted without a table check.
            If String.Equals(pstrExchange, "ALL", StringComparison.OrdinalIgnoreCase) Then pstrExchange = "ALL"
            If String.Equals(pstrSegment, "ALL", StringComparison.OrdinalIgnoreCase) Then pstrSegment = "ALL"
            If String.Equals(pstrMarket, "ALL", StringComparison.OrdinalIgnoreCase) Then pstrMarket = "ALL"
            If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Compare market
                    If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Exchange-Market validation not valid
                        Return ""
                    End If
                End If
            End If
            If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") Then 'Exchange Selection made
                If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment not selected
                    If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market not selected 
                        Return ""
                    End If
                End If
            End If
            If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selected
                    If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market not selected (Segment Selection made)
                        Return ""
                    End If
                End If
            End If

            If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment not selected
                    If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then  'Market Selection made
                        Return "" 'Return Valid
                    End If
                End If
            End If

            'Case 2 
            If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection not made
                    If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                        ' An exchange name not found in EXCHANGES yields "0", and no key in these
                        ' tables starts with 0, so it is reported as invalid.
                        strValue = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
                        'Check whether Exch-Mkt is in list else return 0
                        For intMkt = 0 To arrCombination_EM.Length - 1 'intMkt is used for counting
                            If (arrCombination_EM(intMkt) = strValue) Then
                                Return ""
                            End If
                        Next
                        Return "Invalid combination of Exchange-Market"
                    End If
                End If
            End If

            'Case 3
            If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                    If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection not made
                        strValue = GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
                        'Check whether Exch-Segment is in list else return 0
                        For intSeg = 0 To arrCombination_ES.Length - 1 'intSeg is used for counting
                            If (arrCombination_ES(intSeg) = strValue) Then
                                Return ""
                            End If
                        Next
                        Return "Invalid combination of Exchange-Segment"
                    End If
                End If
            End If

            'Case 4
            If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                    If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                        ' The key here is market then segment, so market 2 with segment 3 gives
                        ' "23".
                        strValue = GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                        'Check whether Mkt-Segment is in list else return 0
                        For intSeg = 0 To arrCombination_MS.Length - 1 'intSeg is used for counting
                            If (arrCombination_MS(intSeg) = strValue) Then
                                Return ""
                            End If
                        Next
                        Return "Invalid combination of Market-Segment"
                    End If
                End If
            End If

            ' Reached only when exchange, market and segment are all selected. The key order is
            ' exchange, market, segment, although the parameters arrive as exchange, segment,
            ' market.
            strValue = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
            For intExch = 0 To arrCombination_EMS.Length - 1 'intExch is used for counting
                If (arrCombination_EMS(intExch) = strValue) Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Exchange-Market-Segment"
        End Function
        ''' <summary>
        ''' With no category every path returns "", so exchange, market and segment are not checked
        ''' against each other here; that check is in ValidEMSCombination. With a category, each key
        ''' starts with the value from GetCategory and the other ids follow in the order built in
        ''' each branch.
        ''' </summary>
        Function ValidCategoryEMSCombination(ByVal pstrCategory As String, ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String, Optional ByVal pblnCategoryWise As Boolean = False) As String
            Dim arrCombination_CEMS() As String = {"1111", "1122", "1123", "1142", "1211", "1222", "1223", "1242", "1742", "1542", "2334", "2335", "2336", "2434", "2435", "2436", "2534", "2535", "2536"}
            Dim arrCombination_CE() As String = {"11", "12", "17", "15", "23", "24", "25", "26"}
            Dim arrCombination_CM() As String = {"111", "112", "114", "121", "122", "124", "174", "154", "233", "243", "253", "263"}
            Dim arrCombination_CS() As String = {"111", "112", "113", "122", "123", "172", "152", "234", "235", "236", "244", "245", "246", "254", "255", "256", "264", "265", "266"}
            Dim arrCombination_EMS() As String = {"111", "122", "123", "142", "234", "235", "236"}
            Dim arrCombination_EM() As String = {"11", "12", "14", "23"}
            Dim arrCombination_ES() As String = {"11", "12", "13", "24", "25", "26"}

            'If pstrExchange is not validating then comparing with given EMS combinations
            Dim i, j, k, l, m, n, o As Integer
            Dim strEMS As String
            Dim strValue As String
            If (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Check. If true then do check on market, exchange and segment
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Compare market
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Exchange-Market validation not valid
                            Return ""
                        End If
                    End If
                End If
            End If

            If (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Check. If true then do check on market, exchange and segment
                If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") Then 'Exchange Selection made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment not selected
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market not selected 
                            Return ""
                        End If
                    End If
                End If
            End If

            If (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Check. If true then do check on market, exchange and segment
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment selected
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market not selected 
                            Return ""
                        End If
                    End If
                End If
            End If

            If (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Check. If true then do check on market, exchange and segment
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment not selected
                        If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                            Return ""
                        End If
                    End If
                End If
            End If

            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Check
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment not selected
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market not selected 
                            ' Category alone is accepted unless pblnCategoryWise is set; the
                            ' message then names Category-Market-Segment.
                            If pblnCategoryWise Then
                                Return "Invalid combination of Category-Market-Segment"
                            End If
                            Return ""
                        End If
                    End If
                End If
            End If

            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection not made
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection not made
                            ' An unknown category gives an empty prefix from GetCategory, so while
                            ' ids are single digits the key is one digit shorter than every entry
                            ' and never matches.
                            strValue = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange)
                            'Check whether Cat-Exch is in list else return 0
                            For i = 0 To arrCombination_CE.Length - 1 'i,j,k,l are used for counting
                                If (arrCombination_CE(i) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Exchange"
                        End If
                    End If
                End If
            End If
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection not made
                        If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                            ' Category-market keys are looked up in arrCombination_EM; in this
                            ' function that table is keyed category then market, e.g. category 2
                            ' with market 3 gives "23".
                            strValue = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket)
                            'Check whether Cat-Mkt is in list else return 0
                            For j = 0 To arrCombination_EM.Length - 1 '
                                If (arrCombination_EM(j) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Market"
                        End If
                    End If
                End If
            End If
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection not made
                            ' Category-segment keys are looked up in arrCombination_ES, keyed
                            ' category then segment here.
                            strValue = GetCategory(pstrCategory.Trim) & GetSegmentId(pstrSegment)
                            'Check whether Cat-Segment is in list else return 0
                            For k = 0 To arrCombination_ES.Length - 1 '
                                If (arrCombination_ES(k) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Segment"
                        End If
                    End If
                End If
            End If
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                    If (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection not made
                        If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                            ' This table is keyed category, exchange, market, so category 1,
                            ' exchange 1, market 2 gives "112".
                            strValue = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
                            For l = 0 To arrCombination_CM.Length - 1 '
                                If (arrCombination_CM(l) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Exchange-Market"
                        End If
                    End If
                End If
            End If
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                    If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                        If (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection not made
                            strValue = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
                            For m = 0 To arrCombination_CS.Length - 1 '
                                If (arrCombination_CS(m) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Exchange-Segment"
                        End If
                    End If
                End If
            End If
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection not made
                    If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                        If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                            ' Category-market-segment keys are looked up in arrCombination_EMS,
                            ' keyed category, market, segment here.
                            strValue = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                            For n = 0 To arrCombination_EMS.Length - 1 '
                                If (arrCombination_EMS(n) = strValue) Then
                                    Return ""
                                End If
                            Next
                            Return "Invalid combination of Category-Market-Segment"
                        End If
                    End If
                End If
            End If
            'Case 5 (CEMS)
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                If Not (pstrExchange = "ALL" OrElse pstrExchange = "") Then 'Exchange Selection made
                    If Not (pstrSegment = "ALL" OrElse pstrSegment = "") Then 'Segment Selection made
                        If Not (pstrMarket = "ALL" OrElse pstrMarket = "") Then 'Market Selection made
                            strValue = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                            For o = 0 To arrCombination_CEMS.Length - 1 'o is used for counting
                                If (arrCombination_CEMS(o) = strValue) Then
                                    Return ""
                                End If
                            Next
                        End If
                    End If
                End If
            End If

            ' A selected category reaches this line only when the four-part key found no match.
            If Not (pstrCategory = "" OrElse pstrCategory = "ALL") Then 'Category Selection made
                Return "Invalid combination of Category-Exchange-Market-Segment"
            ElseIf (pstrCategory = "" OrElse pstrCategory = "ALL") Then
                Return ""
            End If

        End Function
        '''' <summary>
        '''' fn to get SegmentID on the basis of Instrument Type
        '''' </summary>
        '''' <param name="pstrInstrumentType">Instrument Type</param>
        '''' <returns>Segment ID if input is valid else returns 0</returns>
        '''' <remarks></remarks>
        Shared Function GetSegmentIDBasedonInstrument(ByVal pstrInstrumentType As String) As Integer
            ' Unknown types give 0 here, where GetSegment gives -1, and "OPTINT" counts as options
            ' here but not in GetSegment.
            Dim intTemp As Integer
            Try
                ' A Nothing argument skips the block and the function returns its default, 0.
                If Not pstrInstrumentType Is Nothing Then
                    If pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper OrElse _
                    pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse _
                    pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper Then
                        intTemp = CInt(SGT_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper OrElse pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = "OPTINT".ToUpper Then
                        intTemp = CInt(SGT_OPTIONS_VALUE)
                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse pstrInstrumentType.Trim.ToUpper = "COM" Then
                        intTemp = CInt(SGT_COMM_CASH_VALUE)
                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper Then
                        intTemp = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper Then
                        intTemp = CInt(SGT_COMM_OPTIONS_VALUE)
                    Else
                        intTemp = 0
                    End If
                    Return intTemp
                End If
            Catch ex As Exception
                ' After the message box the function returns 0.
                MessageBox.Show(ex.Message, "Error in getting Segment id based on Instrument", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function
        '''' <summary>
        '''' fn to get MarketID on the basis of Segment ID
        '''' </summary>
        '''' <param name="pstrSegmentId">Segment ID</param>
        '''' <returns>MarketID</returns>
        '''' <remarks></remarks>
        Function GetMarketIDBasedOnSegmentId(ByVal pstrSegmentId As String) As Integer
            ' Blank or zero gives 0 and no match gives -1, so the two cases stay apart. A
            ' non-numeric id throws from CDbl here, outside any Try.
            If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 OrElse CDbl(pstrSegmentId) = 0 Then
                Return 0
            End If
            Dim intExch, intMkt, intSeg As Integer

            ' seg_exchange_market_segment_values [segmentid][1] : 1=Security , 2=Derivative
            For intExch = 1 To mArrExchangesID.Length - 1
                For intMkt = 1 To mintMaxMarketId
                    For intSeg = 1 To mintMaxSegmentId
                        ' This compares the stored segment values, not segment positions, and
                        ' returns the market position of the first hit in exchange-then-market
                        ' order.
                        If mArrSegmentsID(intExch, intMkt, intSeg) = CDbl(pstrSegmentId) Then
                            Return intMkt
                        End If
                    Next
                Next
            Next
            Return -1
        End Function
#End Region

#Region "Valid Values Check "
        '''' <summary>
        '''' fn to check if given ExchangeId is Present in Database and syncronised
        '''' </summary>
        '''' <param name="pstrExchangeId">Exchange Id</param>
        '''' <returns>True if Exchange Id in Arry of Exchanges else False</returns>
        '''' <remarks></remarks>
        Function IsValidExchange(ByVal pstrExchangeId As String) As Boolean
            Try
                If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then
                    Return False
                End If
                For i As Integer = 1 To mArrExchangesID.Length - 1
                    ' Slot 0 belongs to "All" and is skipped. A non-numeric id throws in CDbl, and
                    ' the empty Catch lets the function return its default, False.
                    If mArrExchangesID(i) = CDbl(pstrExchangeId) Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
            Finally
            End Try
        End Function
        '''' <summary>
        '''' fn to check if given MarketId is Present in Database and syncronised
        '''' </summary>
        '''' <param name="pstrMarketId">Market Id</param>
        '''' <returns>True if Market Id in Arry of Markets else False</returns>
        '''' <remarks></remarks>
        Function IsValidMarket(ByVal pstrMarketId As String) As Boolean
            Try
                If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                    Return False
                End If
                For i As Integer = 1 To MARKETS.Length - 1
                    ' GetMarketId returns CStr(i), so only the exact strings "1" up to the last
                    ' MARKETS position pass; "01" or " 1" fail, and mArrMarketsID is never
                    ' consulted.
                    If GetMarketId(MARKETS(i)) = pstrMarketId Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
            Finally
            End Try
        End Function
        '''' <summary>
        '''' fn to check if given SegmentId is Present in Database and syncronised
        '''' </summary>
        '''' <param name="pstrSegmentId">Segment Id</param>
        '''' <returns>True if Segment Id in Array of Segments else False</returns>
        '''' <remarks></remarks>
        Function IsValidSegment(ByVal pstrSegmentId As String) As Boolean
            Try
                If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 Then
                    Return False
                End If
                For i As Integer = 1 To SEGMENTS.Length - 1
                    ' As for markets, only the exact position strings "1" up to the last SEGMENTS
                    ' position pass.
                    If GetSegmentId(Segment(i)) = pstrSegmentId Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
            Finally
            End Try
        End Function
#End Region

#Region "EMS ComboBox selection changes"

        '''' <summary>
        '''' Fills MarketCombo and Segment Combo On behalf of Exchange Selected in Exchange Combo
        '''' </summary>
        '''' <param name="pcboExchange">Exchange ComboBox</param>
        '''' <param name="pcboMarket">Market ComboBox</param>
        '''' <param name="pcboSegment">Segment ComboBox</param>
        '''' <remarks>
        '''' Called in SelectionChangeCommitedEvent of Exchange Combo
        '''' pblnAllFlag = true  for Adding All in MarketsCombo and Segment Combo 
        '''' (i.e SelectionChangeCommitedEvent for ExchangeCombo)
        '''' pblnAllFlag = false for not Adding All in MarketsCombo and Segment Combo
        '''' (i.e When enteries of markets combo is selected [methods is called from Market Change combo]
        '''' don't add all in that case )
        '''' </remarks>
        Sub OnExchangesChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, Optional ByRef pobjCategory As ComboBox = Nothing)
            Dim strExchangeId As String
            Dim intExchangeId As Integer
            ' To fill market and segment combo along with exchange
            strExchangeId = Me.GetExchangeId(pcboExchange)

            pcboMarket.Items.Clear()
            If Not pcboSegment Is Nothing Then pcboSegment.Items.Clear()

            Dim intExchangeCnt, intMarketCnt, intSegmentCnt As Integer
            ' No exchange chosen, or a lookup that found nothing, fills from every exchange. A
            ' Nothing id compares equal to "" in VB, so a failed lookup lands here too.
            If strExchangeId = "" OrElse strExchangeId = "0" Then
                ' Both loops start at 0 and run over every EXCHANGES and MARKETS position, so the
                ' arrays must span all of them.
                For intExchangeCnt = 0 To EXCHANGES.Length - 1 'all means No need of validation
                    For intMarketCnt = 0 To MARKETS.Length - 1
                        If Not pobjCategory Is Nothing AndAlso pobjCategory.Text <> "" AndAlso pobjCategory.Text <> "ALL" Then
                            ' The stored values in mArrMarketsID are used as positions in MARKETS,
                            ' so they must lie between 0 and the last market position; a zero maps
                            ' to "All". Segment values index SEGMENTS the same way.
                            If Me.ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, "", MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt))) = "" Then
                                If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt))) Then
                                    ' With pblnAllFlag set, zero entries come through as "All",
                                    ' added once; without it, zero entries are skipped.
                                    If pblnAllFlag = True Then
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                                    Else
                                        If mArrMarketsID(intExchangeCnt, intMarketCnt) > 0 Then
                                            pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                                        End If
                                    End If
                                End If
                                If Not pcboSegment Is Nothing Then
                                    For intSegmentCnt = 0 To SEGMENTS.Length - 1
                                        ' The segment is checked with the current exchange text
                                        ' and this market name; the parameter order is segment
                                        ' before market.
                                        If Me.ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)), MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt))) = "" Then
                                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt))) Then
                                                If pblnAllFlag = True Then
                                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                                Else
                                                    If mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt) > 0 Then
                                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Else
                            If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt))) Then
                                If pblnAllFlag = True Then
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                                Else
                                    If mArrMarketsID(intExchangeCnt, intMarketCnt) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                                    End If
                                End If
                            End If
                            If Not pcboSegment Is Nothing Then
                                For intSegmentCnt = 0 To SEGMENTS.Length - 1
                                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt))) Then
                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                        Else
                                            If mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
            Else
                ' The exchange id is used directly as the first array index.
                intExchangeCnt = CInt(strExchangeId)
                ' Fill Market combo
                For intMarketCnt = 0 To MARKETS.Length - 1
                    If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt))) Then
                        If pblnAllFlag = True Then
                            pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                        Else
                            If mArrMarketsID(intExchangeCnt, intMarketCnt) > 0 Then
                                pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeCnt, intMarketCnt)))
                            End If
                        End If
                    End If
                    If Not pcboSegment Is Nothing Then
                        For intSegmentCnt = 0 To SEGMENTS.Length - 1
                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt))) Then
                                If pblnAllFlag = True Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                Else
                                    If mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketCnt, intSegmentCnt)))
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' An exchange is listed when category and exchange pass alone, its markets when the pair
        ''' with that market passes, and segments for each market as it is first listed.
        ''' </summary>
        Sub OnCategoryChanged(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox)
            Dim strCategory As String
            strCategory = pcboCategory.Text
            Dim intExchangeCnt As Integer
            pcboExchange.Items.Clear()
            pcboMarket.Items.Clear()
            pcbosegment.Items.Clear()
            For intExchangeCnt = 0 To Exchange.Length - 1
                If Me.ValidCategoryEMSCombination(strCategory, Exchange(intExchangeCnt), "", "") = "" Then

                    ' Markets and segments are filled only the first time an exchange name is
                    ' added.
                    If Not pcboExchange.Items.Contains(Exchange(intExchangeCnt)) Then
                        pcboExchange.Items.Add(Exchange(intExchangeCnt))

                        Dim intMcount, intScount As Integer
                        For intMcount = 0 To MARKETS.Length - 1
                            If Me.ValidCategoryEMSCombination(strCategory, Exchange(intExchangeCnt), "", Market(intMcount)) = "" Then
                                If Not pcboMarket.Items.Contains(MARKETS(intMcount)) Then

                                    pcboMarket.Items.Add(Market(intMcount))
                                    For intScount = 0 To SEGMENTS.Length - 1
                                        If Me.ValidCategoryEMSCombination(strCategory, EXCHANGES(intExchangeCnt), SEGMENTS(intScount), Market(intMcount)) = "" Then
                                            If Not pcbosegment.Items.Contains(Segment(intScount)) Then
                                                pcbosegment.Items.Add(Segment(intScount))
                                            End If

                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End Sub


        '''' <summary>
        '''' Fills Segment Combo On behalf of Exchange and Market Selected in Exchange Combo and Market Combo
        '''' </summary>
        '''' <param name="pcboExchange">Exchange ComboBox</param>
        '''' <param name="pcboMarket">Market ComboBox</param>
        '''' <param name="pcboSegment">Segment ComboBox</param>
        '''' <remarks>
        '''' Called in SelectionChangeCommitedEvent of Market Combo
        '''' pblnAllFlag = true  for Adding All in Segment Combo 
        '''' (i.e SelectionChangeCommitedEvent for MarketCombo)
        '''' pblnAllFlag = false for not Adding All in MarketsCombo
        '''' (i.e When enteries of Segment combo is selected [methods is called from Segment Change combo]
        '''' don't add all in that case )
        '''' </remarks>
        Sub OnMarketChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing)
            Dim intExchangeId, intMarketId As Integer

            pcboSegment.Items.Clear()

            ' The exchange comes back as its database id and the market as its position in
            ' MARKETS; both are then used as array indexes.
            Dim strEI As String = Me.GetExchangeId(pcboExchange)
            If strEI.Trim = "" Then
                intExchangeId = 0
            Else
                intExchangeId = CInt(strEI)
            End If

            Dim strMI As String = Me.GetMarketId(pcboMarket)
            If strMI.Trim = "" Then
                intMarketId = 0
            Else
                intMarketId = CInt(strMI)
            End If

            Dim intExchangeCnt, intMarketCnt, intSegmentCnt, intSegmentCntAll As Integer
            ' With nothing chosen and a category given, only segments valid for that category are
            ' listed; otherwise every available segment plus "All".
            If intMarketId = 0 AndAlso intExchangeId = 0 Then
                If Not pcboCategory Is Nothing Then
                    For intSegmentCntAll = 0 To Me.SEGMENTS.Length - 1
                        If Me.ValidCategoryEMSCombination(pcboCategory.Text, "", SEGMENTS(intSegmentCntAll), "") = "" Then
                            pcboSegment.Items.Add(Segment(intSegmentCntAll))
                        End If
                    Next
                Else
                    Me.FillSegmentCombo(pcboSegment, True)
                End If
            ElseIf intMarketId = 0 AndAlso intExchangeId <> 0 Then
                For intMarketCnt = 0 To MARKETS.Length - 1
                    For intSegmentCnt = 0 To SEGMENTS.Length - 1
                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt))) Then

                            If Not pcboCategory Is Nothing AndAlso pcboCategory.Text <> "" AndAlso pcboCategory.Text <> "ALL" Then
                                If pblnAllFlag = True Then
                                    ' The first name reached is added without any check, then the
                                    ' flag is cleared so later entries need a non-zero value.
                                    ' pblnAllFlag is ByVal, so the caller's value stays as it was.
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt)))
                                    pblnAllFlag = False
                                Else
                                    ' Later entries must also pass the category check against the
                                    ' current exchange and market text.
                                    If Me.ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt)), pcboMarket.Text) = "" Then
                                        If mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt)))
                                        End If
                                    End If
                                End If
                            Else
                                If pblnAllFlag = True Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt)))
                                    pblnAllFlag = False
                                Else
                                    If mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketCnt, intSegmentCnt)))
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            Else
                If intExchangeId = 0 AndAlso intMarketId <> 0 Then
                    ' Every exchange position from 0 is scanned for the chosen market.
                    For intExchangeCnt = 0 To EXCHANGES.Length - 1
                        For intSegmentCnt = 0 To SEGMENTS.Length - 1
                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketId, intSegmentCnt))) Then
                                If pblnAllFlag = True Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketId, intSegmentCnt)))
                                    pblnAllFlag = False
                                Else
                                    If mArrSegmentsID(intExchangeCnt, intMarketId, intSegmentCnt) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeCnt, intMarketId, intSegmentCnt)))
                                    End If
                                End If
                            End If
                        Next
                    Next
                Else
                    For intSegmentCnt = 0 To SEGMENTS.Length - 1
                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketId, intSegmentCnt))) Then
                            If pblnAllFlag = True Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketId, intSegmentCnt)))
                                pblnAllFlag = False
                            Else
                                If mArrSegmentsID(intExchangeId, intMarketId, intSegmentCnt) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeId, intMarketId, intSegmentCnt)))
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End Sub
#End Region

#Region "EMS Arrays of Valid Values"
        '''' <summary>
        '''' Valid names of all Exchanges based on Exchange Ids
        '''' </summary>
        '''' <returns>Strings of valid exchange Names</returns>
        '''' <remarks></remarks>
        Function GetValidExchanges(Optional ByVal pblnAll As Boolean = True) As String()
            Try
                ' Dim a(n) in VB gives n+1 slots, so this holds one slot per id, less the "All"
                ' slot when pblnAll is False; slots of zero ids stay Nothing. With 8 ids and
                ' pblnAll False, names go to slots 0 to 6.
                Dim arrExchanges(mArrExchangesID.Length - 1 - If(pblnAll, 0, 1)) As String
                Dim i, j, iOffset As Integer
                If Not pblnAll Then
                    iOffset = 1
                Else
                    iOffset = 0
                    arrExchanges(0) = "All"
                End If
                For i = 1 To mArrExchangesID.Length - 1
                    If mArrExchangesID(i) <> 0 Then
                        arrExchanges(i - iOffset) = Exchange(i)
                    End If
                Next
                ' An exception ends in the empty Catch and the function returns Nothing.
                Return arrExchanges
            Catch ex As Exception
            Finally
            End Try
        End Function
        '''' <summary>
        '''' Valid names of all Exchanges for given Market based on Exchange Ids
        '''' </summary>
        '''' <returns>Strings of valid exchange Names</returns>
        '''' <remarks></remarks>
        Function GetValidExchanges(ByVal pintMarketId As Integer) As String()
            Dim i As Integer
            Dim arrTemp As String()
            Dim alstExchanges As New ArrayList
            Try
                For i = 1 To mArrExchangesID.Length - 1
                    ' pintMarketId is a market position used as the second index.
                    If mArrMarketsID(i, pintMarketId) <> 0 Then
                        ' The id, not the position, is passed to GetExchangeString, which reads it
                        ' as a position.
                        alstExchanges.Add(GetExchangeString(mArrExchangesID(i)))
                    End If
                Next
                ' With no exchanges found this makes an empty array, not Nothing.
                ReDim arrTemp(0 To alstExchanges.Count - 1)
                For i = 0 To alstExchanges.Count - 1
                    arrTemp(i) = CStr(alstExchanges(i))
                Next
                Return arrTemp
            Catch ex As Exception
            Finally
            End Try
        End Function
        '''' <summary>
        '''' Valid names of all Markets based on Market Ids
        '''' </summary>
        '''' <returns>Strings of valid Market Names</returns>
        '''' <remarks></remarks>
        Function GetValidMarkets(Optional ByVal pblnAll As Boolean = True) As String()
            Try
                Dim i, j, iOffset As Integer
                ' mintMaxMarketId+1 slots; each market keeps its own position less the offset, so
                ' unavailable markets leave Nothing gaps. With a maximum of 4 and pblnAll False,
                ' markets 1 to 4 go to slots 0 to 3 and slot 4 stays Nothing.
                Dim arrMarkets(mintMaxMarketId) As String
                Dim hstbMarket As New Hashtable
                If Not pblnAll Then
                    iOffset = 1
                Else
                    iOffset = 0
                    arrMarkets(0) = "All"
                End If
                For i = 1 To mArrExchangesID.Length - 1
                    For j = 1 To mintMaxMarketId
                        If mArrMarketsID(i, j) <> 0 Then
                            ' The Hashtable keeps a market offered by several exchanges from being
                            ' written twice.
                            If Not hstbMarket.Contains(Market(j)) Then
                                hstbMarket.Add(Market(j), Market(j))
                                arrMarkets(j - iOffset) = Market(j)
                            End If
                        End If
                    Next
                Next
                Return arrMarkets
            Catch ex As Exception
            Finally
            End Try
        End Function
        Function GetValidSegments(Optional ByVal pblnAll As Boolean = True) As String()
            Try
                Dim i, j, k, iOffset As Integer
                ' Sized and filled like GetValidMarkets: position less offset, with Nothing for
                ' segments no exchange and market offers.
                Dim arrSegments(mintMaxSegmentId) As String
                Dim hstbSegments As New Hashtable
                If Not pblnAll Then
                    iOffset = 1
                Else
                    iOffset = 0
                    arrSegments(0) = "All"
                End If
                For i = 1 To mArrExchangesID.Length - 1
                    For j = 1 To mintMaxMarketId
                        For k = 1 To mintMaxSegmentId
                            If mArrSegmentsID(i, j, k) <> 0 Then
                                If Not hstbSegments.Contains(Segment(k)) Then
                                    hstbSegments.Add(Segment(k), Segment(k))
                                    arrSegments(k - iOffset) = Segment(k)
                                End If
                            End If
                        Next
                    Next
                Next
                Return arrSegments
            Catch ex As Exception
            Finally
            End Try
        End Function
        ''' <summary>
        ''' Declared with no return type, so it returns Object; callers join it with &amp;. Nothing
        ''' or an unknown category gives "", and matching ignores case and outer spaces.
        ''' </summary>
        Function GetCategory(ByVal pstrCategory As String)
            Dim strCategoryID As String = ""
            If pstrCategory Is Nothing Then
                Return strCategoryID
            End If

            If pstrCategory.Trim.ToUpper = CTGRY_SECURITIES.ToUpper Then
                strCategoryID = CTGRY_SECURITIES_VALUE
            ElseIf pstrCategory.Trim.ToUpper = CTGRY_COMMODITIES.ToUpper Then
                strCategoryID = CTGRY_COMMODITIES_VALUE
            End If

            Return strCategoryID
        End Function
#End Region

    End Class


End Namespace

'<END OF FILE>
