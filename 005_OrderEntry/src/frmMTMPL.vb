' Shows three running totals (MTM, P/L and their sum) across all of the user's net positions, kept
' in a Hashtable keyed "token^exch^mkt^user^DelIntra". On load it builds the ListNetPosition
' request parameters and fetches positions asynchronously. FillDataHash then rebuilds the hash,
' the token lists and the totals, and subscribes the tokens with an OPENMBP message. Price
' broadcasts arrive through UpdateOnlineMTM, which runs RefreshMTM on the UI thread to reprice the
' matching entries. Position changes arrive through AutoRefresh, which either recalculates one
' entry in place or fetches and merges fresh rows, from the local database or from the server.
' Closing sends CLOSEMBP for tokens no other open window still uses, then saves the window
' location.
Imports Constants
Imports Constants.General
Imports Constants.MessageIdentifiers
Imports HTTPRequestHelper.HTTPHelper

''' <summary>
''' frmMTMPL : Form for Running Profit & Loss 
''' </summary>
''' 
Public Class frmMTMPL


    ''' <summary>
    ''' Per-position values stored as Hashtable values; being a Structure, reading one out of the
    ''' hash gives a copy, so any change must be assigned back to the hash to take effect.
    ''' </summary>
    Private Structure DataHashValues
        ''' <summary>
        ''' Signed carry-forward quantity; its sign picks which way the price difference is taken
        ''' when MTM is computed, and zero leaves the stored MTM untouched.
        ''' </summary>
        Dim CFQTY As Double
        ''' <summary>
        ''' Carry-forward average price; ReCalculateValues always stores it as an absolute value.
        ''' </summary>
        Dim CFAPR As Double
        ''' <summary>
        ''' Price last used for MTM; RefreshMTM skips repricing when a broadcast close price equals
        ''' it.
        ''' </summary>
        Dim LTP As Double
        ''' <summary>
        ''' After any recalculation this already has PL subtracted; the MTM total is the plain sum
        ''' of this field over all entries.
        ''' </summary>
        Dim MTM As Double
        ''' <summary>
        ''' Summed over all entries into mdblPLTotal.
        ''' </summary>
        Dim PL As Double
    End Structure

#Region "ENUM"

    ''' <summary>
    ''' Indexes into mstrNameParameters and mstrValueParameters, so each request parameter name and
    ''' its value share one slot.
    ''' </summary>
    Enum Net_Pos_Parameters
        Exchange = 0
        Market = 1
        Segment = 2
        Symbol = 3
        Series = 4
        IntraDay = 5
        InstrumentType = 6
        OptionType = 7
        Account = 8
        Group = 9
        Aggregate = 10
        Token = 11
        BroughtForward = 12
        CarryForward = 13
        DaysPosition = 14
        USID = 15
        SIZE = 16
    End Enum

    ''' <summary>
    ''' Ordinals naming the columns of a net-position row, from TOKEN at 0 to MKT at 9.
    ''' </summary>
    Enum List_Net_Position
        TOKEN = 0
        EXCHANGE
        SEGMENT
        CFQTY
        CFAVPR
        CMP
        M2M
        PL
        SYMBOL
        MKT
    End Enum
#End Region

#Region "Data Members"


    'Delegate to perform Threaded operations
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)
    'Contains Name of all parameters being passed to Get Data from Servlet
    Private mstrNameParameters(18) As String
    'Contains Value of all parameters to be passed to Get Data From Servlet
    Private mstrValueParameters(18) As String

    'HashTable containing MTM Data
    Private mobjDataHash As Hashtable
    ''''''' Stores all tokens valid for MTM
    Private mobjTokenColl As New ArrayList
    ''''''' Stores all tokens required for refresh value
    Private mobjRefreshTokenColl As New ArrayList
    ''' <summary>
    ''' Accumulates "key~" for every token key ever subscribed; GetOpenMessage and a forced
    ''' sendOpenMBPMessage send it whole, and FillDataHash empties it before a full reload.
    ''' </summary>
    Private mobjTokenstring As New Text.StringBuilder

    '''''''' Stores overall MTM Total
    Private mdblM2MTotal As Double = 0
    '''''''' Stores Overall P/L Total
    Private mdblPLTotal As Double = 0
    '''''''' Flag to check if Window is in refresh mode
    Private mblnIsRefreshing As Boolean = False
    Private mouse_offset As System.Drawing.Point = New System.Drawing.Point()   ''''declares the point offset used to move the borderless form around
    Private newLocation As New System.Drawing.Point   ''''declares the  new location of the window after being dragged 
    ''' <summary>
    ''' mintLeft and mintRight hold the X and Y of the mouse-down point relative to the clicked
    ''' control; MouseMove shifts the form by the difference from them.
    ''' </summary>
    Private mintLeft As Integer ''''Left point 
    Private mintRight As Integer ''''top point
    Private mblnClick As Boolean = False   'Check if mouse is clicked or not


    'Screen object for Net Position
    Private mobjNetPositionScreen As LocalDb.ScreenSQL

    'Broadcast
    Private mintExchId As String = ""
    ''' <summary>
    ''' Exchange, market and token of the broadcast last handled by ReCalculateValues; together with
    ''' mstruserID and mstrDelIntra they form the hash key looked up there.
    ''' </summary>
    Private mintMktId As String = ""
    Private mstrTokenVal As String = ""

    ''' <summary>
    ''' Read from header field 8 of the broadcast; its value picks the branch in ReCalculateValues
    ''' (1; 3, 4, 6; 2, 5).
    ''' </summary>
    Private mMPCnid As Short
    Private mstruserID As String

    Private mdblPL As Double = 0

    ''' <summary>
    ''' Start-of-day buy/sell quantities and amounts looked up for the token being recalculated.
    ''' </summary>
    Private mSDvalue As LDB.StartOfDayPositions.SDvalues
    ''' <summary>
    ''' Working values of ReCalculateValues are form fields rather than locals, so two
    ''' recalculations must never overlap; AutoRefresh holds SyncLock Me around them.
    ''' </summary>
    Private mSdNetAmnt As Long = 0
    Private mSdNetQty As Long = 0
    Private mlngBuyQty As Long = 0
    Private mlngSellQty As Long = 0
    Private mdblBuyVal As Double = 0
    Private mdblSellVal As Double = 0
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long
    Private mdblCFVal As Double = 0
    Private mdblCfApr As Double = 0
    Private mlngCfQty As Long = 0
    Private mstrDelIntra As String = ""
    Private mlngBroadLot As Long = 0
    Private mstrBroadCastMsg As String = ""

    '''''''''''''For refresshing M2M 
    Private mtmThread As Threading.Thread
    ''' <summary>
    ''' Handle of the last BeginInvoke in UpdateOnlineMTM, polled there until RefreshMTM has
    ''' finished.
    ''' </summary>
    Private IAsyncResult As IAsyncResult
    ''' <summary>
    ''' Snapshot of mobjDataHash enumerated by RefreshMTM, so that assigning entries of the live
    ''' hash inside the loop does not disturb the enumeration.
    ''' </summary>
    Private cloneDataHash As New Hashtable


#End Region

#Region "Enumeration"


    'Enumeration contains fields for POSITIONS view. In case of any change, please modify Enum as View fields might change at any time

    Private Enum POSITION
        ''' <summary>
        ''' Values are column ordinals and are not consecutive: 0, 1 and 7 have no member.
        ''' </summary>
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NorvevoToken = 5
        BseToken = 6
        LastTradePrice = 8
    End Enum

#End Region

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates txtMTM, txtPL, txtTotal and the labels that the rest of the
    ''' class writes to and drags by.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Exposed Methods"


    ''' <summary>
    ''' To expose token coll porerty
    ''' </summary>
    ''' <value>ArralyList Containing Tokens</value>
    ''' <returns>Array List Containing Tokens</returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            ' Returns the same ArrayList the form fills, not a copy, so callers see later
            ' additions; FillDataHash replaces the instance on each full reload, so a reference
            ' held from before then no longer tracks it.
            Return mobjTokenColl
        End Get
    End Property


    ''' <summary>
    ''' Builds the local-database filter used by AutoRefreshForLDB: rows whose start-of-day net, buy
    ''' and sell quantities are all zero are always excluded. Only when a user id is given are the
    ''' exchange and token also pinned. For example ("12", "345", "1") yields the base clause
    ''' followed by " AND &lt;user&gt; = 12 AND &lt;exch&gt; = 1 AND &lt;token&gt; = 345". If any
    ''' value is not numeric, CLng throws and the Catch lets the function return Nothing.
    ''' </summary>
    Private Function getWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "") As String
        Try
            Dim lobjStringBuilder As New System.Text.StringBuilder
            lobjStringBuilder.Append("(  StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0  ) ")

            ' An empty user id also drops the exchange and token filters, since both are appended
            ' only inside this block.
            If pstrUsID.Length > 0 Then
                If lobjStringBuilder.Length > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(SearchConstants.PARAMUSERID & " = " & CLng(pstrUsID).ToString)
                lobjStringBuilder.Append(" AND " & SearchConstants.PARAMEXCHANGE & " = " & CLng(pstrExch).ToString)
                lobjStringBuilder.Append(" AND " & SearchConstants.PARAMTOKEN & " = " & CLng(pstrToken).ToString)
            End If

            Return lobjStringBuilder.ToString
        Catch ex As Exception
            'Continue

        End Try
    End Function

    ''' <summary>
    ''' Handler for ScreenSQL.GetDatabaseConnection. It opens the order table on the shared
    ''' transaction connection and hands back that same global connection whatever pintScreenId is.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, _
                            ByVal pintScreenId As Integer)
        LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Fills the request parameter names by enum index; Load calls this before any request so that
    ''' every name slot is set when GetDataFromServer reads the array.
    ''' </summary>
    Private Sub SetNameParameters()
        'Exchange
        mstrNameParameters(Net_Pos_Parameters.Exchange) = SearchConstants.PARAMEXCHANGE
        'Market
        mstrNameParameters(Net_Pos_Parameters.Market) = SearchConstants.PARAMMARKET
        'Segment
        mstrNameParameters(Net_Pos_Parameters.Segment) = SearchConstants.PARAMSEGMENT
        'Token
        mstrNameParameters(Net_Pos_Parameters.Token) = SearchConstants.PARAMTOKEN
        'Symbol
        mstrNameParameters(Net_Pos_Parameters.Symbol) = SearchConstants.PARAMSYMBOL
        'Series
        mstrNameParameters(Net_Pos_Parameters.Series) = SearchConstants.PARAMSERIES
        'Intraday
        mstrNameParameters(Net_Pos_Parameters.IntraDay) = SearchConstants.PARAMINTRADAY
        'Instrument Type
        mstrNameParameters(Net_Pos_Parameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        'Option Type
        mstrNameParameters(Net_Pos_Parameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
        'Account
        mstrNameParameters(Net_Pos_Parameters.Account) = UserBean.f_BackOfficeId
        'Group
        mstrNameParameters(Net_Pos_Parameters.Group) = SearchConstants.PARAMGROUP
        'Aggregate
        mstrNameParameters(Net_Pos_Parameters.Aggregate) = SearchConstants.PARAMAGGREGATE
        'Brought Forward
        mstrNameParameters(Net_Pos_Parameters.BroughtForward) = "broughtforward"
        'Carry Forward
        mstrNameParameters(Net_Pos_Parameters.CarryForward) = "carryforward"
        'Days Position
        mstrNameParameters(Net_Pos_Parameters.DaysPosition) = "daysposition"
        'User ID
        mstrNameParameters(Net_Pos_Parameters.USID) = SearchConstants.PARAMUSERID

    End Sub

    ''' <summary>
    ''' Default values for a full fetch: Exchange, Market and Segment are "0", Token and the text
    ''' filters are blank, the Group and period flags are "Y", and Aggregate is "1000".
    ''' GetDataFromServletBySync later overwrites USID, Exchange and Token in this same array, and
    ''' those values persist into subsequent requests.
    ''' </summary>
    Private Sub SetValueParameters()
        'Exchange
        mstrValueParameters(Net_Pos_Parameters.Exchange) = "0"
        'Market
        mstrValueParameters(Net_Pos_Parameters.Market) = "0"

        'Segment
        mstrValueParameters(Net_Pos_Parameters.Segment) = "0"
        'Token
        mstrValueParameters(Net_Pos_Parameters.Token) = ""
        'Symbol
        mstrValueParameters(Net_Pos_Parameters.Symbol) = ""
        'Series
        mstrValueParameters(Net_Pos_Parameters.Series) = ""
        'Intraday
        mstrValueParameters(Net_Pos_Parameters.IntraDay) = ""
        'Instrument Type
        mstrValueParameters(Net_Pos_Parameters.InstrumentType) = ""
        'Option Type
        mstrValueParameters(Net_Pos_Parameters.OptionType) = ""
        'Account
        mstrValueParameters(Net_Pos_Parameters.Account) = ""
        'Group
        mstrValueParameters(Net_Pos_Parameters.Group) = "Y"
        'Aggregate
        mstrValueParameters(Net_Pos_Parameters.Aggregate) = "1000"
        'Brought Forward
        mstrValueParameters(Net_Pos_Parameters.BroughtForward) = "Y"
        'Carry Forward
        mstrValueParameters(Net_Pos_Parameters.CarryForward) = "Y"
        'Days Position
        mstrValueParameters(Net_Pos_Parameters.DaysPosition) = "Y"
        mstrValueParameters(Net_Pos_Parameters.USID) = ""


    End Sub

    ''' <summary>
    ''' Starts an asynchronous ListNetPosition request and returns True as soon as it is issued,
    ''' before any data arrives. The response is processed later in FillDataHash through the
    ''' callback. If issuing the request throws, an error box is shown and the result is False.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean


        Try
            Dim lobjCallBack As HTTPRequestHelper.HTTPHelper.ResponseReturned

            lobjCallBack = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf FillDataHash)

            ' The callback makes GetDataFromServer deliver the response to FillDataHash; the value
            ' it returns directly is not used here.
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, lobjCallBack, False, "")

            GetDataByCallingServlet = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetDataByCallingServlet = False
        End Try
    End Function

    'Recalculates and refreshes MTM value
    Public Sub AutoRefresh(ByVal pstrUsid As String, ByVal pstrToken As String, ByVal pstrExch As String, ByVal pstrData As String)

        ' FillDataHash and RefreshMTM also lock Me, so position updates, full reloads and price
        ' repricing never run together over the shared hash and working fields.
        SyncLock Me
            Try
                ' Either local-database flag routes missing rows to the local database; otherwise
                ' they are fetched synchronously from the server.
                If gblnLDBSelf Or gblnLDBAll Then
                    AutoRefreshForLDB(pstrUsid, pstrExch, pstrToken, pstrData)

                Else
                    AutoRefreshForServer(pstrUsid, pstrExch, pstrToken, pstrData)
                End If

            Catch ex As Exception

            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' Decides per position update whether the hash can be updated in place or the row must be
    ''' fetched and merged. For this it relies on ReCalculateValues returning False when no entry
    ''' has the broadcast's key.
    ''' </summary>
    Private Sub AutoRefreshForLDB(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        Try

            Dim lstrRespData As String = ""
            Dim pblnDataProcessed As Boolean = False
            Dim pintTotalRecinData As Short = 0

            pblnDataProcessed = False
            pintTotalRecinData = 0

            ' Created lazily on first use, and its connection event is hooked before any
            ' ProcessHeaderData call so that the screen object can reach the transaction
            ' connection; CheckViews runs only at that first creation.
            If mobjNetPositionScreen Is Nothing Then
                mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(VIEW_VVNETPOSITON_ID), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf Me.GetNetPositionsDbConnection

                LDB.NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, VIEW_VVNETPOSITON_ID, 0, False)

            End If

            ' With nothing loaded yet, the row for this user, token and exchange is read from the
            ' local database and merged instead of attempting a recalculation.
            If mobjDataHash Is Nothing = True OrElse mobjDataHash.Count = 0 Then
                mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                lstrRespData = mobjNetPositionScreen.FullData
                addEntryInDataHash(lstrRespData)

            Else
                ' False means no entry exists under the derived key, so the row is read from the
                ' local database and merged through addEntryInDataHash, which adds only keys it
                ' does not already hold.
                pblnDataProcessed = ReCalculateValues(pstrData, False, pintTotalRecinData)
                If pblnDataProcessed = False Then
                    mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                    lstrRespData = mobjNetPositionScreen.FullData
                    addEntryInDataHash(lstrRespData)
                Else
                    ' A count of 2 means the case-1 message carried both a delivery part and a
                    ' field-17/19 part. For example, a buy quantity of 10 in field 21 and 5 in
                    ' field 17 gives 2; the first pass then updated the "^Y" entry and this second
                    ' pass, with pblnCreateIntra True, updates the "^N" entry.
                    If pintTotalRecinData = 2 Then
                        pblnDataProcessed = ReCalculateValues(pstrData, True, pintTotalRecinData)
                        If pblnDataProcessed = False Then
                            mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                            lstrRespData = mobjNetPositionScreen.FullData
                            addEntryInDataHash(lstrRespData)
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            'Continue
        End Try
    End Sub


    ''' <summary>
    ''' Same decision tree as AutoRefreshForLDB, but rows missing from the hash are fetched
    ''' synchronously from the server for this user, exchange and token.
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        Try

            Dim lstrRespData As String = ""
            Dim pblnDataProcessed As Boolean = False
            Dim pintTotalRecinData As Short = 0

            pblnDataProcessed = False
            pintTotalRecinData = 0
            If mobjDataHash Is Nothing = True OrElse mobjDataHash.Count = 0 Then
                lstrRespData = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                addEntryInDataHash(lstrRespData)

            Else
                pblnDataProcessed = ReCalculateValues(pstrData, False, pintTotalRecinData)
                If pblnDataProcessed = False Then
                    lstrRespData = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                    addEntryInDataHash(lstrRespData)
                Else
                    If pintTotalRecinData = 2 Then
                        pblnDataProcessed = ReCalculateValues(pstrData, True, pintTotalRecinData)
                        If pblnDataProcessed = False Then
                            lstrRespData = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                            addEntryInDataHash(lstrRespData)

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in MTM ToolBar in AutoRefreshForServer " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Merges rows into the existing hash without clearing it, unlike FillDataHash. New keys are
    ''' added, existing entries are left as they are, and newly seen tokens are registered.
    ''' Start-of-day values are stored, totals are recomputed over the whole hash, and only the
    ''' newly seen tokens are subscribed.
    ''' </summary>
    Private Sub addEntryInDataHash(ByVal pstrMsg As String)
        Try


            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim objStringBuilder As Text.StringBuilder
            Dim lintTotalRecords As Integer
            Dim lstrExch As String
            Dim ldblLTP As Double
            Dim ldblStartMTM As Double
            Dim ldblStartPL As Double
            Dim ldblCFQty As Double
            Dim ldblCFAvPr As Double
            Dim lstrDelIntra As String
            Dim lstrMkt As String
            Dim i As Integer
            Dim lobjDataHashValue As DataHashValues
            Dim lstrKey As String
            Dim lstrSelect As String
            Dim lObjSB As System.Text.StringBuilder
            Dim lstrUid As String
            Dim lintLength As Short

            objStringBuilder = New Text.StringBuilder
            objRecordHelper = New RecordSplitter.RecordHelper(pstrMsg)

            ' A header (record 0) with "1" in field 0 or "NULL" in field 1 is treated as carrying
            ' no rows, and nothing changes.
            If objRecordHelper.getField(0, 0) <> "1" And objRecordHelper.getField(0, 1) <> "NULL" Then

                'Instantiate TokenColl for all tokens received in Buffer and Ticker fields
                If mobjTokenColl Is Nothing = True Then
                    mobjTokenColl = New ArrayList
                End If
                If mobjRefreshTokenColl Is Nothing = True Then
                    mobjRefreshTokenColl = New ArrayList
                End If
                ' Instantiate DataHash Object
                If mobjDataHash Is Nothing = True Then
                    mobjDataHash = New Hashtable
                End If

                ' Get number of records
                lintTotalRecords = objRecordHelper.getField(0, 2)

                ' If number of records is 0 or Null then do not process
                If lintTotalRecords > 0 Then

                    ldblStartMTM = 0
                    ldblStartPL = 0
                    ldblCFQty = 0
                    ldblCFAvPr = 0
                    ldblLTP = 0
                    lObjSB = New System.Text.StringBuilder

                    ' Data rows are taken from the end of the response: with 7 records and a count
                    ' of 5, i runs from 2 to 5, so records 0 and 1 and the final record are
                    ' skipped.
                    For i = CInt(objRecordHelper.numberOfRecords() - CDbl(objRecordHelper.getField(0, 2))) To CInt(objRecordHelper.numberOfRecords() - 2)
                        lstrMkt = objRecordHelper.getFieldByName(i, "Mkt", 1)

                        ' Rounded to 4 decimals here for every market, whereas FillDataHash uses 2
                        ' for non-currency markets.
                        ldblStartMTM = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "M2M", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                        ldblStartPL = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "P/L", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                        ldblCFAvPr = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "C/F Av Pr", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)

                        ldblCFQty = CDbl(objRecordHelper.getFieldByName(i, "C/F Qty", 1))
                        ldblLTP = CDbl(objRecordHelper.getFieldByName(i, "CMP", 1))

                        lstrExch = objRecordHelper.getFieldByName(i, "Exch", 1)
                        lstrSelect = objRecordHelper.getFieldByName(i, "Select", 1)
                        lstrUid = objRecordHelper.getFieldByName(i, "UserId", 1)

                        lstrDelIntra = objRecordHelper.getFieldByName(i, "Del/Intra Day", 1)

                        ' "Intra" and "N" become "N"; anything else, including an empty field,
                        ' becomes "Y". Because this flag is part of the key, delivery and intraday
                        ' positions of one token are kept as separate entries.
                        lstrDelIntra = IIf(lstrDelIntra = "Intra" Or lstrDelIntra = "N", "N", "Y")

                        objStringBuilder = Nothing
                        objStringBuilder = New System.Text.StringBuilder
                        objStringBuilder.Append(lstrSelect)
                        objStringBuilder.Append("^")
                        objStringBuilder.Append(lstrExch)
                        objStringBuilder.Append("^")
                        objStringBuilder.Append(lstrMkt)


                        lstrKey = objStringBuilder.ToString

                        lobjDataHashValue.CFQTY = ldblCFQty
                        lobjDataHashValue.CFAPR = ldblCFAvPr
                        lobjDataHashValue.LTP = ldblLTP
                        lobjDataHashValue.MTM = ldblStartMTM
                        lobjDataHashValue.PL = ldblStartPL

                        ' A key already present is left unchanged, so a repeated row cannot
                        ' overwrite values that RefreshMTM or ReCalculateValues have already
                        ' updated.
                        If mobjDataHash.Contains(lstrKey & "^" & lstrUid & "^" & lstrDelIntra) = False Then
                            mobjDataHash.Add(lstrKey & "^" & lstrUid & "^" & lstrDelIntra, lobjDataHashValue)
                        Else
                            ' Do not add Value
                        End If

                        ' Token keys omit user and Del/Intra, so each token is subscribed once
                        ' even when several entries share it; lObjSB collects only the tokens
                        ' first seen in this call.
                        If mobjTokenColl.Contains(lstrKey) = False Then
                            mobjRefreshTokenColl.Add(lstrKey)
                            mobjTokenColl.Add(lstrKey)
                            mobjTokenstring.Append(lstrKey & "~")
                            lObjSB.Append(lstrKey & "~")
                        End If


                        ' Start-of-day values are stored only when a row has exactly the header's
                        ' field count (field 3) plus four more fields. For example, with field 3 =
                        ' 20, a 24-field row passes its fields 20 to 23 as the four start-of-day
                        ' values.
                        lintLength = CShort(Convert.ToInt16(objRecordHelper.getField(0, 3)) + 4)

                        'Function saves SDNetQty and SDNetAmnt for every Token
                        If lintLength = objRecordHelper.getRecord(i).Length Then
                            Call LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lstrUid, lstrExch, lstrMkt, lstrSelect, CLng(objRecordHelper.getField(i, (lintLength - 4))), CLng(objRecordHelper.getField(i, (lintLength - 3))), CLng(objRecordHelper.getField(i, (lintLength - 2))), CLng(objRecordHelper.getField(i, (lintLength - 1))))
                        End If

                    Next

                    ' Totals are rebuilt from every entry in the hash, not just from the rows
                    ' merged now.
                    mdblM2MTotal = 0
                    mdblPLTotal = 0

                    For Each lobjDataHashVal As DataHashValues In mobjDataHash.Values
                        mdblM2MTotal = mdblM2MTotal + lobjDataHashVal.MTM
                        mdblPLTotal = mdblPLTotal + lobjDataHashVal.PL
                    Next

                    Call SetTotals()
                    If lObjSB.ToString().Length > 0 Then
                        ' Only tokens first seen in this call are subscribed; tokens already open
                        ' are not sent again.
                        Call sendOpenMBPMessage(lObjSB.ToString(), False)
                    End If

                End If

            End If

        Catch ex As Exception
            Debug.WriteLine("Error in MTMToolbar in FillDataHash ", ex.Message)
        End Try

    End Sub

    'To be called when refresh of values is called for a real-time
    Private Function ReCalculateValues(ByVal pstrMsg As String, Optional ByVal pblnCreateIntra As Boolean = False, Optional ByRef pintTotalRecinData As Short = 0) As Boolean

        ' Reads one broadcast (header record 0 only) and derives the carry-forward quantity, value
        ' and average price of one position. If an entry with the resulting key exists, the method
        ' replaces it and redraws the totals. It returns True only when the key existed, which
        ' tells the caller it need not fetch the row; pintTotalRecinData counts the parts (0 to 2)
        ' found in a case-1 message.
        Dim lstrKey As New System.Text.StringBuilder
        Dim pblnAlreadyExists As Boolean = False
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrMsg)

        Try

            ' Header fields 3, 6, 7 and 4 give exchange, market, token and user, the parts of the
            ' hash key built further down.
            mintExchId = lobjRecordHelper.getField(0, 3)
            mintMktId = lobjRecordHelper.getField(0, 6)
            mstrTokenVal = lobjRecordHelper.getField(0, 7)
            mMPCnid = lobjRecordHelper.getField(0, 8)
            mstruserID = lobjRecordHelper.getField(0, 4)

            ' Raw P/L from field 33; it is scaled by 0.0001 further down, so 250000 becomes 25.
            mdblPL = CDbl(lobjRecordHelper.getField(0, 33))

            'Get SDValues of the every updated token
            mSDvalue = LDB.StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal)

            ' Net start-of-day amount is sell minus buy, while net quantity is buy minus sell. For
            ' example, SD buy 100 and sell 40 give a quantity of 60, and SD buy amount 500000 with
            ' sell amount 200000 give -300000.
            mSdNetAmnt = mSDvalue.SDSellAmount - mSDvalue.SDBuyAmount

            mSdNetQty = (mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity)

            ' First pass: the branch comes from the header field read into mMPCnid. Any value
            ' other than those listed matches no Case, so the working fields and mstrDelIntra stay
            ' as the previous call left them.
            If pblnCreateIntra = False Then
                Select Case mMPCnid
                    Case 1
                        'Create 2 Entries if  buy Qty > 0 or Sell Qty > 0 & size of bpk >=56
                        'Create 1 Entry if Carry Forward Buy Qty > 0 or Sell Qty > 0 as Intra Day
                        Dim lblnDeliveryEntryAdded As Boolean = False

                        mlngBuyQty = lobjRecordHelper.getField(0, 21)
                        mlngSellQty = lobjRecordHelper.getField(0, 23)
                        mdblBuyVal = lobjRecordHelper.getField(0, 22)
                        mdblSellVal = lobjRecordHelper.getField(0, 24)
                        mlngBuytrdlmtQty = lobjRecordHelper.getField(0, 17)
                        mlngSelltrdlmtQty = lobjRecordHelper.getField(0, 19)


                        ' Delivery part from fields 21 to 24 plus start-of-day values. For
                        ' example, buy 10, sell 4 and a start-of-day net of 60 give mlngCfQty = 10
                        ' - 4 + 60 = 66, stored under the "Y" key.
                        If mlngBuyQty > 0 OrElse mlngSellQty > 0 OrElse mSDvalue.SDBuyQuantity > 0 OrElse mSDvalue.SDSellQuantity > 0 Then

                            mdblCFVal = mdblSellVal - mdblBuyVal + mSdNetAmnt
                            mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                            mstrDelIntra = "Y"
                            lblnDeliveryEntryAdded = True
                            'Increment intra day Position by 1
                            pintTotalRecinData = pintTotalRecinData + 1
                        End If

                        ' A positive field-17 or field-19 quantity only raises the count here; its
                        ' values are computed by the caller's second pass with pblnCreateIntra
                        ' True.
                        If mlngBuytrdlmtQty > 0 OrElse mlngSelltrdlmtQty > 0 Then
                            pintTotalRecinData = pintTotalRecinData + 1

                        End If

                        ' With no delivery part, this pass computes the "N" entry directly from
                        ' fields 17 to 20, without start-of-day adjustment.
                        If lblnDeliveryEntryAdded = False Then
                            mlngBuyQty = lobjRecordHelper.getField(0, 17)
                            mlngSellQty = lobjRecordHelper.getField(0, 19)
                            mdblBuyVal = lobjRecordHelper.getField(0, 18)
                            mdblSellVal = lobjRecordHelper.getField(0, 20)

                            mdblCFVal = mdblSellVal - mdblBuyVal
                            mlngCfQty = mlngBuyQty - mlngSellQty
                            mstrDelIntra = "N"
                        End If


                    ' Start-of-day buys and sells are removed from the field 21 to 24 totals, so
                    ' the value covers only today's trades while the quantity adds the
                    ' start-of-day net back. For example, buy 150 minus SD 100 is 50, sell 40
                    ' minus SD 40 is 0, and the quantity is 50 - 0 + 60 = 110.
                    Case 3, 4, 6
                        mlngBuyQty = lobjRecordHelper.getField(0, 21)
                        mlngSellQty = lobjRecordHelper.getField(0, 23)
                        mdblBuyVal = lobjRecordHelper.getField(0, 22)
                        mdblSellVal = lobjRecordHelper.getField(0, 24)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "Y"

                    ' Same adjustment as above but from fields 17 to 20, stored under the "N" key.
                    Case 2, 5

                        mlngBuyQty = lobjRecordHelper.getField(0, 17)
                        mlngSellQty = lobjRecordHelper.getField(0, 19)
                        mdblBuyVal = lobjRecordHelper.getField(0, 18)
                        mdblSellVal = lobjRecordHelper.getField(0, 20)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "N"

                End Select
            Else
                ' Second pass for the field-17 to 20 part only, without start-of-day adjustment.
                mlngBuyQty = lobjRecordHelper.getField(0, 17)
                mlngSellQty = lobjRecordHelper.getField(0, 19)
                mdblBuyVal = lobjRecordHelper.getField(0, 18)
                mdblSellVal = lobjRecordHelper.getField(0, 20)

                mdblCFVal = mdblSellVal - mdblBuyVal
                mlngCfQty = mlngBuyQty - mlngSellQty
                mstrDelIntra = "N"
            End If


            ' Average price is |value / quantity|, or 0 when the quantity is zero. For example, a
            ' value of -500000 over 100 gives 5000 before scaling.
            mdblCfApr = Math.Abs(IIf(mlngCfQty <> 0, CDbl(mdblCFVal / mlngCfQty), 0))
            mlngBroadLot = lobjRecordHelper.getField(0, 54)

            ' Currency markets also divide the scaled average by the lot size and keep 4 decimals
            ' on the value; other markets keep 2. For example, 5000 becomes 0.5 × 0.0001... more
            ' precisely 5000 × 0.0001 = 0.5, which is 0.5 in other markets and 0.0005 in a
            ' currency market with a lot of 1000.
            If mintMktId = MKT_CURRENCY_VALUE Then
                If mintExchId = EX_NORVEVO_VALUE Then
                    'Pending changes for Lot size to be implemented at Server. Temp Changes
                    mlngBroadLot = 1000
                End If
                mdblCfApr = (mdblCfApr * 0.0001) / mlngBroadLot
                mdblCFVal = FormatNumber(mdblCFVal * 0.0001, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                mdblPL = mdblPL * 0.0001
            Else
                mdblCfApr = mdblCfApr * 0.0001
                mdblCFVal = FormatNumber(mdblCFVal * 0.0001, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                mdblPL = mdblPL * 0.0001
            End If

            ' Key order token^exch^mkt^user^DelIntra matches the Select^Exch^Mkt^UserId^DelIntra
            ' keys built from response rows, so a broadcast finds the row it belongs to.
            lstrKey.Append(mstrTokenVal).Append("^").Append(mintExchId).Append("^").Append(mintMktId).Append("^").Append(mstruserID).Append("^").Append(mstrDelIntra)

            ' Only existing entries are updated here; a missing key returns False so the caller
            ' can fetch and merge the row.
            If mobjDataHash.ContainsKey(lstrKey.ToString) Then
                Dim ldblLTP As Double = 0
                Dim ldblMTM As Double = 0
                Dim lobjNewHashValues As DataHashValues
                Dim lobjLTPValues As LDB.CurrentMarketByPrice.structLTPValues

                pblnAlreadyExists = True
                lobjNewHashValues.CFAPR = mdblCfApr
                lobjNewHashValues.CFQTY = mlngCfQty
                lobjNewHashValues.PL = mdblPL
                ' The replacement starts with LTP and MTM at 0. Outside local-database mode they
                ' stay 0 until the next price broadcast, and since the stored LTP is 0, RefreshMTM
                ' reprices on any non-zero close price.
                lobjNewHashValues.LTP = ldblLTP
                lobjNewHashValues.MTM = ldblMTM

                ' In local-database mode the last price is read locally and MTM is computed at
                ' once, instead of waiting for a broadcast.
                If gblnLDBSelf Or gblnLDBAll Then
                    lobjLTPValues = LDB.CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, _
                        CInt(mintExchId), CInt(mintMktId), CInt(mstrTokenVal), gblnLDBSelf)

                    ldblLTP = lobjLTPValues.LTP
                    If mlngCfQty <> 0 Then
                        ' The raw price is scaled by 0.001 for currency and 0.0001 otherwise, then
                        ' divided by the lot size. For example, 60000 × 0.0001 / 1 = 6.
                        If mintMktId = MKT_CURRENCY_VALUE Then
                            ldblLTP = (ldblLTP * 0.001) / mlngBroadLot
                        Else
                            ldblLTP = (ldblLTP * 0.0001) / mlngBroadLot
                        End If
                        'This M2M calculation includes mdblPL and intra adjusted m2m
                        If mlngCfQty > 0 Then
                            ldblMTM = ((ldblLTP - mdblCfApr) * Math.Abs(mlngCfQty) * mlngBroadLot) - mdblPL
                        Else
                            ldblMTM = ((mdblCfApr - ldblLTP) * Math.Abs(mlngCfQty) * mlngBroadLot) - mdblPL
                        End If

                        lobjNewHashValues.MTM = ldblMTM
                    End If
                End If
                ' Remove followed by Add replaces the stored copy of the structure with the new
                ' values.
                mobjDataHash.Remove(lstrKey.ToString)
                mobjDataHash.Add(lstrKey.ToString, lobjNewHashValues)

                ' Totals are re-summed over all entries so that the replaced entry's new values
                ' are included.
                mdblM2MTotal = 0
                mdblPLTotal = 0
                For Each lobjDataHashVal As DataHashValues In mobjDataHash.Values
                    mdblM2MTotal = mdblM2MTotal + lobjDataHashVal.MTM
                    mdblPLTotal = mdblPLTotal + lobjDataHashVal.PL
                Next

                ' Redraws the three boxes in the same way as SetTotals.
                Try
                    txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                    txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)

                    txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                    txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)

                    Dim ldblTotalMTM As Double = mdblM2MTotal + mdblPLTotal
                    txtTotal.Text = FormatNumber(ldblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                    txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), ldblTotalMTM)
                Catch ex As Exception
                    Debug.WriteLine("Error while setting Total MTM in SetTotals ", ex.Message)
                End Try
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in Recalculate Values" & ex.Message)
        End Try

        Return pblnAlreadyExists
    End Function

    'Returns data by calling Servlet By Sync calling as multi threading leads to Hash key messed up
    Private Function GetDataFromServletBySync(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String) As String
        Dim lstrResult As String = ""
        Try
            ' Writes the filter into the shared value array, where it stays for later requests,
            ' including the asynchronous one made by GetDataByCallingServlet.
            mstrValueParameters(Net_Pos_Parameters.USID) = pstrUsID
            mstrValueParameters(Net_Pos_Parameters.Exchange) = pstrExch
            mstrValueParameters(Net_Pos_Parameters.Token) = pstrToken
            ' With no callback, the call waits and returns the response text directly, which the
            ' caller then merges through addEntryInDataHash.
            lstrResult = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, False, "")

            ''''''Start of Day Positions
            Try
                ' Start-of-day values are stored here only when gblnRefreshBooksOnBroadcast is
                ' set; addEntryInDataHash stores them again for the same rows either way.
                If gblnRefreshBooksOnBroadcast Then
                    Dim lobjRecordHelper As RecordSplitter.RecordHelper
                    lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
                    If lobjRecordHelper.getField(0, 0) <> "1" AndAlso lobjRecordHelper.getField(0, 1) <> "NULL" Then

                        ' Guards the loop below so that its start index, record count minus row
                        ' count, is not negative.
                        If lobjRecordHelper.numberOfRecords() >= CDbl(lobjRecordHelper.getField(0, 2)) Then
                            Dim lintLength As Short = CShort(Convert.ToInt16(lobjRecordHelper.getField(0, 3)) + 4)
                            ' for records other than Column Descriptors and messageStatus
                            For i As Integer = CInt(lobjRecordHelper.numberOfRecords() - CDbl(lobjRecordHelper.getField(0, 2))) To CInt(lobjRecordHelper.numberOfRecords() - 2)

                                'Function saves SDNetQty and SDNetAmnt for every Token
                                If lintLength = lobjRecordHelper.getRecord(i).Length Then
                                    Call LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjRecordHelper.getFieldByName(i, "USERID", 1), lobjRecordHelper.getFieldByName(i, "EXCH", 1), lobjRecordHelper.getFieldByName(i, "MKT", 1), lobjRecordHelper.getFieldByName(i, "SELECT", 1), CLng(lobjRecordHelper.getField(i, (lintLength - 4))), CLng(lobjRecordHelper.getField(i, (lintLength - 3))), CLng(lobjRecordHelper.getField(i, (lintLength - 2))), CLng(lobjRecordHelper.getField(i, (lintLength - 1))))
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
                'Continue
            End Try
        Catch ex As Exception
            ' A failed call is only logged, and the function returns whatever lstrResult held,
            ' which is "" if the request itself threw.
            Debug.WriteLine("Err While Calling servlet Sync in NetPosition " & Date.Now())
        End Try
        Return lstrResult
    End Function


    'To fill Hash and Token Array list on the basis of data recieved by servlet
    Private Sub FillDataHash(ByVal pstrResult As String)


        'Changed REcord Split Class
        SyncLock Me
            ' Callback for the asynchronous full fetch: it rebuilds the hash, the token lists and
            ' the totals from scratch, then subscribes every token.
            Try
                'Create record helper object

                Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                Dim lstrKey As New System.Text.StringBuilder
                'Get total number of records to be received 

                If objRecordHelper.getField(0, 0) <> "1" And objRecordHelper.getField(0, 1) <> "NULL" Then
                    'Reinstantiate Token ArrayList and datahash on refresh
                    mobjTokenColl = New ArrayList
                    mobjRefreshTokenColl = New ArrayList
                    mobjDataHash = New Hashtable
                    ' Emptying the token string makes the OPENMBP at the end carry the complete
                    ' reloaded token list.
                    mobjTokenstring.Length = 0
                    mdblM2MTotal = 0
                    mdblPLTotal = 0

                    ' If number of records is greater than zero then only create data hash
                    Dim objDataHash As DataHashValues
                    Dim i As Integer
                    Dim lintTotalRecords As Integer
                    Dim ldblLTP As Double
                    Dim ldblStartMTM As Double
                    Dim ldblStartPL As Double
                    Dim lTotalMTM As Double
                    Dim lTotalPL As Double
                    Dim ldblCFQty As Double
                    Dim ldblCFAvPr As Double
                    Dim lstrExch As String
                    Dim lstrDelIntra As String
                    Dim lstrMkt As String

                    Dim lstrSelect As String
                    Dim lstrUid As String


                    lintTotalRecords = objRecordHelper.getField(0, 2)

                    ' With a count of zero the hash stays empty and the totals stay 0 after the
                    ' reset above.
                    If lintTotalRecords > 0 Then
                        ldblStartMTM = 0
                        ldblStartPL = 0
                        lTotalMTM = 0
                        lTotalPL = 0
                        ldblCFQty = 0
                        ldblCFAvPr = 0
                        ldblLTP = 0

                        ' Same range as in addEntryInDataHash: the header, the record after it and
                        ' the final record are skipped.
                        For i = CInt(objRecordHelper.numberOfRecords() - CDbl(objRecordHelper.getField(0, 2))) To CInt(objRecordHelper.numberOfRecords() - 2)


                            lstrMkt = objRecordHelper.getFieldByName(i, "Mkt", 1)

                            ' Currency rows keep 4 decimals and other rows 2; the running totals
                            ' add these rounded values.
                            If lstrMkt = MKT_CURRENCY_VALUE Then
                                ldblStartMTM = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "M2M", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                lTotalMTM = lTotalMTM + ldblStartMTM
                                ldblStartPL = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "P/L", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                lTotalPL = lTotalPL + ldblStartPL
                                ldblCFAvPr = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "C/F Av Pr", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            Else
                                ldblStartMTM = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "M2M", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                lTotalMTM = lTotalMTM + ldblStartMTM
                                ldblStartPL = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "P/L", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                lTotalPL = lTotalPL + ldblStartPL
                                ldblCFAvPr = FormatNumber(CDbl(objRecordHelper.getFieldByName(i, "C/F Av Pr", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault)

                            End If

                            ldblCFQty = CDbl(objRecordHelper.getFieldByName(i, "C/F Qty", 1))
                            ldblLTP = CDbl(objRecordHelper.getFieldByName(i, "CMP", 1))

                            lstrExch = objRecordHelper.getFieldByName(i, "Exch", 1)

                            lstrSelect = objRecordHelper.getFieldByName(i, "Select", 1)
                            lstrUid = objRecordHelper.getFieldByName(i, "UserId", 1)

                            lstrDelIntra = objRecordHelper.getFieldByName(i, "Del/Intra Day", 1)

                            ' Normalised as in addEntryInDataHash, so keys built here match those
                            ' built there and in ReCalculateValues.
                            lstrDelIntra = IIf(lstrDelIntra = "Intra" Or lstrDelIntra = "N", "N", "Y")

                            lstrKey = Nothing
                            lstrKey = New System.Text.StringBuilder
                            lstrKey.Append(lstrSelect)
                            lstrKey.Append("^")
                            lstrKey.Append(lstrExch)
                            lstrKey.Append("^")
                            lstrKey.Append(lstrMkt)

                            objDataHash.CFQTY = ldblCFQty
                            objDataHash.CFAPR = ldblCFAvPr
                            objDataHash.LTP = ldblLTP
                            objDataHash.MTM = ldblStartMTM
                            objDataHash.PL = ldblStartPL

                            Try
                                ' Hashtable.Add throws on a duplicate key; the Catch logs it and
                                ' skips the token registration and start-of-day storage for that
                                ' row, then the loop continues.
                                mobjDataHash.Add(lstrKey.ToString & "^" & lstrUid & "^" & lstrDelIntra, objDataHash)

                                If mobjTokenColl.Contains(lstrKey.ToString) = False Then
                                    mobjRefreshTokenColl.Add(lstrKey.ToString)
                                    mobjTokenColl.Add(lstrKey.ToString)
                                    mobjTokenstring.Append(lstrKey.ToString & "~")
                                End If

                                Dim lintLength As Short = CShort(Convert.ToInt16(objRecordHelper.getField(0, 3)) + 4)

                                'Function saves SDNetQty and SDNetAmnt for every Token
                                If lintLength = objRecordHelper.getRecord(i).Length Then
                                    Call LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lstrUid, lstrExch, lstrMkt, lstrSelect, CLng(objRecordHelper.getField(i, (lintLength - 4))), CLng(objRecordHelper.getField(i, (lintLength - 3))), CLng(objRecordHelper.getField(i, (lintLength - 2))), CLng(objRecordHelper.getField(i, (lintLength - 1))))
                                End If
                            Catch ex As Exception
                                Debug.WriteLine("Error in MTMToolbar in FillDataHash loop " & ex.Message)
                                Debug.WriteLine("Current Key in DataHash " & lstrKey.ToString & "^" & lstrUid & "^" & lstrDelIntra)
                            End Try

                        Next

                        ' The totals come from the running sums built in the loop rather than from
                        ' a second pass over the hash.
                        mdblM2MTotal = lTotalMTM
                        mdblPLTotal = lTotalPL

                    End If

                End If

                ' The totals are redrawn even when the response carried no data, which then shows
                ' the previous values.
                Call SetTotals()
                If mobjTokenstring.ToString().Length > 0 Then
                    Call sendOpenMBPMessage(mobjTokenstring.ToString(), False)
                End If

            Catch ex As Exception
                Debug.WriteLine("Error in MTMToolbar in FillDataHash ", ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds the full subscription text "OPENMBP|user|loginkey|key1~key2~" without sending it; it
    ''' returns "" when no token has been collected.
    ''' </summary>
    Public Function GetOpenMessage() As String
        If mobjTokenstring Is Nothing = False AndAlso mobjTokenstring.Length > 0 Then
            Return "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & mobjTokenstring.ToString
        End If
        Return ""
    End Function

    Public Sub sendOpenMBPMessage(ByVal pstrTokens As String, _
                       Optional ByVal pblnForceSendAllTokens As Boolean = False)
        Try
            Dim lstrMessage As String
            Dim lobjSB As New System.Text.StringBuilder


            ' With Nothing, every collected token is sent.
            If pstrTokens Is Nothing Then pstrTokens = mobjTokenstring.ToString

            lobjSB.Append("OPENMBP|")
            lobjSB.Append(gobjUtilityLoginDetails.UserId)
            lobjSB.Append("|")
            lobjSB.Append(gobjUtilityConnParameters.LoginKeyValue)
            lobjSB.Append("|")
            ' When forced, the pstrTokens argument is ignored and the full collected token string
            ' is sent.
            If pblnForceSendAllTokens = False Then
                lobjSB.Append(pstrTokens)
            Else
                If mobjTokenstring Is Nothing Then GetDataByCallingServlet()
                pstrTokens = mobjTokenstring.ToString
                lobjSB.Append(pstrTokens)
            End If
            lstrMessage = lobjSB.ToString

            ' Nothing is sent when the token list is blank.
            If pstrTokens Is Nothing = False AndAlso pstrTokens.Trim.Length <> 0 Then
                ' The transport is HTTP when gblnConnectOnHTTP is set. Otherwise UDP and MULTICAST
                ' modes use the heartbeat socket and any other mode uses the receive socket; a
                ' missing socket means the message is dropped.
                If Not gblnConnectOnHTTP Then
                    If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                        If gobjHBSocket Is Nothing = False Then gobjHBSocket.send(lstrMessage)
                    Else
                        If gobjReceiveSocket Is Nothing = False Then gobjReceiveSocket.send(lstrMessage)
                    End If
                Else
                    SendMSGOverHTTP(lstrMessage)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unsubscribes this form's tokens except those another open window still needs: the
    ''' market-by-price window's current and previous ticker tokens, and every token in a visible
    ''' frmListNetPosition.
    ''' </summary>
    Private Sub sendCloseMBPMessage()
        Try
            Dim lobjOpenTokenColl As ArrayList
            If Not mobjTokenColl Is Nothing AndAlso mobjTokenColl.Count > 0 Then
                Dim lstrVal As New System.Text.StringBuilder
                Dim lstrCurrentTickerToken As String = ""
                Dim lstrOldTickerToken As String = ""

                If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
                    Dim lstrTickerSplit As String()
                    Dim lstrTickerToken As String()
                    ' TokenString holds up to two "~"-separated entries of "|" fields; fields 2, 4
                    ' (turned into an exchange id) and 0 form a key in the same Select^Exch^Mkt
                    ' shape as mobjTokenColl. For example "A|B|C|D|E" gives "C^<id of E>^A".
                    lstrTickerSplit = gfrmMarketByPrice.TokenString.Split("~"c)
                    lstrTickerToken = (lstrTickerSplit(0)).Split("|"c)

                    lstrVal.Append(lstrTickerToken(2))
                    lstrVal.Append("^")
                    lstrVal.Append(gobjUtilityEMS.GetExchangeId(lstrTickerToken(4)))
                    lstrVal.Append("^")
                    lstrVal.Append(lstrTickerToken(0))

                    lstrCurrentTickerToken = lstrVal.ToString

                    ' The second (previous) ticker token is read only when there are exactly two
                    ' entries.
                    If lstrTickerSplit.Length = 2 Then
                        lstrTickerToken = lstrTickerSplit(1).Split("|"c)
                        lstrVal = Nothing
                        lstrVal = New System.Text.StringBuilder

                        lstrVal.Append(lstrTickerToken(2))
                        lstrVal.Append("^")
                        lstrVal.Append(gobjUtilityEMS.GetExchangeId(lstrTickerToken(4)))
                        lstrVal.Append("^")
                        lstrVal.Append(lstrTickerToken(0))

                        lstrOldTickerToken = lstrVal.ToString
                    End If
                    lstrTickerToken = Nothing
                    lstrTickerSplit = Nothing
                End If

                ' Tokens of a visible net-position window are left open, since that window still
                ' receives their broadcasts.
                If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    Dim lobjfrmNetPosition As frmListNetPosition
                    lobjfrmNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                    If lobjfrmNetPosition.Visible AndAlso Not lobjfrmNetPosition.TokenColl Is Nothing Then
                        lobjOpenTokenColl = lobjfrmNetPosition.TokenColl
                    End If
                End If

                Dim lstrTokenStr As New System.Text.StringBuilder
                Dim i As Integer
                For i = 0 To mobjTokenColl.Count - 1
                    ' A token is closed only if it matches neither ticker key and is not held by
                    ' the net-position window.
                    If CStr(mobjTokenColl.Item(i)) <> lstrCurrentTickerToken AndAlso CStr(mobjTokenColl.Item(i)) <> lstrOldTickerToken Then
                        If Not lobjOpenTokenColl Is Nothing Then
                            If lobjOpenTokenColl.Contains(mobjTokenColl.Item(i)) = False Then
                                lstrTokenStr.Append(mobjTokenColl.Item(i) & "~")
                            End If
                        Else
                            lstrTokenStr.Append(mobjTokenColl.Item(i) & "~")
                        End If
                    End If

                Next

                lstrVal = Nothing
                lstrVal = New System.Text.StringBuilder
                ' CLOSEMBP is sent even when every token was excluded, in which case the token
                ' part is empty.
                lstrVal.Append("CLOSEMBP|")
                lstrVal.Append(gobjUtilityLoginDetails.UserId)
                lstrVal.Append("|")
                lstrVal.Append(gobjUtilityConnParameters.LoginKeyValue)
                lstrVal.Append("|")
                lstrVal.Append(lstrTokenStr.ToString)

                Dim lstrMessage As String = lstrVal.ToString

                ' Same transport choice as sendOpenMBPMessage.
                If Not gblnConnectOnHTTP Then
                    If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                        If gobjHBSocket Is Nothing = False Then gobjHBSocket.send(lstrMessage)
                    Else
                        If gobjReceiveSocket Is Nothing = False Then gobjReceiveSocket.send(lstrMessage)
                    End If
                Else
                    SendMSGOverHTTP(lstrMessage)
                End If
                Debug.WriteLine("From MTM Toolbar " & lstrMessage)
                lstrMessage = Nothing
                lstrTokenStr = Nothing
                lstrVal = Nothing

            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Called from other forms"


    'Updates Online MTM
    Public Sub UpdateOnlineMTM(ByVal pstrBroadCastMsg As String)
        ' Entry point for broadcasts from another thread. Only messages whose first two characters
        ' equal MESSAGE_MARKET_BY_PRICE_TEXT are handled, and a message shorter than two
        ' characters throws into the Catch.
        Try
            If pstrBroadCastMsg.Substring(0, 2) = MESSAGE_MARKET_BY_PRICE_TEXT Then
                Dim lobjDataDelegate As New DataUpdate(AddressOf RefreshMTM)
                ' BeginInvoke runs RefreshMTM on the form's UI thread; the loop below keeps this
                ' caller waiting until that run has finished.
                IAsyncResult = BeginInvoke(lobjDataDelegate, New Object() {pstrBroadCastMsg})

                While Not IAsyncResult.IsCompleted
                End While
                ' EndInvoke rethrows any exception from RefreshMTM, which is then logged by the
                ' Catch here.
                EndInvoke(IAsyncResult)
                lobjDataDelegate = Nothing

            End If

        Catch ex As Exception
            Debug.WriteLine("Error in UpdateOnlineMTM " & ex.StackTrace)
        End Try

    End Sub
    Private Sub refreshValues()

    End Sub


    ''' <summary>
    ''' Reprices every hash entry of the broadcast token at the broadcast close price, then redraws
    ''' the totals; it depends on the hash already being loaded and the token being subscribed.
    ''' </summary>
    Public Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        Try
            SyncLock Me
                Dim ldblCFQty As Double = 0
                Dim ldblCFAPR As Double = 0
                Dim ldblLTP As Double = 0
                Dim ldblM2MTotal As Double = 0
                Dim ldblPL As Double = 0
                Dim objRecordHelper As RecordSplitter.RecordHelper
                Dim lintMktId As Integer
                Dim strKey As String
                Dim lobjStringBuilder As Text.StringBuilder
                Dim lstrClosePr As String
                Dim lstrBroadLot As String
                Dim lobjNewHash As DataHashValues
                Dim lstrKey As String
                Dim ldblMTM As Double
                Dim ldblTotalMTM As Double


                ' Two records are prepended so that the broadcast itself becomes record 2 for
                ' RecordHelper, the index read below.
                pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg

                objRecordHelper = New RecordSplitter.RecordHelper(pstrBroadCastMsg)


                ldblCFQty = 0
                ldblCFAPR = 0
                ldblLTP = 0
                ldblM2MTotal = 0
                ldblPL = 0

                lobjStringBuilder = New Text.StringBuilder
                ' Key is field 4^field 2^field 3, in the same shape as the token keys in
                ' mobjRefreshTokenColl.
                lobjStringBuilder.Append(objRecordHelper.getField(2, 4))
                lobjStringBuilder.Append("^")
                lobjStringBuilder.Append(objRecordHelper.getField(2, 2))
                lobjStringBuilder.Append("^")
                lobjStringBuilder.Append(objRecordHelper.getField(2, 3))

                strKey = lobjStringBuilder.ToString


                lintMktId = objRecordHelper.getField(2, 3)
                lstrClosePr = objRecordHelper.getField(2, 8)

                ' An empty close-price field leaves the hash and the display unchanged.
                If lstrClosePr <> "" Then

                    'MEM Close Price used for Internal calc.
                    lstrBroadLot = objRecordHelper.getField(2, 70)
                    ' The lot size comes from field 70, falling back to field 64 when field 70 is
                    ' missing or not numeric.
                    If lstrBroadLot Is Nothing OrElse Not IsNumeric(lstrBroadLot) Then
                        lstrBroadLot = objRecordHelper.getField(2, 64)
                    End If

                    ' Before the first load, or after closing has cleared the hash, nothing
                    ' happens.
                    If mobjRefreshTokenColl Is Nothing = False AndAlso mobjRefreshTokenColl.Count > 0 AndAlso mobjDataHash Is Nothing = False AndAlso mobjDataHash.Count > 0 Then
                        ' A token not subscribed by this form leaves the totals as they were,
                        ' though they are still redrawn below.
                        If mobjRefreshTokenColl.Contains(strKey) = True Then
                            mdblM2MTotal = 0
                            mdblPLTotal = 0
                            cloneDataHash.Clear()
                            cloneDataHash = mobjDataHash.Clone
                            For Each lstrKey In cloneDataHash.Keys

                                lobjNewHash = mobjDataHash(lstrKey)
                                ldblMTM = lobjNewHash.MTM
                                ldblPL = lobjNewHash.PL
                                ' A prefix match picks up every entry of this token, whatever its
                                ' user and Del/Intra part.
                                If lstrKey.StartsWith(strKey) Then

                                    ldblCFQty = lobjNewHash.CFQTY
                                    ldblCFAPR = lobjNewHash.CFAPR
                                    ldblLTP = lobjNewHash.LTP
                                    ldblPL = lobjNewHash.PL

                                    ' An unchanged price keeps the stored MTM; the entry is still
                                    ' added to the totals below.
                                    If ldblLTP <> CDbl(lstrClosePr) Then

                                        ' A zero quantity keeps the stored MTM. For example, close
                                        ' 105, average 100, quantity -2, lot 50 and P/L 20 give
                                        ' (100 - 105) × 2 × 50 = -500, then -500 - 20 = -520.
                                        If ldblCFQty <> 0 Then
                                            If ldblCFQty > 0 Then
                                                ldblMTM = ((CDbl(lstrClosePr) - ldblCFAPR) * Math.Abs(ldblCFQty) * CDbl(lstrBroadLot))
                                            Else
                                                ldblMTM = ((ldblCFAPR - CDbl(lstrClosePr)) * Math.Abs(ldblCFQty) * CDbl(lstrBroadLot))
                                            End If

                                            If lintMktId = CDbl(MKT_CURRENCY_VALUE) Then
                                                ldblMTM = FormatNumber(ldblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                            Else
                                                ldblMTM = FormatNumber(ldblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                            End If
                                            ldblMTM = ldblMTM - ldblPL

                                            lobjNewHash.LTP = CDbl(lstrClosePr)
                                            lobjNewHash.MTM = ldblMTM

                                            ' The structure was read as a copy, so it must be
                                            ' assigned back for the new LTP and MTM to be kept.
                                            mobjDataHash(lstrKey) = lobjNewHash
                                        End If
                                    End If
                                End If
                                'any previous changes should be carried on

                                mdblM2MTotal = mdblM2MTotal + ldblMTM
                                mdblPLTotal = mdblPLTotal + ldblPL

                                ' When mblnIsRefreshing is True, the method returns after the
                                ' first entry without redrawing the boxes.
                                If mblnIsRefreshing Then Exit Sub

                            Next


                        End If
                        Try
                            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)

                            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)

                            ldblTotalMTM = mdblM2MTotal + mdblPLTotal
                            txtTotal.Text = FormatNumber(ldblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), ldblTotalMTM)
                        Catch ex As Exception

                            Debug.WriteLine("Error while setting Total MTM in SetTotals ", ex.Message)
                        End Try
                    End If
                End If
                strKey = Nothing
                objRecordHelper = Nothing

            End SyncLock
        Catch ex As Exception
            Debug.WriteLine("Error while calculating MTM from RefreshMTM Function ", ex.Message)
        End Try

    End Sub
#End Region

#Region "Private Functions and Procedures"
    ''' <summary>
    ''' Writes the three totals with 4 decimals; commas are stripped so that CDbl can read each box
    ''' back for the colour decision.
    ''' </summary>
    Private Sub SetTotals()
        Try
            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)

            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)

            Dim ldblTotalMTM As Double = mdblM2MTotal + mdblPLTotal
            txtTotal.Text = FormatNumber(ldblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), ldblTotalMTM)
        Catch ex As Exception

            Debug.WriteLine("Error while setting Total MTM in SetTotals ", ex.Message)
        End Try
    End Sub

    'Decides the colors as per change in existing rate
    Private Function SetBackColor(ByVal pintOldValue As Double, ByVal pintNewValue As Double) As Color
        ' Negative values (the only ones where Math.Abs differs) are red. Otherwise the colour is
        ' blue when the new value is at least the old one and red when it is less. Callers pass
        ' the displayed rounded text as old and the unrounded total as new, so 12.34567 shown as
        ' 12.3457 compares as smaller and turns red.
        Try

            If Math.Abs(pintNewValue) <> pintNewValue Then
                Return Color.Red
            Else
                If pintNewValue > pintOldValue Then
                    Return Color.Blue
                ElseIf pintNewValue < pintOldValue Then
                    Return Color.Red
                Else
                    Return Color.Blue
                End If
            End If

        Catch ex As Exception
            Debug.WriteLine("Error while setting BackColor from SetBackColor ", ex.Message)
        End Try
    End Function


    Private Sub frmMTMPL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Names and values must be filled before GetDataByCallingServlet sends them.
        SetNameParameters()
        SetValueParameters()
        GetDataByCallingServlet()
        SetSizeNLoc()
    End Sub

    Private Sub frmMTMPL_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' CLOSEMBP is sent first, while mobjTokenColl still lists the subscribed tokens;
        ' afterwards the hashes are cleared and set to Nothing, so a later RefreshMTM call finds
        ' no data and does nothing.
        Try
            ' Unsubscribe Refresh
            Call sendCloseMBPMessage()
            Call SaveWinSizenLoc()
            cloneDataHash.Clear()
            If Not mobjDataHash Is Nothing Then mobjDataHash.Clear()
            mobjDataHash = Nothing
            cloneDataHash = Nothing

            If (mtmThread IsNot Nothing) Then
                mtmThread.Abort()
                mtmThread = Nothing
            End If

        Catch ex As Exception
            'continue
        End Try
    End Sub

    ''' <summary>
    ''' Restores only the location saved under "ONLINEMTM"; the saved size is not applied. Without a
    ''' saved entry the form sits at half the main window's width, one pixel from the top.
    ''' </summary>
    Private Sub SetSizeNLoc()

        Dim lobjWindowLocationAndSizeColl As Hashtable
        Dim lobjWindowLocationAndSize As GUI.WindowLocationAndSize

        lobjWindowLocationAndSizeColl = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        If Not lobjWindowLocationAndSizeColl Is Nothing AndAlso lobjWindowLocationAndSizeColl.ContainsKey("ONLINEMTM") Then
            lobjWindowLocationAndSize = CType(lobjWindowLocationAndSizeColl("ONLINEMTM"), GUI.WindowLocationAndSize)
            Me.Location = lobjWindowLocationAndSize.Location
            lobjWindowLocationAndSize = Nothing
            lobjWindowLocationAndSizeColl.Clear()
            lobjWindowLocationAndSizeColl = Nothing
        Else
            Me.Left = gfrmMDIMain.Width / 2
            Me.Top = 1
        End If
    End Sub


    Private Sub SaveWinSizenLoc()
        Try
            Dim lobjWindowLocationAndSize As GUI.WindowLocationAndSize
            Dim lobjWindowLocationAndSizeColl As Hashtable
            lobjWindowLocationAndSizeColl = New Hashtable
            ' Location and size are saved under the same "ONLINEMTM" key that SetSizeNLoc reads.
            lobjWindowLocationAndSize = New GUI.WindowLocationAndSize("ONLINEMTM", Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
            lobjWindowLocationAndSizeColl.Add("ONLINEMTM", lobjWindowLocationAndSize)
            UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lobjWindowLocationAndSizeColl, False)
        Catch ex As Exception
            'continue
        End Try
    End Sub


    ''' <summary>
    ''' The same handlers serve every label and text box, so the form can be dragged from any of
    ''' them; e.X and e.Y are relative to the control under the mouse.
    ''' </summary>
    Private Sub frmMTMPL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPL.MouseDown, txtTotal.MouseDown, txtMTM.MouseDown, lblTotal.MouseDown, lblPL.MouseDown, lblMTM.MouseDown
        mblnClick = True
        Me.mouse_offset = New Point(e.X, e.Y)    'Sets the mouse clicked location so that you can grab the window anywhere and move it where you want
        mintLeft = e.X    'Sets the point from the left
        mintRight = e.Y    'Sets the point from the top

    End Sub
    Private Sub frmMTMPL_MouseMOve(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPL.MouseMove, txtTotal.MouseMove, txtMTM.MouseMove, lblTotal.MouseMove, lblPL.MouseMove, lblMTM.MouseMove

        If mblnClick = False Then Exit Sub

        'Moving the form according to point where MouseDown Event occurs
        newLocation = New System.Drawing.Point(Me.Location.X + e.X - mintLeft, Me.Location.Y + e.Y - mintRight)  'Sets the new point of the form relative to where the form was moved to
        Me.Location = newLocation    'Moves the form to the new location
    End Sub

    Private Sub lblMTM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPL.MouseUp, txtTotal.MouseUp, txtMTM.MouseUp, lblTotal.MouseUp, lblPL.MouseUp, lblMTM.MouseUp
        mblnClick = False
    End Sub

#End Region

End Class
