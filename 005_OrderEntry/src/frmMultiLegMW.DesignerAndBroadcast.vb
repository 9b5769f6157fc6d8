' Hosts a multi-leg market watch grid in a form, builds its right-click menu, and keeps the
' broadcast server told which securities the grid shows. On Load, the form reads app settings,
' loads the saved watch through LoadMW and, if that succeeds, sends an OPEN message carrying every
' grid key. It then scans column names into shared globals and registers event handlers. Rows
' reach mobjMarketWatchHelper.AddRow through AddRowToMW, AddRowsToMW or OnDataReceived; the first
' two first check the scrip limit scaled by leg count. SendCloseBroadcastMsg sends the matching
' CLOSE. State is shared through globals such as the sockets, gfrmActiveMarketWatch and
' gintNoOfMWOpen.
Imports GUI
Imports SocketConnection
Imports Constant
Imports MultiLegMW
Imports Enums


Partial Public Class frmMultiLegMW : Inherits GUI.cmpForm : Implements IBaseForm

#Region " Windows Form Designer generated code "

    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuRightClick = New System.Windows.Forms.ContextMenu
        Me.mntRect = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.MenuItem
        Me.mntEditColumns = New System.Windows.Forms.MenuItem
        Me.mntSaveScreenSettings = New System.Windows.Forms.MenuItem
        Me.mntSaveSymbolSettings = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.MenuItem
        Me.mntAddBlankRow = New System.Windows.Forms.MenuItem
        Me.mntBuy = New System.Windows.Forms.MenuItem
        Me.mntSell = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator3 = New System.Windows.Forms.MenuItem
        Me.mntRefreshColorSettings = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator4 = New System.Windows.Forms.MenuItem
        Me.mntGetContractList = New System.Windows.Forms.MenuItem
        Me.mntAddReutersFeed = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator5 = New System.Windows.Forms.MenuItem
        Me.mntViewOrderDetails = New System.Windows.Forms.MenuItem
        Me.mntViewTradeDetails = New System.Windows.Forms.MenuItem
        Me.mntViewNetPosition = New System.Windows.Forms.MenuItem
        Me.mntOpenMarketWatch = New System.Windows.Forms.MenuItem
        Me.mntChart = New System.Windows.Forms.MenuItem
        Me.mntExportAsCSV = New System.Windows.Forms.MenuItem
        Me.mntHeaderDisplay = New System.Windows.Forms.MenuItem
        Me.mntClose = New System.Windows.Forms.MenuItem
        Me.mntFont = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator6 = New System.Windows.Forms.MenuItem
        Me.ctlMarketWatchControl = New MultiLegMW.MultiLegMW
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 415)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(804, 22)
        '
        'mnuRightClick
        '
        Me.mnuRightClick.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntRect, Me.mntMenuItemSeperator1, Me.mntEditColumns, Me.mntSaveScreenSettings, Me.mntSaveSymbolSettings, Me.mntMenuItemSeperator2, Me.mntAddBlankRow, Me.mntBuy, Me.mntSell, Me.mntMenuItemSeperator3, Me.mntRefreshColorSettings, Me.mntMenuItemSeperator4, Me.mntGetContractList, Me.mntAddReutersFeed, Me.mntMenuItemSeperator5, Me.mntViewOrderDetails, Me.mntViewTradeDetails, Me.mntViewNetPosition, Me.mntOpenMarketWatch, Me.mntChart, Me.mntExportAsCSV, Me.mntHeaderDisplay, Me.mntClose})
        '
        'mntRect
        '
        Me.mntRect.Index = 0
        Me.mntRect.Text = "Fill Rectang&le"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.Index = 1
        Me.mntMenuItemSeperator1.Text = "-"
        '
        'mntEditColumns
        '
        Me.mntEditColumns.Index = 2
        Me.mntEditColumns.Text = "&Edit Columns"
        '
        'mntSaveScreenSettings
        '
        Me.mntSaveScreenSettings.Index = 3
        Me.mntSaveScreenSettings.Text = "&Save Screen Settings"
        '
        'mntSaveSymbolSettings
        '
        Me.mntSaveSymbolSettings.Index = 4
        Me.mntSaveSymbolSettings.Text = "Save Symbol Setting"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.Index = 5
        Me.mntMenuItemSeperator2.Text = "-"
        '
        'mntAddBlankRow
        '
        Me.mntAddBlankRow.Index = 6
        Me.mntAddBlankRow.Text = "Add Blank Row"
        '
        'mntBuy
        '
        Me.mntBuy.Index = 7
        Me.mntBuy.Text = "&Buy"
        '
        'mntSell
        '
        Me.mntSell.Index = 8
        Me.mntSell.Text = "&Sell"
        '
        'mntMenuItemSeperator3
        '
        Me.mntMenuItemSeperator3.Index = 9
        Me.mntMenuItemSeperator3.Text = "-"
        '
        'mntRefreshColorSettings
        '
        Me.mntRefreshColorSettings.Index = 10
        Me.mntRefreshColorSettings.Text = "&Refresh"
        '
        'mntMenuItemSeperator4
        '
        Me.mntMenuItemSeperator4.Index = 11
        Me.mntMenuItemSeperator4.Text = "-"
        '
        'mntGetContractList
        '
        Me.mntGetContractList.Index = 12
        Me.mntGetContractList.Text = "Get Contract List"
        '
        'mntAddReutersFeed
        '
        Me.mntAddReutersFeed.Index = 13
        Me.mntAddReutersFeed.Text = "Add Reuters/News Wire Feeds"
        '
        'mntMenuItemSeperator5
        '
        Me.mntMenuItemSeperator5.Index = 14
        Me.mntMenuItemSeperator5.Text = "-"
        '
        'mntViewOrderDetails
        '
        Me.mntViewOrderDetails.Index = 15
        Me.mntViewOrderDetails.Text = ""
        '
        'mntViewTradeDetails
        '
        Me.mntViewTradeDetails.Index = 16
        Me.mntViewTradeDetails.Text = ""
        '
        'mntViewNetPosition
        '
        Me.mntViewNetPosition.Index = 17
        Me.mntViewNetPosition.Text = ""
        '
        'mntOpenMarketWatch
        '
        Me.mntOpenMarketWatch.Index = 18
        Me.mntOpenMarketWatch.Text = "Open Market Watch for the Scrip "
        '
        'mntChart
        '
        Me.mntChart.Index = 19
        Me.mntChart.Text = "Chart"
        '
        'mntExportAsCSV
        '
        Me.mntExportAsCSV.Index = 20
        Me.mntExportAsCSV.Text = "Export To Excel"
        '
        'mntHeaderDisplay
        '
        Me.mntHeaderDisplay.Index = 21
        Me.mntHeaderDisplay.Text = "Hide Header"
        Me.mntHeaderDisplay.Visible = True
        '
        'mntClose
        '
        Me.mntClose.Index = 22
        Me.mntClose.Text = "Close"
        '
        'mntFont
        '
        Me.mntFont.Index = -1
        Me.mntFont.Text = "&Font Only"
        '
        'mntMenuItemSeperator6
        '
        Me.mntMenuItemSeperator6.Index = -1
        Me.mntMenuItemSeperator6.Text = "-"
        '
        'ctlMarketWatchControl
        '
        Me.ctlMarketWatchControl.AllowDrop = True
        Me.ctlMarketWatchControl.BackColor = System.Drawing.Color.Black
        Me.ctlMarketWatchControl.ColumnHeaderImage = True
        Me.ctlMarketWatchControl.ColumnHeaderSpacing = 20
        Me.ctlMarketWatchControl.ContextMenu = Me.mnuRightClick
        Me.ctlMarketWatchControl.DisallowEventsOnControl = False
        Me.ctlMarketWatchControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarketWatchControl.FillStyle = GridConstants.FillStyleBorder.flBoth
        Me.ctlMarketWatchControl.ForceScrollBarCheck = True
        Me.ctlMarketWatchControl.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlMarketWatchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlMarketWatchControl.MW_Columns_Array = Nothing
        Me.ctlMarketWatchControl.MW_Rows_Array = Nothing
        Me.ctlMarketWatchControl.MWData_2D_Array = Nothing
        Me.ctlMarketWatchControl.Name = "ctlMarketWatchControl"
        Me.ctlMarketWatchControl.ReqCommaInMWValues = False
        Me.ctlMarketWatchControl.SearchColumn = Nothing
        Me.ctlMarketWatchControl.Size = New System.Drawing.Size(1016, 734)
        Me.ctlMarketWatchControl.StopAllChangeEffect = False
        Me.ctlMarketWatchControl.StopBackGroundBorderFill = False
        Me.ctlMarketWatchControl.StopBackGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundBorederFill = False
        Me.ctlMarketWatchControl.StopForeGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundFontFill = False
        Me.ctlMarketWatchControl.TabIndex = 8
        '
        'frmMultiLegMW
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.ctlMarketWatchControl)
        Me.KeyPreview = True
        Me.MyText = "Market Watch"
        Me.Name = "frmMultiLegMW"
        Me.ShowInTaskbar = False
        Me.Text = "Market Watch"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlMarketWatchControl, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
    ''' <summary>
    ''' Exposes the grid typed as a plain Control, so callers must cast it to use any grid member.
    ''' </summary>
    Property MarketWatchControl() As System.Windows.Forms.Control
        Get
            Return ctlMarketWatchControl
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            ctlMarketWatchControl = Value
        End Set
    End Property

    Public ReadOnly Property MarketWatchHelper() As MultiLegMW.MarketWatchHelper
        Get
            Return mobjMarketWatchHelper
        End Get
    End Property
    Public ReadOnly Property Loaded() As Boolean
        Get
            Return mblnLoaded
        End Get
    End Property

    Public Property MarketWatchId() As Long
        Get
            Return mlngMarketWatchId
        End Get
        Set(ByVal Value As Long)
            mlngMarketWatchId = Value
        End Set
    End Property
    Public Property MarketWatchType() As Long
        Get
            Return mlngMarketWatchType
        End Get
        Set(ByVal Value As Long)
            mlngMarketWatchType = Value
        End Set
    End Property

    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnIsTemporaryMarketWatch
        End Get
        Set(ByVal Value As Boolean)
            mblnIsTemporaryMarketWatch = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared by every instance of the form. HeaderDisplay is raised only on a real change, so
    ''' assigning the current value again notifies no open watch; each form subscribes
    ''' HeaderDisplayHandler during Load.
    ''' </summary>
    Public Shared Property SHOW_HEADER() As Boolean
        Get
            Return mblnShowHeader
        End Get
        Set(ByVal Value As Boolean)
            If mblnShowHeader <> Value Then
                mblnShowHeader = Value
                RaiseEvent HeaderDisplay(mblnShowHeader)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shared like SHOW_HEADER, and TitleBarDisplay is likewise raised only when the value actually
    ''' changes.
    ''' </summary>
    Public Shared Property SHOW_TITLE_BAR() As Boolean
        Get
            Return mblnShowTitleBar
        End Get
        Set(ByVal Value As Boolean)
            If mblnShowTitleBar <> Value Then
                mblnShowTitleBar = Value
                RaiseEvent TitleBarDisplay(mblnShowTitleBar)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Returns boolean telling if the marketwatch has rows or not.")> _
    Public ReadOnly Property HasScripts() As Boolean
        Get
            ' A MaxRow of zero or below counts as an empty watch.
            If ctlMarketWatchControl.MaxRow <= 0 Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Splits each KeysTEM entry of the current row on '^'. Field 0 is the token and field 2 is the
    ''' market type. Returns the first token whose market matches equity when isCM is set, or
    ''' derivative otherwise. Example: keys {"101^x^D","202^x^E"}, where E is the equity value,
    ''' return 202 for isCM True. Returns 0 when there is no grid, no rows or no match.
    ''' </summary>
    Public Function getToken(ByVal isCM As Boolean) As Integer
        Dim iMarketType As Short
        Dim CurrRow As Integer
        Dim oRow As MWRow
        If ctlMarketWatchControl IsNot Nothing Then
            CurrRow = ctlMarketWatchControl.CurRow
            If ctlMarketWatchControl.MW_Rows_Array IsNot Nothing AndAlso ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then
                ' CurRow is used directly as the index into MW_Rows_Array.
                oRow = ctlMarketWatchControl.MW_Rows_Array(CurrRow)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
        Dim arrToken() As String = oRow.KeysTEM
        Dim i As Short
        Dim arrData() As String
        getToken = 0
        iMarketType = 0
        ' Sets the global gintCurrentSegment as a side effect, even when no key matches
        ' afterwards.
        If isCM = True Then
            iMarketType = CShort(Constants.General.MKT_EQUITY_VALUE)
            gintCurrentSegment = CInt(Constants.General.SGT_EQUITY_VALUE)
        Else
            iMarketType = CShort(Constants.General.MKT_DERIVATIVE_VALUE)
            gintCurrentSegment = CInt(Constants.General.SGT_FUTURES_VALUE)
        End If
        For i = 0 To CShort(arrToken.Length() - 1)
            Dim strToken As String = arrToken(i)
            arrData = strToken.Split("^"c)
            ' CDbl throws when an entry has fewer than three fields or a non-numeric market field;
            ' the exception reaches the caller.
            If CDbl(arrData(2)) = iMarketType Then
                Return CInt(arrData(0))
            End If
        Next
    End Function


    Private Sub frmMultiLegMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If any setting is missing or unparsable, the catch turns blank rows off and skips
            ' the settings after the failing one.
            Try
                Dim appSettingReader As New System.Configuration.AppSettingsReader
                If CBool(appSettingReader.GetValue("AllowBlankRowInMW", GetType(System.Boolean))) = True Then
                    mblnAllowBlankRow = True
                Else
                    mblnAllowBlankRow = False
                End If
                Dim bool As Boolean = CBool(appSettingReader.GetValue("NowModel", GetType(System.Boolean)))
                If bool Then
                    mntAddReutersFeed.Visible = True
                Else
                    mntAddReutersFeed.Visible = False
                End If
                ctlMarketWatchControl.ReqCommaInMWValues = CBool(appSettingReader.GetValue("CommaInDblTypeMWValues", GetType(System.Boolean)))
                appSettingReader = Nothing
            Catch ex As Exception
                mblnAllowBlankRow = False
            End Try
            ' Applied after the try, so the menu item follows the fallback value too.
            mntAddBlankRow.Visible = mblnAllowBlankRow

            ' A shared field, so the form loaded most recently sets the color file path for every
            ' helper.
            MultiLegMW.MarketWatchHelper.mstrMWColorFilePath = gstruserMWColorFile

            If LoadMW(mlngMarketWatchId) = True Then
                ' Multi-leg watches hide the feed item whatever NowModel said; single-leg watches
                ' show it.
                If CInt(mobjMarketWatchHelper.MaxLegs) > 1 Then
                    mntAddReutersFeed.Visible = False
                Else
                    mntAddReutersFeed.Visible = True
                End If
                ' OPEN goes out only after LoadMW succeeds, so the key list it carries comes from
                ' the loaded rows.
                Me.SendOpenBroadcastMsg()
                Me.mstrMarketWatchName = Me.MyText
                Me.Text = GetTitleWithScripInfo()
                Try
                    ' Substring matching sets the global price and quantity column names;
                    ' "CONTRACT" needs an exact match. A global whose column is absent keeps its
                    ' earlier value, and the empty catch lets color loading continue after an
                    ' error here.
                    For Each objColumn As MWColumn In ctlMarketWatchControl.MW_Columns_Array
                        If UCase(objColumn.Name.Trim).IndexOf("ASK PRICE") > -1 Then
                            gstrSellPriceColNm = "ASK PRICE"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("ASK QTY") > -1 Then
                            gstrSellQtyColNm = "ASK QTY"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID PRICE") > -1 Then
                            gstrBuyPriceColNm = "BID PRICE"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID QTY") > -1 Then
                            gstrBuyQtyColNm = "BID QTY"
                        End If
                        If UCase(objColumn.Name.Trim) = "CONTRACT" Then
                            gstrSymbolColNm = "CONTRACT"
                        End If
                    Next
                    mobjMarketWatchHelper.MW_SearchColumn = gstrSymbolColNm
                Catch ex As Exception

                End Try
                ctlMarketWatchControl.HighlightedDecimal = gintHighlightedDecInMBPMW
                mobjMarketWatchHelper.LoadUserSelectedColors()
                Me.SetMaxBlackRowIndex()
            End If
            ' Runs even when LoadMW fails, so a failed load still counts as an open watch and
            ' becomes the active one.
            gblnIsMBPActive = False
            gfrmActiveMarketWatch = Me
            gintNoOfMWOpen = gintNoOfMWOpen + 1
            ' GetInputState is non-zero when input is pending, so messages are pumped only then.
            If GetInputState() <> 0 Then
                Application.DoEvents()
            End If
            ' Handlers are attached last, so an exception earlier in Load leaves this form without
            ' header or row-move notifications.
            AddHandler HeaderDisplay, New HeaderDisplayEventHandler(AddressOf HeaderDisplayHandler)
            AddHandler ctlMarketWatchControl.RowMoved, AddressOf Me.RowMoved
        Catch ex As System.Exception
            MessageBox.Show("Error in Load Event " & ChrW(13) & ChrW(10) & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a row move to the click handler, keeping the last selected column.
    ''' </summary>
    Private Sub RowMoved(ByVal pintNewRow As Integer)
        ctlMarketWatchControl_GridItemClicked(pintNewRow, mintSelectedCol)
    End Sub


    ''' <summary>
    ''' The socket is the one passed in, else the heartbeat socket, else the receive socket. The
    ''' message is OPEN|user|login key|watch id|keys, and GetKeys(-1,-1) yields every grid key.
    ''' Example: watch 7 with keys "K1" sends "OPEN|u|k|7|K1".
    ''' </summary>
    Public Sub SendOpenBroadcastMsg(Optional ByVal pobjSocket As SocketHelper = Nothing)
        If pobjSocket Is Nothing Then
            If gobjHBSocket IsNot Nothing Then
                pobjSocket = gobjHBSocket
            ElseIf gobjReceiveSocket IsNot Nothing Then
                pobjSocket = gobjReceiveSocket
            End If
        End If
        ' The column message is sent before OPEN when condensed messages are on, even when no
        ' socket was found.
        If gblnUseConsizedMWMsg Then
            SendSetColumnsMsg(pobjSocket)
        End If
        ' Over HTTP the message is posted without checking ConnectedToServer, but a socket must
        ' still exist. Over TCP, MarketWatchSent marks the socket as having received OPEN.
        If Not pobjSocket Is Nothing Then
            mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)
            If mstrSecurities Is Nothing Then mstrSecurities = ""
            Dim strMessage As String = "OPEN|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & CStr(mlngMarketWatchId) & "|" & mstrSecurities
            If Not gblnConnectOnHTTP Then
                If pobjSocket.ConnectedToServer Then
                    pobjSocket.send(strMessage)
                    'Flag to indicate open message has been sent on this socket
                    pobjSocket.MarketWatchSent = True
                End If
            Else
                SendMSGOverHTTP(strMessage)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses the same socket fallback as SendOpenBroadcastMsg. CLOSE is written to the socket only
    ''' when it is connected and of type "TCP". In HTTP mode it is also posted to the broadcast
    ''' servlet as a one-message batch, whether or not a socket exists.
    ''' </summary>
    Public Sub SendCloseBroadcastMsg(Optional ByVal pobjSocket As SocketHelper = Nothing)
        Dim strMessage As String
        Dim arrHttpParamNames As ArrayList = New ArrayList
        Dim arrHttpParamValues As ArrayList = New ArrayList
        Dim objData As DataForStocks.GetDataForStocks
        If pobjSocket Is Nothing Then
            If gobjHBSocket IsNot Nothing Then
                pobjSocket = gobjHBSocket
            ElseIf gobjReceiveSocket IsNot Nothing Then
                pobjSocket = gobjReceiveSocket
            End If
        End If
        strMessage = "CLOSE|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & CStr(mlngMarketWatchId)
        If pobjSocket IsNot Nothing Then
            If pobjSocket.ConnectedToServer Then
                If pobjSocket.SocketType = "TCP" Then
                    pobjSocket.send(strMessage)
                End If
            End If
        End If
        If gblnConnectOnHTTP Then
            objData = GetNewDataForStocksObject()
            arrHttpParamNames.Add("MODE") : arrHttpParamValues.Add("PROXY")
            arrHttpParamNames.Add("MESSAGECOUNT") : arrHttpParamValues.Add("1")
            arrHttpParamNames.Add("MESSAGE0") : arrHttpParamValues.Add(strMessage)
            arrHttpParamNames.Add(gobjUtilityConnParameters.LoginKeyName) : arrHttpParamValues.Add(gobjUtilityConnParameters.LoginKeyValue)
            arrHttpParamNames.Add(gobjUtilityConnParameters.ThickClientParameter) : arrHttpParamValues.Add(gobjUtilityConnParameters.ThickClientValue)

            objData.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, DirectCast(arrHttpParamNames.ToArray(GetType(String)), String()), DirectCast(arrHttpParamValues.ToArray(GetType(String)), String()), False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Asks the grid to repaint all data through FillData(True).
    ''' </summary>
    Public Sub ForceRefresh()
        ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' The limit counts tokens as rows times legs, and a limit of zero disables it. Example: a
    ''' limit of 100 with 3 legs allows adding at 33 rows (99) but blocks at 34 (102). The check
    ''' uses the count before the add, so the total can pass the limit by up to one row's legs.
    ''' </summary>
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        Try
            If CDbl(mobjMarketWatchHelper.NoOfLegs) = 1 Then
                If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                    If ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                        MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & CStr(MAX_MARKET_WATCH_TOKENS_PER_MW), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                    If (ctlMarketWatchControl.MaxRow * CDbl(mobjMarketWatchHelper.NoOfLegs)) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                        MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & CStr(MAX_MARKET_WATCH_TOKENS_PER_MW), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' In local mode mintMaxRowEver grows whatever AddRow returns. In remote mode it grows
            ' only on success, which also moves focus on the scrip-add form.
            If gblnMarketWatchLocal Then
                mobjMarketWatchHelper.AddRow(pstrMessage, False)
                mintMaxRowEver = mintMaxRowEver + 1
            Else
                If mobjMarketWatchHelper.AddRow(pstrMessage, False) = True Then
                    mintMaxRowEver = mintMaxRowEver + 1
                    Dim CurrentIndex As Integer
                    For CurrentIndex = 0 To gfrmScripAdd.getctlScript.Controls.Count - 1
                        If gfrmScripAdd.getctlScript.Controls(CurrentIndex).GetType Is GetType(ScriptAddControl) Then
                            With CType(gfrmScripAdd.getctlScript.Controls(CurrentIndex), ScriptAddControl)
                                ' Only the first leg-0 ScriptAddControl is handled. Equity focuses
                                ' the symbol box; other markets reset the contract selector and
                                ' focus its symbol.
                                If .LegID = 0 Then
                                    If .Market.Trim.Length > 0 Then
                                        If .Market = Constants.General.MKT_EQUITY Then
                                            .txtSymbol.Focus()
                                        Else
                                            .ctlContractSelector.SelectFirstInstrumentName()
                                            .ctlContractSelector.SetFocusToSymbol()
                                        End If
                                    Else
                                        gfrmScripAdd.getctlScript.Focus()
                                    End If
                                    Exit For
                                End If
                            End With
                        End If
                    Next
                    gfrmScripAdd.RefreshForm()
                    ' Re-runs the click handler for the current cell, so anything tied to the
                    ' selection follows the new row.
                    ctlMarketWatchControl_GridItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)
                End If
            End If
            Me.Text = Me.GetTitleWithScripInfo
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same leg-scaled limit as AddRowToMW, but touches neither mintMaxRowEver nor
    ''' focus on the scrip-add form.
    ''' </summary>
    Private Sub AddRowsToMW(ByVal pstrMessage As String)
        Try
            If CDbl(mobjMarketWatchHelper.NoOfLegs) = 1 Then
                If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                    If ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                        MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & CStr(MAX_MARKET_WATCH_TOKENS_PER_MW), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                    If (ctlMarketWatchControl.MaxRow * CDbl(mobjMarketWatchHelper.NoOfLegs)) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                        MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & CStr(MAX_MARKET_WATCH_TOKENS_PER_MW), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            If gblnMarketWatchLocal Then
                mobjMarketWatchHelper.AddRow(pstrMessage, False)
            Else
                If mobjMarketWatchHelper.AddRow(pstrMessage, False) = True Then
                End If
            End If
            Me.Text = Me.GetTitleWithScripInfo
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds each leg's key as token^exchange id^market id and looks it up in MW_Datahash. The
    ''' first duplicate shows a message, selects that row and stops. Otherwise RowNo is set to
    ''' MaxRow so the new row goes at the end, and SetData runs.
    ''' </summary>
    Public Sub OnValidationFinished()
        Dim intCtr As Integer
        For intCtr = 0 To gfrmScripAdd.getctlScript.NumberOfLegs - 1
            If mobjMarketWatchHelper.MW_Datahash.Contains(gfrmScripAdd.getctlScript.GetToken(intCtr) & "^" & gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(intCtr)) & "^" & gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(intCtr))) Then
                MessageBox.Show("Scrip " & gfrmScripAdd.getctlScript.GetSymbol(intCtr) & " for Exchange  " & gfrmScripAdd.getctlScript.GetExchange(intCtr) & " is already present in leg " & CStr(intCtr + 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Dim row As Integer = ctlMarketWatchControl.GetRowPositionOfKey(gfrmScripAdd.getctlScript.GetToken(intCtr) & "^" & gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(intCtr)) & "^" & gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(intCtr)), gfrmScripAdd.getctlScript.NumberOfLegs)
                ctlMarketWatchControl.OnItemClicked(row, ctlMarketWatchControl.CurCol)
                Exit Sub
            End If
        Next
        gfrmScripAdd.getctlScript.RowNo = ctlMarketWatchControl.MaxRow
        gfrmScripAdd.getctlScript.SetData()
    End Sub

    ''' <summary>
    ''' Both branches call AddRow the same way, and neither applies the scrip limit.
    ''' </summary>
    Private Sub OnDataReceived(ByVal pstrMessage As String)
        If gblnMarketWatchLocal Then
            mobjMarketWatchHelper.AddRow(pstrMessage, False)
            Debug.WriteLine(pstrMessage)
        Else
            mobjMarketWatchHelper.AddRow(pstrMessage, False)
            Debug.WriteLine(pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' Selects cell 0,0 before reloading, then sends OPEN whatever LoadMW returns.
    ''' </summary>
    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        ctlMarketWatchControl.OnItemClicked(0, 0)
        LoadMW(pintMarketWatchId)
        SendOpenBroadcastMsg()
    End Sub

End Class
