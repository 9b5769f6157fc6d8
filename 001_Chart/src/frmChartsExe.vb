' Hosts an MDI window where a user picks an instrument, fetches intraday or historical price bars
' for it, and sees each instrument in its own child chart. A selection comes from the script
' search panel or the Key property and goes through DisplayChart to fetchChartData. fetchChartData
' either reads the local SQLite store directly or sends an HTTP request. RefreshChart saves the
' reply locally and then re-reads it with fetchHistData or fetchIntraData. ShowCharts creates or
' refreshes the child chart kept in gobjChartsColl under a token^exchange^market key held in
' mstrKey, which it clears afterwards. dividedata can merge intraday bars into larger bars, and a
' background thread keeps a socket connection that receives broadcast messages and carries the
' OPENMBP request.
#Region "Namespaces"

Imports System.ComponentModel
Imports GUI
Imports Constants
Imports System.IO
Imports System.Text
Imports System.Threading
Imports RecordSplitter
Imports HTTPRequestHelper
Imports Utilities

#End Region

Public Class frmChartsExe

#Region " Windows control Structures "

    ''' <summary>
    ''' Whether the filter panel is the default view; cleared when a key opens a chart directly and
    ''' set again once a search selection is validated.
    ''' </summary>
    Private mblnShowFilterDefault As Boolean = True

    ''' <summary>
    ''' Current chart key in the form token^exchange^market, e.g. "123^1^2"; DisplayChart builds it,
    ''' fetchChartData stores the key it is given, and ShowCharts clears it once a chart is shown.
    ''' </summary>
    Private mstrKey As String = ""
    ''' <summary>
    ''' Chart kind copied from cmbChartDataType in OnValidation: 1 takes the historical path, and
    ''' any other value takes the intraday path.
    ''' </summary>
    Dim mintChartType As Short = 0
    ''' <summary>
    ''' Ids parsed from the key or taken from the chosen script; DisplayChart looks a script up by
    ''' them when none is passed.
    ''' </summary>
    Dim mintToken As Integer
    Dim mintExchangeId As Integer
    Dim mintMarketId As Integer

    ''' <summary>
    ''' Descriptive fields of the chosen script. The equity branch fills symbol and series and
    ''' blanks the rest, the contract branch fills the rest and blanks series, and both feed the
    ''' chart title.
    ''' </summary>
    Dim mstrSymbol As String = ""
    Dim mstrSeries As String = ""
    Dim mstrInstrumentName As String = ""
    Dim mstrExpiryDate As String = ""
    Dim mstrDisplayExpDt As String = ""
    Dim mstrStrikePrice As String = ""
    Dim mstrOptionType As String = ""
    Private mblnIsDefault As Boolean = True

    ''' <summary>
    ''' Data fetcher obtained through GetInstance; Load and DisplayChart each give it the business
    ''' logic's connection parameters before a request goes out.
    ''' </summary>
    Private mobjGetdaForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Parsed reply of the last download; OnValidation drops it before a new selection is charted.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Callback handed to every GetDataFromServer request in this form, so each reply lands in
    ''' RefreshChart.
    ''' </summary>
    Private mobjHTTPResponseDelegate As New HTTPHelper.ResponseReturned(AddressOf RefreshChart)
    Private mobjPrgBarThread As Thread
    Private mobjBroadCastThread As Thread
    Dim mintSelectedSeries As Short = 0
    Const MAX_DAYS_HISTRORICAL_CHART As Short = 365
    ''' <summary>
    ''' Run through Me.Invoke so Displaymsg updates the progress label on the form's thread.
    ''' </summary>
    Private ShowStatus As New delShowStatus(AddressOf Displaymsg)

    ''' <summary>
    ''' Bars built by dividedata when the bar size is larger than one minute; ShowCharts receives
    ''' this list instead of the raw rows.
    ''' </summary>
    Private mobIntraDividedData As ArrayList
    ''' <summary>
    ''' A single search control, added to pnlFilter the first time ShowFilter runs and reused
    ''' afterwards.
    ''' </summary>
    Private lobjScriptSearch As New ScriptSearch

    ''' <summary>
    ''' Chart colours read by ReadUsersColors, three integers each. They stay Nothing when the
    ''' colour file lacks that group and are handed unchanged to every new frmChart.
    ''' </summary>
    Private CurrentWallColor() As Integer
    Private CurrentBackDropColor() As Integer
    Private CurrentPriceColor() As Integer
    Private CurrentVolumeColor() As Integer
    Private CurrentGridsColor() As Integer
    Private CurrentLegendsColor() As Integer
    Private CurrentFootNoteColor() As Integer
    Private currentAxisColor() As Integer

    Private Enum Parameters
        Exchange
        Token
        ChartType
        NoOfDays
        ARRAY_SIZE
    End Enum
    ''' <summary>
    ''' Let code running off the form's thread call EnableDisableControls and Displaymsg through
    ''' Me.Invoke.
    ''' </summary>
    Private Delegate Sub DelEnabledCntls(ByVal pblnValue As Boolean)
    Private Delegate Sub delShowStatus(ByVal msg As String, ByVal pblnShoHd As Boolean)
    ''' <summary>
    ''' Field positions inside a broadcast record; BroadCastMsgArrived reads the token, exchange and
    ''' market at offsets 4, 2 and 3.
    ''' </summary>
    Public Enum BroadCastPosition
        TOKEN = 4
        EXCHANGE = 2
        MARKET = 3
        VOLUMETRADEDTODAY = 13
        LASTTRADEPRICE = 14
        CLOSEPRICE = 53
        OPENPRICE = 54
        HIGHPRICE = 55
        LOWPRICE = 56

    End Enum
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Win32 call that reports whether mouse or keyboard messages are waiting; check4IpStates uses
    ''' it to decide when to pump messages.
    ''' </summary>
    Private Declare Function GetInputState Lib "user32" () As Integer

    ''' <summary>
    ''' Getting returns the raw key. Setting a non-blank key splits it into token (position 0),
    ''' exchange (1) and market (2), hides the filter and starts DisplayChart at once; e.g.
    ''' "123^1^2" gives token 123, exchange 1, market 2.
    ''' </summary>
    Public Property Key() As String
        Get
            Return mstrKey
        End Get
        Set(ByVal Value As String)
            mstrKey = Value
            If Not mstrKey Is Nothing AndAlso mstrKey.Trim.Length > 0 Then
                mintToken = CInt(GetValueAt(mstrKey, 0))
                mintMarketId = CInt(GetValueAt(mstrKey, 2))
                mintExchangeId = CInt(GetValueAt(mstrKey, 1))
                mblnShowFilterDefault = False
                Me.pnlFilter.Visible = False
                DisplayChart(Nothing, "")
            Else
                ' Assigning Nothing to an Integer stores 0, so a later DisplayChart call with no
                ' script skips the script lookup, which needs a nonzero market id.
                mintToken = Nothing
                mintMarketId = Nothing
                mintExchangeId = Nothing
                Me.pnlFilter.Visible = True
            End If
        End Set
    End Property

#Region " Custom Functions "
    ''' <summary>
    ''' Returns the piece at a zero-based position of a caret-separated key. A blank key yields "",
    ''' and a position past the last piece throws.
    ''' </summary>
    Private Function GetValueAt(ByVal pstrKey As String, ByVal pintValAt As Integer) As String
        Dim strarr As String()
        Dim lstrValue As String = ""
        If pstrKey.Trim.Length > 0 Then
            strarr = pstrKey.Split("^")
            lstrValue = strarr(pintValAt)
        End If
        GetValueAt = lstrValue
    End Function
#End Region

    ''' <summary>
    ''' Loads colours from ChartColors.txt beside the executable. The second line holds
    ''' pipe-separated groups of r,g,b integers, so "10,20,30|0,0,0" sets CurrentWallColor to
    ''' {10,20,30} and CurrentBackDropColor to {0,0,0}. A missing file leaves every colour unset,
    ''' and any read or conversion error is swallowed, keeping whatever groups were already stored.
    ''' </summary>
    Private Sub ReadUsersColors()
        Const lconstColorFileName As String = "ChartColors.txt"
        Dim lstrColorFile As String = Application.StartupPath & "\" & lconstColorFileName
        Dim lobjFs As FileStream
        Dim larrStrColorRecords() As String
        Dim lstrColorInCsv As String
        Dim larrStrColors() As String
        Dim lobjSr As StreamReader
        Try
            If System.IO.File.Exists(lstrColorFile) Then
                lobjFs = System.IO.File.Open(lstrColorFile, FileMode.Open, FileAccess.Read)
                lobjSr = New StreamReader(lobjFs)
                ' The first ReadLine discards a header line; only the second line is parsed.
                lstrColorInCsv = lobjSr.ReadLine
                lstrColorInCsv = lobjSr.ReadLine
                If lstrColorInCsv.Trim() <> "" Then
                    larrStrColorRecords = lstrColorInCsv.Split("|")
                    If larrStrColorRecords.Length >= 1 Then
                        lstrColorInCsv = larrStrColorRecords(0)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentWallColor(2)
                            CurrentWallColor(0) = CType(larrStrColors(0), Integer)
                            CurrentWallColor(1) = CType(larrStrColors(1), Integer)
                            CurrentWallColor(2) = CType(larrStrColors(2), Integer)
                        End If

                    End If

                    If larrStrColorRecords.Length >= 2 Then
                        lstrColorInCsv = larrStrColorRecords(1)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentBackDropColor(2)
                            CurrentBackDropColor(0) = CType(larrStrColors(0), Integer)
                            CurrentBackDropColor(1) = CType(larrStrColors(1), Integer)
                            CurrentBackDropColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    If larrStrColorRecords.Length >= 3 Then
                        lstrColorInCsv = larrStrColorRecords(2)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentPriceColor(2)
                            CurrentPriceColor(0) = CType(larrStrColors(0), Integer)
                            CurrentPriceColor(1) = CType(larrStrColors(1), Integer)
                            CurrentPriceColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    If larrStrColorRecords.Length >= 4 Then
                        lstrColorInCsv = larrStrColorRecords(3)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentVolumeColor(2)
                            CurrentVolumeColor(0) = CType(larrStrColors(0), Integer)
                            CurrentVolumeColor(1) = CType(larrStrColors(1), Integer)
                            CurrentVolumeColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    If larrStrColorRecords.Length >= 5 Then
                        lstrColorInCsv = larrStrColorRecords(4)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentGridsColor(2)
                            CurrentGridsColor(0) = CType(larrStrColors(0), Integer)
                            CurrentGridsColor(1) = CType(larrStrColors(1), Integer)
                            CurrentGridsColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    ' Each later group is applied only when the line has that many groups;
                    ' positions six to eight map to footnote, axis and legends, which is not the
                    ' order the fields are declared in.
                    If larrStrColorRecords.Length >= 6 Then
                        lstrColorInCsv = larrStrColorRecords(5)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentFootNoteColor(2)
                            CurrentFootNoteColor(0) = CType(larrStrColors(0), Integer)
                            CurrentFootNoteColor(1) = CType(larrStrColors(1), Integer)
                            CurrentFootNoteColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    If larrStrColorRecords.Length >= 7 Then
                        lstrColorInCsv = larrStrColorRecords(6)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim currentAxisColor(2)
                            currentAxisColor(0) = CType(larrStrColors(0), Integer)
                            currentAxisColor(1) = CType(larrStrColors(1), Integer)
                            currentAxisColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                    If larrStrColorRecords.Length >= 8 Then
                        lstrColorInCsv = larrStrColorRecords(7)
                        larrStrColors = lstrColorInCsv.Split(",")
                        If larrStrColors.Length >= 2 Then
                            ReDim CurrentLegendsColor(2)
                            CurrentLegendsColor(0) = CType(larrStrColors(0), Integer)
                            CurrentLegendsColor(1) = CType(larrStrColors(1), Integer)
                            CurrentLegendsColor(2) = CType(larrStrColors(2), Integer)
                        End If
                    End If
                End If
                lobjSr.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the filter panel. A visible, populated panel is hidden. Otherwise the panel is
    ''' shown, the search control is created and wired to OnValidation on first use, and its inputs
    ''' are cleared.
    ''' </summary>
    Private Sub ShowFilter()
        If Me.pnlFilter.Visible And Me.pnlFilter.Controls.Count <> 0 Then
            Me.pnlFilter.Visible = False
        Else
            Me.pnlFilter.Visible = True

            If Me.pnlFilter.Controls.Count = 0 Then
                AddHandler lobjScriptSearch.OnValidation, AddressOf OnValidation
                lobjScriptSearch.BusinessLogic = mobjBusinessLogic
                Me.pnlFilter.Controls.Add(lobjScriptSearch)
            End If
            ' Cleared each time the panel is shown, so an earlier search does not carry over.
            CType(Me.pnlFilter.Controls(0), ScriptSearch).ClearControls()
        End If
    End Sub
    ''' <summary>
    ''' Called by ScriptSearch when a script is chosen. It records the chart kind, rejects a
    ''' historical range whose from date is after the to date, and rejects a custom bar size left
    ''' empty; it then drops the previous reply and hands the script to DisplayChart.
    ''' </summary>
    Private Sub OnValidation(ByVal psrtScriptDetails As IScript, ByVal pstrExchange As String)
        Me.TbFilter.Pushed = False
        mblnShowFilterDefault = True
        mintChartType = Me.cmbChartDataType.SelectedIndex
        If mintChartType = 1 Then
            If Me.FrmDt.Value > Me.todt.Value Then
                MessageBox.Show("To date should be greater than from date", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.todt.Focus()
                Exit Sub
            End If
        Else
            ' Index 5 is the custom bar size, whose minute count comes from txtCustomIntraDiv;
            ' dividedata converts that text to Integer, so it must not be empty.
            If CboIntraData.SelectedIndex = 5 Then
                If Me.txtCustomIntraDiv.Text = "" Then
                    MessageBox.Show("Enter Divisions in Min", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.txtCustomIntraDiv.Focus()
                    Exit Sub
                End If
            End If
        End If
        mobjRecordHelper = Nothing

        DisplayChart(psrtScriptDetails, pstrExchange)
    End Sub
    ''' <summary>
    ''' Shows or hides the progress label and appends five dots, so "Downloading Data" reads
    ''' "Downloading Data.....".
    ''' </summary>
    Private Sub Displaymsg(ByVal pstrMsg As String, ByVal pblnShowhd As Boolean)
        Me.lblProgress.Visible = pblnShowhd
        Me.lblProgress.Text = pstrMsg & "....."
    End Sub
    ''' <summary>
    ''' Resolves the script, fills the instrument fields and the title, builds the key and starts
    ''' the fetch. Controls are disabled here and re-enabled by fetchHistData or fetchIntraData in
    ''' their Finally blocks.
    ''' </summary>
    Public Sub DisplayChart(ByVal psrtScriptDetails As Utilities.IScript, Optional ByVal pstrExchange As String = "")
        Dim lstrTitle As New StringBuilder

        Try
            ' With no script passed (the Key setter path), the script is looked up by the stored
            ' ids, but only when the market id is nonzero, since that Integer serves as the
            ' Boolean here.
            If psrtScriptDetails Is Nothing AndAlso mintMarketId Then
                psrtScriptDetails = mobjBusinessLogic.ScriptDetails.GetScript(mintExchangeId, mintToken, mintMarketId)
            End If
            If Not psrtScriptDetails Is Nothing Then
                Me.Invoke(New DelEnabledCntls(AddressOf Me.EnableDisableControls), New Object() {False})
                ' An exchange name from the search panel replaces the stored exchange id; an empty
                ' name keeps the id taken from the key.
                If pstrExchange.Trim() <> "" Then
                    mintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(pstrExchange)
                End If


                ' Equity scripts are read as Security objects keyed by Token; commodity,
                ' derivative and currency scripts are read as Contract objects keyed by Id. Any
                ' other market id leaves the instrument fields as they were and the title part
                ' empty.
                If psrtScriptDetails.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                    mintMarketId = CType(psrtScriptDetails, Utilities.Security).MarketId
                    mintToken = CType(psrtScriptDetails, Utilities.Security).Token
                    mstrSymbol = CType(psrtScriptDetails, Utilities.Security).Symbol
                    mstrSeries = CType(psrtScriptDetails, Utilities.Security).Series
                    mstrInstrumentName = ""
                    mstrOptionType = ""
                    mstrExpiryDate = ""
                    mstrDisplayExpDt = ""
                    mstrStrikePrice = ""
                    lstrTitle.Append(mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId) & " " & mstrSymbol & " " & mstrSeries)
                ElseIf psrtScriptDetails.MarketId = Constants.General.MKT_COMMODITIES_VALUE OrElse _
                psrtScriptDetails.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse _
                 psrtScriptDetails.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    mintMarketId = CType(psrtScriptDetails, Utilities.Contract).MarketId
                    mintToken = CType(psrtScriptDetails, Utilities.Contract).Id
                    mstrSymbol = CType(psrtScriptDetails, Utilities.Contract).Name
                    mstrSeries = ""
                    mstrInstrumentName = CType(psrtScriptDetails, Utilities.Contract).InstrumentName
                    mstrOptionType = CType(psrtScriptDetails, Utilities.Contract).OptionType
                    mstrExpiryDate = CType(psrtScriptDetails, Utilities.Contract).ExpiryDate
                    mstrDisplayExpDt = CType(psrtScriptDetails, Utilities.Contract).DisplayExpiryDate()

                    mstrStrikePrice = CType(psrtScriptDetails, Utilities.Contract).StrikePrice

                    lstrTitle.Append(mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId) & " " & mstrInstrumentName & " " & mstrSymbol & " " & mstrDisplayExpDt & " " & mstrStrikePrice & " " & mstrOptionType)
                End If

                ' Created here too when not yet set, with the same connection parameters that Load
                ' assigns.
                If mobjGetdaForStocks Is Nothing Then
                    mobjGetdaForStocks = DataForStocks.GetDataForStocks.GetInstance
                    mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters
                End If

                ' The key order is token, exchange, market, matching positions 0, 1 and 2 read by
                ' the Key setter.
                Me.mstrKey = mintToken & "^" & mintExchangeId & "^" & mintMarketId


                ' The title is prefixed with the chart-type combo text and a dash.
                mstrTitle = Me.cmbChartDataType.Text & " - " & lstrTitle.ToString
                fetchChartData(Me.mstrKey, mintChartType)
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Historical requests (type 1) first ask the local store which dates in the picked range are
    ''' missing. When the answer contains "|", the user chooses between downloading them with an "H"
    ''' request and charting only local rows. Every other type downloads intraday rows with an "I"
    ''' request that carries the highest intraday id stored locally for the key. Downloads finish in
    ''' RefreshChart; local reads go to fetchHistData.
    ''' </summary>
    Private Sub fetchChartData(ByVal pstrToken As String, ByVal pintchartType As Short)
        Dim larrSymbols As ArrayList
        Try
            mstrKey = pstrToken

            If pintchartType = 1 Then
                larrSymbols = New ArrayList
                larrSymbols.Add(mstrKey)
                Dim lstrLocalDate As String = LDB.getMissingDateData(Me.FrmDt.Value, Me.todt.Value, larrSymbols)
                ' A Nothing answer counts as a failure; an empty string, or one without "|", means
                ' the local rows are used as they are.
                If Not lstrLocalDate Is Nothing Then
                    'if the date range is missing locally, ask before downloading it
                    If lstrLocalDate.Trim.Length > 0 AndAlso lstrLocalDate.IndexOf("|") > -1 Then
                        If InputBox.ShowMissingDates(lstrLocalDate) Then
                            Me.Invoke(ShowStatus, "Downloading Data", True)
                            mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", GetNamesArray.ToArray(GetType(String)), GetValuesArray(lstrLocalDate, "H", "0"), False, mobjHTTPResponseDelegate)
                        Else
                            Me.Invoke(ShowStatus, "Fetching Local Data", True)
                            fetchHistData()
                        End If
                    Else
                        Me.Invoke(ShowStatus, "Fetching Local Data", True)
                        fetchHistData()
                    End If
                Else
                    onNoDataFound("Error while fetching data")
                End If
            Else
                Dim lintId As Integer = LDB.GetIntraDayMaxID(mstrKey)
                Me.Invoke(ShowStatus, "Downloading Data", True)
                mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", GetNamesArray.ToArray(GetType(String)), GetValuesArray(mstrKey, "I", lintId), False, mobjHTTPResponseDelegate)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Aborts any earlier receiver thread before starting a new one, so a second call does not
    ''' leave two receivers running.
    ''' </summary>
    Private Sub startBroadCastThread()
        If Not mobjBroadCastThread Is Nothing Then
            mobjBroadCastThread.Abort()
            mobjBroadCastThread = Nothing
        End If
        mobjBroadCastThread = New Thread(AddressOf connectOverTcpToMainApp)
        mobjBroadCastThread.Start()
    End Sub
    ''' <summary>
    ''' Runs on the broadcast thread. It replaces mobjSocketHelper, routes each incoming message to
    ''' BroadCastMsgArrived and starts receiving; fetchIntraData sends through this same helper.
    ''' </summary>
    Private Sub connectOverTcpToMainApp()
        mobjSocketHelper = New SocketHelper
        AddHandler mobjSocketHelper.MessageArrived, AddressOf BroadCastMsgArrived
        mobjSocketHelper.initialize()
        mobjSocketHelper.startReceiving()
    End Sub
    ''' <summary>
    ''' Reads historical bars for the picked dates and key from the local store and charts them; an
    ''' empty list and a Nothing result give different messages. The Finally clears the status and
    ''' re-enables the controls DisplayChart disabled, even after an error.
    ''' </summary>
    Private Sub fetchHistData()
        Try
            Dim larrHistData As ArrayList = LDB.getHistDataFrmLdb(Me.FrmDt.Value, Me.todt.Value, mstrKey)
            If Not larrHistData Is Nothing Then
                If larrHistData.Count > 0 Then
                    ShowCharts(larrHistData)
                Else
                    onNoDataFound("No data Found in Local")
                End If
            Else
                onNoDataFound("Error while fetching data")
            End If
        Catch ex As Exception
        Finally
            Me.Invoke(ShowStatus, "", False)
            Me.Invoke(New DelEnabledCntls(AddressOf Me.EnableDisableControls), New Object() {True})
        End Try
    End Sub
    ''' <summary>
    ''' Reads local intraday rows for the key and charts them raw for the one-minute choice (index
    ''' 0) or merged by dividedata otherwise. It then sends OPENMBP|user id|login
    ''' key|token^exchange^market when the socket helper exists.
    ''' </summary>
    Private Sub fetchIntraData()
        Dim larrIntraData As ArrayList
        Dim lstrMsgSend As String
        ' ShowCharts clears mstrKey, so the broadcast request below takes the key kept here.
        Dim lstrKey As String = mstrKey
        Try
            larrIntraData = LDB.getIntraDayData(mstrKey)
            If Not larrIntraData Is Nothing Then
                If larrIntraData.Count > 0 Then
                    If CboIntraData.SelectedIndex = 0 Then
                        ShowCharts(larrIntraData)
                    Else
                        dividedata(larrIntraData)
                        ' A merged chart is shown only when dividedata produced at least one bar.
                        If Not mobIntraDividedData Is Nothing AndAlso mobIntraDividedData.Count > 0 Then
                            ShowCharts(mobIntraDividedData)
                        End If
                    End If

                    If Not mobjSocketHelper Is Nothing Then
                        lstrMsgSend = "OPENMBP|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & lstrKey
                        mobjSocketHelper.SendData(lstrMsgSend)
                    End If
                Else
                    onNoDataFound("No data Found")
                End If
            Else
                onNoDataFound("Error while fetching data")
            End If
        Catch ex As Exception
        Finally
            Me.Invoke(ShowStatus, "", False)
            Me.Invoke(New DelEnabledCntls(AddressOf Me.EnableDisableControls), New Object() {True})
        End Try

    End Sub
    ''' <summary>
    ''' Response callback for GetDataFromServer. A reply starting with "1" counts as no data.
    ''' Otherwise record 1, field 0 holds the row count, and rows from record 2 to numberOfRecords −
    ''' 2 are each written to the local store. The Finally always re-reads local data through
    ''' fetchHistData or fetchIntraData on the form's thread, so the chart is drawn from the store
    ''' whether or not anything was saved.
    ''' </summary>
    Private Sub RefreshChart(ByVal pstrResult As String)
        Dim lintCount As Integer
        Dim lstrQry As String
        Try

            Dim lintId As Integer = 0
            Dim larrFldVal() As String

            Dim lintCtr As Short
            Dim lblndidExists As Boolean = False
            Dim lstrKey As String
            If Not pstrResult Is Nothing Then
                ' An empty reply makes Substring throw, and the Catch then reports the exception
                ' message.
                If pstrResult.Substring(0, 1) <> "1" Then
                    Me.Invoke(ShowStatus, "Saving Data in Local", True)
                    mobjRecordHelper = New RecordHelper(pstrResult)
                    lintCount = CInt(mobjRecordHelper.getField(1, 0))
                    If lintCount > 0 Then
                        lintId = 0
                        If mintChartType = 1 Then
                            ' Historical rows get fresh ids counting up from the table's current
                            ' maximum; a maximum of 40 gives 41, 42 and 43 for three rows.
                            lintId = LDB.GetMaxId("tblhistoricalData", "id") + 1
                            ReDim larrFldVal(8)
                            For lintCtr = 2 To mobjRecordHelper.numberOfRecords() - 2
                                larrFldVal(0) = lintId
                                lstrKey = mobjRecordHelper.getField(lintCtr, 1)
                                ' The key text is quoted, with its apostrophes doubled by
                                ' QuoteSqlText, before it goes into the insert text.
                                larrFldVal(1) = QuoteSqlText(lstrKey)

                                larrFldVal(2) = LDB.GetSQLITEDateValue(mobjRecordHelper.getField(lintCtr, 2), True)
                                larrFldVal(3) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 3), mintMarketId)
                                larrFldVal(4) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 4), mintMarketId)
                                larrFldVal(5) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 5), mintMarketId)
                                larrFldVal(6) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 6), mintMarketId)
                                ' Field 7 goes through SqlNumber rather than getFormattedValue, so
                                ' it is normalised to invariant number text.
                                larrFldVal(7) = SqlNumber(mobjRecordHelper.getField(lintCtr, 7))
                                larrFldVal(8) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 8), mintMarketId)

                                lstrQry = LDB.getInsertQuery("tblhistoricalData", GetHistColNames, larrFldVal, 8, True)
                                LDB.ExecuteInsertQuery(lstrKey, lstrQry)
                                lintId = lintId + 1
                                ' Lets queued input be processed between inserts so the window
                                ' keeps responding during a long save.
                                check4IpStates()
                            Next
                            Me.Invoke(ShowStatus, "Data Saved in Local", True)
                        Else
                            'intraday data
                            ReDim larrFldVal(8)
                            lblndidExists = False
                            For lintCtr = 2 To mobjRecordHelper.numberOfRecords() - 2
                                ' Intraday rows keep the id sent by the server in field 0.
                                larrFldVal(0) = SqlNumber(mobjRecordHelper.getField(lintCtr, 0))
                                larrFldVal(1) = QuoteSqlText(mobjRecordHelper.getField(lintCtr, 1))

                                larrFldVal(2) = LDB.GetSQLITEDateValue(mobjRecordHelper.getField(lintCtr, 2), True)
                                ' deletePrevIntraDayData is called with the date of each row until
                                ' one call returns True; after that no further deletes run for
                                ' this reply.
                                If Not lblndidExists Then
                                    lblndidExists = LDB.deletePrevIntraDayData(LDB.GetSQLITEDateValue(mobjRecordHelper.getField(lintCtr, 2), False))
                                End If
                                larrFldVal(3) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 3), mintMarketId)
                                larrFldVal(4) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 4), mintMarketId)
                                larrFldVal(5) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 5), mintMarketId)
                                larrFldVal(6) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 6), mintMarketId)
                                larrFldVal(7) = SqlNumber(mobjRecordHelper.getField(lintCtr, 7))
                                larrFldVal(8) = getFormattedValue(mobjRecordHelper.getField(lintCtr, 8), mintMarketId)
                                lstrQry = LDB.getInsertQuery("tblIntraday", GetIntraColNames, larrFldVal, 8, True)
                                LDB.executeIntraInsertQuery(lstrQry)
                                check4IpStates()
                            Next
                            Me.Invoke(ShowStatus, "Data saved in local", True)

                        End If
                    Else
                        ' Only the historical view reports an empty server reply; the intraday
                        ' view goes straight to the local read in the Finally.
                        If Me.cmbChartDataType.SelectedIndex = 1 Then
                            onNoDataFound("No data Found on server")
                        End If
                    End If
                Else
                    If Me.cmbChartDataType.SelectedIndex = 1 Then
                        onNoDataFound("No data Found on server")
                    End If
                End If
            Else
                ' A Nothing reply is reported as an error, and the local read in the Finally still
                ' runs.
                onNoDataFound("Error occurred while fetching data")
            End If
        Catch ex As Exception
            onNoDataFound(ex.Message.ToString)
        Finally
            Me.Invoke(ShowStatus, "Fetching Data From Local", False)
            ' mintChartType, not the current combo value, decides which local reader runs after
            ' the download.
            If mintChartType = 1 Then
                Me.Invoke(New delFetchData(AddressOf fetchHistData))
            Else
                Me.Invoke(New delFetchData(AddressOf fetchIntraData))
            End If
            Me.Cursor = Cursors.Default
            Me.Invoke(ShowStatus, "", False)
        End Try

    End Sub
    Private Delegate Sub delFetchData()
    ''' <summary>
    ''' Wraps text in single quotes for SQL and doubles embedded quotes: O'Neil becomes 'O''Neil',
    ''' and Nothing becomes ''.
    ''' </summary>
    Private Function QuoteSqlText(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Parses with the invariant culture and float style (sign, decimal point and exponent, no
    ''' group separators) and prints the value back invariantly, so "12.50" stays "12.50". "1,234"
    ''' throws, which ends the save in RefreshChart's Catch.
    ''' </summary>
    Private Function SqlNumber(ByVal pstrValue As String) As String
        Return Decimal.Parse(pstrValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Shows the data in the child chart for mstrKey. A new frmChart becomes an MDI child, receives
    ''' chart type, bar size, data, symbol, title, key and colours, is stored in gobjChartsColl and
    ''' drawn. An existing one receives the new type, bar size, data and title, then is redrawn and
    ''' activated. The window layout is reapplied afterwards.
    ''' </summary>
    Private Sub ShowCharts(ByVal pstrChartsData As ArrayList)
        Dim lobjchart As frmChart
        Try
            Me.Invoke(ShowStatus, "Creating chart", True)
            ' The map is keyed by the same token^exchange^market text, so a repeat fetch for an
            ' instrument reuses its window.
            If Not gobjChartsColl.ContainsKey(mstrKey) Then
                lobjchart = New frmChart
                lobjchart.MdiParent = Me
                lobjchart.getsetChartType = Me.cmbChartDataType.SelectedIndex
                lobjchart.setIntraChartDiv = Me.CboIntraData.SelectedIndex
                lobjchart.setChartsData = pstrChartsData
                lobjchart.setSymbol = mstrSymbol
                lobjchart.setTitle = mstrTitle
                lobjchart.getSetToken = mstrKey
                lobjchart.setTitle = mstrTitle

                'set the user's color preference
                lobjchart.setcurrentAxisColor = currentAxisColor
                lobjchart.setCurrentBackDropColor = CurrentBackDropColor
                lobjchart.setCurrentFootNoteColor = CurrentFootNoteColor
                lobjchart.setCurrentGridsColor = CurrentGridsColor
                lobjchart.setCurrentLegendsColor = CurrentLegendsColor
                lobjchart.setCurrentPriceColor = CurrentPriceColor
                lobjchart.setCurrentVolumeColor = CurrentVolumeColor
                lobjchart.setCurrentWallColor = CurrentWallColor

                gobjChartsColl.Add(mstrKey, lobjchart)
                lobjchart.Show()
                lobjchart.RefreshChart()
            Else
                lobjchart = gobjChartsColl.Item(mstrKey)
                lobjchart.getsetChartType = Me.cmbChartDataType.SelectedIndex()
                lobjchart.setIntraChartDiv = Me.CboIntraData.SelectedIndex
                lobjchart.setChartsData = pstrChartsData
                lobjchart.setTitle = mstrTitle
                lobjchart.RefreshChart()
                lobjchart.Activate()
            End If
            SetWindowStyle()
        Catch ex As Exception

        Finally
            ' mstrKey is cleared after every chart is shown; fetchChartData sets it again from the
            ' key it is given (a new bar size passes the active chart's key).
            mstrKey = ""
            Me.Invoke(ShowStatus, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Aborts the progress-bar thread if one is set, then shows the message in an error box.
    ''' </summary>
    Private Sub onNoDataFound(Optional ByVal pstrMsg As String = "No Data Found")
        If Not mobjPrgBarThread Is Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If
        MessageBox.Show(pstrMsg, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    ''' <summary>
    ''' Index 1 is historical: the date pickers replace the bar-size combo. Any other index shows
    ''' the bar-size combo and resets it to one minute; when that changes its index,
    ''' CboIntraData_SelectedIndexChanged may refetch the active intraday chart.
    ''' </summary>
    Private Sub cmbChartDataType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChartDataType.SelectedIndexChanged
        If Me.cmbChartDataType.SelectedIndex = 1 Then
            Me.CboIntraData.Visible = False
            Me.txtCustomIntraDiv.Visible = False
            Me.lblFrndt.Visible = True
            Me.FrmDt.Visible = True
            Me.lblTodt.Visible = True
            Me.todt.Visible = True

            ' Both dates are capped at yesterday, so a historical range cannot include today.
            Me.FrmDt.MaxDate = Date.Now.AddDays(-1)
            Me.todt.MaxDate = Date.Now.AddDays(-1)


            Me.FrmDt.Focus()
        Else
            ' The bar size (1 to 60 minutes or custom) stands where the historical dates stand.
            Me.CboIntraData.Visible = True
            Me.CboIntraData.SelectedIndex = 0
            Me.lblFrndt.Visible = False
            Me.FrmDt.Visible = False
            Me.lblTodt.Visible = False
            Me.todt.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enables or disables the chart-type combo together with the current view's controls: the bar
    ''' size for index 0, the two dates for any other index.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnValue As Boolean)
        Me.cmbChartDataType.Enabled = pblnValue
        If Me.cmbChartDataType.SelectedIndex = 0 Then
            Me.CboIntraData.Enabled = pblnValue
        Else
            Me.FrmDt.Enabled = pblnValue
            Me.todt.Enabled = pblnValue
        End If
    End Sub

    ''' <summary>
    ''' Clears a text box whose trimmed text is not numeric.
    ''' </summary>
    Private Sub txtNoOfDays_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Not IsNumeric(CType(sender, TextBox).Text.Trim()) Then
            CType(sender, TextBox).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Setting the combos fires their change handlers. The key from mstrKeyValue goes through Key,
    ''' which may start a fetch at once. The filter opens only when no key was given, and the form
    ''' stores itself in gfrmMdiMain.
    ''' </summary>
    Private Sub frmCharts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.cmbChartDataType.SelectedIndex = 0
        Me.cboWinStyle.SelectedIndex = 0
        ReadUsersColors()
        startBroadCastThread()

        mobjGetdaForStocks = DataForStocks.GetDataForStocks.GetInstance
        mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters

        Key = mstrKeyValue
        gobjChartsColl = New Hashtable

        If Key.Length = 0 Then
            ShowFilter()
        Else
            Me.pnlFilter.Visible = False
        End If

        gfrmMdiMain = Me

    End Sub
    ''' <summary>
    ''' Shuts down in order: progress thread, socket receiving, broadcast thread, the chart map,
    ''' then the local database connection. Errors are ignored so the form still closes.
    ''' </summary>
    Private Sub frmCharts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try

            If Not mobjPrgBarThread Is Nothing Then
                mobjPrgBarThread.Abort()
                mobjPrgBarThread = Nothing
            End If
            If Not mobjSocketHelper Is Nothing Then
                mobjSocketHelper.stopBroadCastRcvThread()
            End If
            If Not mobjBroadCastThread Is Nothing Then
                mobjBroadCastThread.Abort()
                mobjBroadCastThread = Nothing
            End If
            If Not gobjChartsColl Is Nothing Then
                gobjChartsColl.Clear()
            End If
            LDB.DisconnectSqlLite()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps a toolbar button's Tag 1 to 6 to filter, save, email, preview, print and download; any
    ''' other tag does nothing.
    ''' </summary>
    Private Sub TbCharts_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles TbCharts.ButtonClick
        Dim lstrButtonClicked As Object
        lstrButtonClicked = e.Button.Tag
        Select Case lstrButtonClicked
            Case 1
                toolBarFunction("FILTER")
            Case 2
                toolBarFunction("SAVE")
            Case 3
                toolBarFunction("EMAIL")
            Case 4
                toolBarFunction("PREVIEW")
            Case 5
                toolBarFunction("PRINT")
            Case 6
                toolBarFunction("DOWNLOAD")
        End Select

    End Sub
    ''' <summary>
    ''' Save, email, preview and print act on the active child as a frmChart and do nothing without
    ''' one; preview and print share printPicture with True and False. Download opens a modal dialog
    ''' placed just under the toolbar.
    ''' </summary>
    Private Sub toolBarFunction(ByVal pstrvalue As String)
        Select Case pstrvalue
            Case "FILTER"
                ShowFilter()
                SetWindowStyle()
            Case "SAVE"
                If Not Me.ActiveMdiChild Is Nothing Then
                    CType(Me.ActiveMdiChild, frmChart).SavePicture()
                End If
            Case "EMAIL"
                If Not Me.ActiveMdiChild Is Nothing Then
                    CType(Me.ActiveMdiChild, frmChart).SendEmail()
                End If
            Case "PREVIEW"
                If Not Me.ActiveMdiChild Is Nothing Then
                    CType(Me.ActiveMdiChild, frmChart).printPicture(True)
                End If
            Case "PRINT"
                If Not Me.ActiveMdiChild Is Nothing Then
                    CType(Me.ActiveMdiChild, frmChart).printPicture(False)
                End If
            Case "DOWNLOAD"

                Dim lfrmDownLoadData As New frmDownLoadData
                lfrmDownLoadData.Left = Me.Left + 5
                lfrmDownLoadData.Top = Me.Top + Me.TbCharts.Height + 28
                lfrmDownLoadData.ShowDialog()
                lfrmDownLoadData = Nothing
        End Select
    End Sub
    Private Sub cboWinStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWinStyle.SelectedIndexChanged
        SetWindowStyle()

    End Sub
    ''' <summary>
    ''' Index 0 tiles horizontally, 1 tiles vertically and 2 cascades; any other index changes
    ''' nothing. Children get a Sizable border while the layout is computed and a SizableToolWindow
    ''' border afterwards.
    ''' </summary>
    Public Sub SetWindowStyle()
        Select Case Me.cboWinStyle.SelectedIndex
            Case 0
                makeChildSizable(FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.TileHorizontal)
                makeChildSizable(FormBorderStyle.SizableToolWindow)
            Case 1
                makeChildSizable(FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.TileVertical)
                makeChildSizable(FormBorderStyle.SizableToolWindow)
            Case 2
                makeChildSizable(FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.Cascade)
                makeChildSizable(FormBorderStyle.SizableToolWindow)
        End Select
    End Sub
    ''' <summary>
    ''' Sets each MDI child's border style, pumping pending input between children.
    ''' </summary>
    Private Sub makeChildSizable(ByVal pWinstyle As System.Windows.Forms.FormBorderStyle)
        Dim lfrmChild As Form
        For Each lfrmChild In Me.MdiChildren
            lfrmChild.FormBorderStyle = pWinstyle
            check4IpStates()
        Next
    End Sub
    ''' <summary>
    ''' Merges intraday bars into groups by the chosen minute count and hands each group to
    ''' CalculateValues, which appends one merged bar to mobIntraDividedData. The counter starts at
    ''' 0 and a group closes when it reaches the divider or at the last bar. With divider 5 and 12
    ''' bars, the groups hold bars 0–5 (six), 6–10 (five) and 11 (one).
    ''' </summary>
    Private Sub dividedata(ByVal pobjData As ArrayList)
        Dim lintDivider As Short = 1
        Dim lobjBaData As ArrayList = New ArrayList
        Dim lobjBarData As BarData

        Dim lintCntr As Integer
        Dim lintTimeFrame As Short = 0
        Select Case Me.CboIntraData.SelectedIndex
            Case 0
                lintDivider = 1
            Case 1
                lintDivider = 5
            Case 2
                lintDivider = 15
            Case 3
                lintDivider = 30
            Case 4
                lintDivider = 60
            Case 5
                ' The custom text is converted to Integer; OnValidation keeps it from being empty
                ' for the first request.
                lintDivider = CType(txtCustomIntraDiv.Text, Integer)
        End Select
        mobIntraDividedData = New ArrayList
        For lintCntr = 0 To pobjData.Count - 1
            lobjBarData = pobjData(lintCntr)
            lobjBaData.Add(lobjBarData)
            If lintTimeFrame = lintDivider Or lintCntr = pobjData.Count - 1 Then
                check4IpStates()
                lintTimeFrame = 0
                CalculateValues(lobjBaData)
                lobjBaData = New ArrayList
            End If

            lintTimeFrame = lintTimeFrame + 1
        Next
    End Sub
    ''' <summary>
    ''' Calls Application.DoEvents only when GetInputState reports waiting input, so long loops stay
    ''' responsive without pumping on every pass.
    ''' </summary>
    Private Sub check4IpStates()
        Dim lintInput As Integer = GetInputState()
        If lintInput <> 0 Then
            Application.DoEvents()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Builds one bar from a group: open from the first bar; close, date and last price from the
    ''' last bar; the summed volume, so volumes 100, 200 and 50 give 350. The group must hold at
    ''' least one bar.
    ''' </summary>
    Private Sub CalculateValues(ByVal pobjData As ArrayList)
        Dim lintBarCounts As Short = pobjData.Count
        Dim ldblHighPrice As Double
        Dim ldblLowPrice As Double
        Dim lobjBarData As BarData, lobjFilledtBarData As BarData

        Dim lintTickId As Double
        lobjFilledtBarData.OpenPrice = CType(pobjData(0), BarData).OpenPrice
        lobjFilledtBarData.ClosePrice = CType(pobjData(lintBarCounts - 1), BarData).ClosePrice
        lobjFilledtBarData.jDateVal = CType(pobjData(lintBarCounts - 1), BarData).jDateVal
        lobjFilledtBarData.Ltp = CType(pobjData(lintBarCounts - 1), BarData).Ltp

        ldblHighPrice = 0
        ldblLowPrice = 100000000000.0
        lintTickId = 0
        Dim lintcount As Short
        Dim lintVolume As Double
        For lintcount = 0 To lintBarCounts - 1
            lobjBarData = CType(pobjData(lintcount), BarData)
            ' ldblHighPrice collects the highest HighPrice and ldblLowPrice the lowest LowPrice.
            ' Bars with high/low 10/8, 12/9 and 11/7 give a high of 12 and a low of 7. The
            ' starting values 0 and 100000000000 bound what can be recorded.
            If ldblHighPrice < lobjBarData.HighPrice Then
                ldblHighPrice = lobjBarData.HighPrice
            End If
            If ldblLowPrice > lobjBarData.LowPrice Then
                ldblLowPrice = lobjBarData.LowPrice
            End If
            lintVolume = lintVolume + lobjBarData.Volume
        Next
        lobjFilledtBarData.HighPrice = ldblHighPrice
        lobjFilledtBarData.LowPrice = ldblLowPrice
        lobjFilledtBarData.Volume = lintVolume

        mobIntraDividedData.Add(lobjFilledtBarData)

    End Sub

    ''' <summary>
    ''' Ctrl+F, S, E, P and D run filter, save, email, print and download; preview has no shortcut
    ''' here.
    ''' </summary>
    Private Sub frmChartsExe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.F Then
                toolBarFunction("FILTER")
            End If
            If e.KeyCode = Keys.S Then
                toolBarFunction("SAVE")
            End If
            If e.KeyCode = Keys.E Then
                toolBarFunction("EMAIL")
            End If
            If e.KeyCode = Keys.P Then
                toolBarFunction("PRINT")
            End If
            If e.KeyCode = Keys.D Then
                toolBarFunction("DOWNLOAD")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Choosing the custom size (index 5) while its text box is hidden reveals and focuses the box
    ''' without fetching. Choosing it while the box is visible, or choosing any other size,
    ''' refetches the active chart.
    ''' </summary>
    Private Sub CboIntraData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboIntraData.SelectedIndexChanged
        If CboIntraData.SelectedIndex = 5 Then
            If Not Me.txtCustomIntraDiv.Visible Then
                Me.txtCustomIntraDiv.Visible = True
                Me.txtCustomIntraDiv.Focus()
            Else
                refreshIntraChartByDiv()
            End If
        Else
            refreshIntraChartByDiv()
        End If
    End Sub
    ''' <summary>
    ''' Refetches the chart under gstrActiveChartKey only when it is found in gobjChartsColl and is
    ''' intraday (type 0); fetchChartData then downloads and redraws it with the current bar size.
    ''' The Nothing check matters because Load sets the combos before it creates the map.
    ''' </summary>
    Private Sub refreshIntraChartByDiv()
        Dim lobjIntraChart As frmChart
        If Not gobjChartsColl Is Nothing AndAlso gstrActiveChartKey.Length > 0 Then
            lobjIntraChart = gobjChartsColl(gstrActiveChartKey)
            If Not lobjIntraChart Is Nothing Then
                If lobjIntraChart.getsetChartType = 0 Then
                    fetchChartData(gstrActiveChartKey, 0)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Empties the custom bar-size box as soon as its text stops being numeric; "15a" becomes
    ''' empty.
    ''' </summary>
    Private Sub txtCustomIntraDiv_keyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomIntraDiv.KeyUp
        If Not IsNumeric(txtCustomIntraDiv.Text) Then
            txtCustomIntraDiv.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter in the custom box refetches the active intraday chart with the typed size.
    ''' </summary>
    Private Sub txtCustomIntraDiv_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomIntraDiv.KeyDown
        If e.KeyCode = Keys.Enter Then
            refreshIntraChartByDiv()
        End If
    End Sub
    ''' <summary>
    ''' Parses only messages whose first two characters equal MESSAGE_MARKET_BY_PRICE_TEXT. A fixed
    ''' header is prepended before RecordHelper reads the message. A token^exchange^market key is
    ''' then built from record 2 at the BroadCastPosition token, exchange and market offsets, the
    ''' same form as the keys in gobjChartsColl.
    ''' </summary>
    Private Sub BroadCastMsgArrived(ByVal pstrMsg As String)
        Dim Record As RecordHelper
        Dim lstrKeyValue As String
        If pstrMsg.Substring(0, 2) = MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            pstrMsg = "0|~0|1|54~" & pstrMsg
            Record = New RecordHelper(pstrMsg)
            lstrKeyValue = ""


            lstrKeyValue = Record.getField(2, 4) & "^" & Record.getField(2, 2) & "^" & Record.getField(2, 3)

            If gobjChartsColl.ContainsKey(lstrKeyValue) Then
            End If
        End If
    End Sub
End Class
