#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region
#Region " Imports Statements "
Imports System.Windows.Forms
Imports System.Environment
Imports System.Data.OleDb
Imports System.Threading
Imports Constants
Imports Utilities
Imports MSComDlg
Imports SHDocVw
Imports MSChartLib
Imports System.io
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Collections.Generic
Imports System.ComponentModel
#End Region
Partial Public Class frmChart : Inherits System.Windows.Forms.Form

#Region "Auto generated code Region"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChart))
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.tbView = New System.Windows.Forms.ToolBarButton
        Me.MnuChartype = New System.Windows.Forms.ContextMenu
        Me.Mnu2dBar = New GUI.cmpMenuItem(Me.components)
        Me.Mnu3dBar = New GUI.cmpMenuItem(Me.components)
        Me.MnuSpacer1 = New GUI.cmpMenuItem(Me.components)
        Me.Mnu2dLine = New GUI.cmpMenuItem(Me.components)
        Me.Mnu3dLine = New GUI.cmpMenuItem(Me.components)
        Me.MnuSpacer2 = New GUI.cmpMenuItem(Me.components)
        Me.Mnu2dArea = New GUI.cmpMenuItem(Me.components)
        Me.Mnu3dArea = New GUI.cmpMenuItem(Me.components)
        Me.MnuSpacer3 = New GUI.cmpMenuItem(Me.components)
        Me.Mnu2dStep = New GUI.cmpMenuItem(Me.components)
        Me.Mnu3dStep = New GUI.cmpMenuItem(Me.components)
        Me.MnuSpacer4 = New GUI.cmpMenuItem(Me.components)
        Me.Mnu2dCombo = New GUI.cmpMenuItem(Me.components)
        Me.Mnu3dCombo = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem10 = New GUI.cmpMenuItem(Me.components)
        Me.mnuChartTypeCombine = New GUI.cmpMenuItem(Me.components)
        Me.tbColor = New System.Windows.Forms.ToolBarButton
        Me.MnuChartcolor = New System.Windows.Forms.ContextMenu
        Me.MnuBackDropcolor = New GUI.cmpMenuItem(Me.components)
        Me.MnuWallColor = New GUI.cmpMenuItem(Me.components)
        Me.MnuGridColor = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem12 = New GUI.cmpMenuItem(Me.components)
        Me.MnuLegendColor = New GUI.cmpMenuItem(Me.components)
        Me.MnuFootnoteColor = New GUI.cmpMenuItem(Me.components)
        Me.MnuAxisColor = New GUI.cmpMenuItem(Me.components)
        Me.mntChartTypeColorSep = New GUI.cmpMenuItem(Me.components)
        Me.mntForeColor = New GUI.cmpMenuItem(Me.components)
        Me.mntBackColor = New GUI.cmpMenuItem(Me.components)
        Me.mntGridColor = New GUI.cmpMenuItem(Me.components)
        Me.mntChartColorSep1 = New GUI.cmpMenuItem(Me.components)
        Me.mntUpTickColor = New GUI.cmpMenuItem(Me.components)
        Me.mntDownTickColor = New GUI.cmpMenuItem(Me.components)
        Me.mntSeriesColor = New GUI.cmpMenuItem(Me.components)
        Me.mntSingleBarColor = New GUI.cmpMenuItem(Me.components)
        Me.mntChartColorSep2 = New GUI.cmpMenuItem(Me.components)
        Me.mntGradientTopColor = New GUI.cmpMenuItem(Me.components)
        Me.mntGradientBottomColor = New GUI.cmpMenuItem(Me.components)
        Me.mntGradientValueView = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem13 = New GUI.cmpMenuItem(Me.components)
        Me.MnuSaveColors = New GUI.cmpMenuItem(Me.components)
        Me.MnuDefaultColors = New GUI.cmpMenuItem(Me.components)
        Me.tbPlot = New System.Windows.Forms.ToolBarButton
        Me.MnuChartplotoptions = New System.Windows.Forms.ContextMenu
        Me.MnuChartDataValues = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartLegends = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartLegendMarkers = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem14 = New GUI.cmpMenuItem(Me.components)
        Me.MnuStatLine = New GUI.cmpMenuItem(Me.components)
        Me.MnuMean = New GUI.cmpMenuItem(Me.components)
        Me.MnuRegression = New GUI.cmpMenuItem(Me.components)
        Me.Mnudeviation = New GUI.cmpMenuItem(Me.components)
        Me.tbDrawing = New System.Windows.Forms.ToolBarButton
        Me.MnuChartEffects = New System.Windows.Forms.ContextMenu
        Me.MnuBgChartGrid = New GUI.cmpMenuItem(Me.components)
        Me.MnuBgChartBorders = New GUI.cmpMenuItem(Me.components)
        Me.MnuBgChartShadow = New GUI.cmpMenuItem(Me.components)
        Me.mntStylesCandlWidth = New GUI.cmpMenuItem(Me.components)
        Me.mntStyles3D = New GUI.cmpMenuItem(Me.components)
        Me.mntStylesBar = New GUI.cmpMenuItem(Me.components)
        Me.mntBarStnd = New GUI.cmpMenuItem(Me.components)
        Me.mntBarCndlStick = New GUI.cmpMenuItem(Me.components)
        Me.mntStylesWdCnadles = New GUI.cmpMenuItem(Me.components)
        Me.mntStylesDarvasBoxes = New GUI.cmpMenuItem(Me.components)
        Me.tbData = New System.Windows.Forms.ToolBarButton
        Me.MnuTechChrtsData = New System.Windows.Forms.ContextMenu
        Me.mntDataMax = New GUI.cmpMenuItem(Me.components)
        Me.mntDataMin = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem17 = New GUI.cmpMenuItem(Me.components)
        Me.mntDataSeriesVal = New GUI.cmpMenuItem(Me.components)
        Me.mntDataSetseriesVal = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem18 = New GUI.cmpMenuItem(Me.components)
        Me.mntIndVal = New GUI.cmpMenuItem(Me.components)
        Me.mntDataSeriesNm = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem19 = New GUI.cmpMenuItem(Me.components)
        Me.MnuDataCustInd = New GUI.cmpMenuItem(Me.components)
        Me.tbZoomIn = New System.Windows.Forms.ToolBarButton
        Me.tbZoomOut = New System.Windows.Forms.ToolBarButton
        Me.tbLeftMove = New System.Windows.Forms.ToolBarButton
        Me.tbRightMove = New System.Windows.Forms.ToolBarButton
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.cboPriceStyles = New GUI.cmpCombobox(Me.components)
        Me.txtPriceStyle = New System.Windows.Forms.TextBox
        Me.pnlChart = New System.Windows.Forms.Panel
        Me.lblDataValues = New System.Windows.Forms.Label
        Me.HScroll1 = New System.Windows.Forms.HScrollBar
        Me.MSChart1 = New AxMSChart20Lib.AxMSChart
        Me.CD1 = New AxMSComDlg.AxCommonDialog
        Me.MnuTechChartCntxt = New System.Windows.Forms.ContextMenu
        Me.mntTechCntxtVw = New GUI.cmpMenuItem(Me.components)
        Me.mntV1 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSemiLog = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtLinera = New GUI.cmpMenuItem(Me.components)
        Me.mntView2 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtAR = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtAL = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem20 = New GUI.cmpMenuItem(Me.components)
        Me.mntVw3 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtXG = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtYG = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem21 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSD = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtRDS = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtRM = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtXlbls = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtPnlSep = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtPnlBorders = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtDispTiles = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtLBox = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtYScale = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtResetYs = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem22 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtCrossHrs = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtDrawing = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtLnDrw = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtTrndLn = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtElipse = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtRect = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSpLns = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtGF = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtFibArcs = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtFibFan = New GUI.cmpMenuItem(Me.components)
        Me.mntFibRetrc = New GUI.cmpMenuItem(Me.components)
        Me.mntFibTZ = New GUI.cmpMenuItem(Me.components)
        Me.mntTrionelvls = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtQuadLns = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtRFReg = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtErrChnls = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem23 = New GUI.cmpMenuItem(Me.components)
        Me.mntSloidRect = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtHzLn = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSymObj = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtBmpSym = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtTxtObj = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtColor = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtForeclr = New GUI.cmpMenuItem(Me.components)
        Me.mntBackClr = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem24 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtGrodClr = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem25 = New GUI.cmpMenuItem(Me.components)
        Me.mntUptckColr = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtDwnTckClr = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem26 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSeriesclr = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSnglBarClr = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem27 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtGradientTop = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtGradientBtm = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtGradientValVw = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem28 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSeriesUDClrs = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtStyles = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtCndlWkWdth = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxt3D = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtBar = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtStndBar = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtCndlstick = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtWideCndles = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtDarvasBox = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtData = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtMax = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtMin = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem29 = New GUI.cmpMenuItem(Me.components)
        Me.mntSeriesVal = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSetseriesVal = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem30 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtIndVal = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtAllSeriesNm = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem31 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtCustInd = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem32 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtZoom = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtZoomin = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtZoomOut = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem33 = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtPrnt = New GUI.cmpMenuItem(Me.components)
        Me.mntCntxtSv = New GUI.cmpMenuItem(Me.components)
        Me.MnuBasicChartCntxt = New System.Windows.Forms.ContextMenu
        Me.MnuChartNormal = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartZoom = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartZoomin = New GUI.cmpMenuItem(Me.components)
        Me.MnuZoomOut = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartPreview = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartPrint = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem3 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartData = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartShowLegends = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartMarkers = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartGrids = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartBorders = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartShadow = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartMaxDiv = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem1 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartRotate = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartStopRotation = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem2 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartBgDrop = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartWallColor = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem4 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChartSave = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem6 = New GUI.cmpMenuItem(Me.components)
        Me.MntChartType = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart2DBar = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart3DBar = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem5 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart2DLine = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart3DLine = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem7 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart2DArea = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart3DArea = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem8 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart2DStep = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart3DStep = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem9 = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart2DCombo = New GUI.cmpMenuItem(Me.components)
        Me.MnuChart3DCombo = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem11 = New GUI.cmpMenuItem(Me.components)
        Me.mnuChartCombine = New GUI.cmpMenuItem(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.dlgchart = New System.Windows.Forms.ColorDialog
        Me.MnuTechChartDrawing = New System.Windows.Forms.ContextMenu
        Me.mntDrawLine = New GUI.cmpMenuItem(Me.components)
        Me.mntTrendLine = New GUI.cmpMenuItem(Me.components)
        Me.mntElipse = New GUI.cmpMenuItem(Me.components)
        Me.mntRectangle = New GUI.cmpMenuItem(Me.components)
        Me.mntSpeedLines = New GUI.cmpMenuItem(Me.components)
        Me.mntGannFan = New GUI.cmpMenuItem(Me.components)
        Me.mntFibonaccuArcs = New GUI.cmpMenuItem(Me.components)
        Me.mntFibonacciFan = New GUI.cmpMenuItem(Me.components)
        Me.mntFiboRetracements = New GUI.cmpMenuItem(Me.components)
        Me.mntFiboTmZones = New GUI.cmpMenuItem(Me.components)
        Me.mnttrioneLevels = New GUI.cmpMenuItem(Me.components)
        Me.mntQuadrantLines = New GUI.cmpMenuItem(Me.components)
        Me.mntRaffRegression = New GUI.cmpMenuItem(Me.components)
        Me.mntErrChannels = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem16 = New GUI.cmpMenuItem(Me.components)
        Me.mntSolidRect = New GUI.cmpMenuItem(Me.components)
        Me.mntDrawHorzLines = New GUI.cmpMenuItem(Me.components)
        Me.mntDrawSymbolObj = New GUI.cmpMenuItem(Me.components)
        Me.mntDrawBMPSymbols = New GUI.cmpMenuItem(Me.components)
        Me.mntDrawTxtObj = New GUI.cmpMenuItem(Me.components)
        Me.MnuTechChartView = New System.Windows.Forms.ContextMenu
        Me.mntViewScaleType = New GUI.cmpMenuItem(Me.components)
        Me.mntViewSemiLog = New GUI.cmpMenuItem(Me.components)
        Me.mntViewLinear = New GUI.cmpMenuItem(Me.components)
        Me.mntViewScaleAlignment = New GUI.cmpMenuItem(Me.components)
        Me.mntAlignRight = New GUI.cmpMenuItem(Me.components)
        Me.mntAlignLeft = New GUI.cmpMenuItem(Me.components)
        Me.mntViewGrids = New GUI.cmpMenuItem(Me.components)
        Me.mntXGrid = New GUI.cmpMenuItem(Me.components)
        Me.mntYGrid = New GUI.cmpMenuItem(Me.components)
        Me.mntScaleDecimal = New GUI.cmpMenuItem(Me.components)
        Me.mntRightDrwSpace = New GUI.cmpMenuItem(Me.components)
        Me.mntRealtimeMOde = New GUI.cmpMenuItem(Me.components)
        Me.mntRecXLables = New GUI.cmpMenuItem(Me.components)
        Me.mntPnlSep = New GUI.cmpMenuItem(Me.components)
        Me.mntPnlBorders = New GUI.cmpMenuItem(Me.components)
        Me.mntDispTitles = New GUI.cmpMenuItem(Me.components)
        Me.mntEnblLeftClick = New GUI.cmpMenuItem(Me.components)
        Me.mntSetYScale = New GUI.cmpMenuItem(Me.components)
        Me.mntResetYScale = New GUI.cmpMenuItem(Me.components)
        Me.MenuItem15 = New GUI.cmpMenuItem(Me.components)
        Me.mntCrossHairs = New GUI.cmpMenuItem(Me.components)
        Me.MyToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlChartOptions = New System.Windows.Forms.Panel
        Me.pnlBasicChartOptions = New System.Windows.Forms.Panel
        Me.ChkVolume = New System.Windows.Forms.CheckBox
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.cboVolChartType = New GUI.cmpCombobox(Me.components)
        Me.cboPriceChartType = New GUI.cmpCombobox(Me.components)
        Me.btnIndHelp = New System.Windows.Forms.Button
        Me.lblIndicators = New System.Windows.Forms.TextBox
        Me.cboIndicators = New GUI.cmpCombobox(Me.components)
        Me.pnlChart.SuspendLayout()
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChartOptions.SuspendLayout()
        Me.pnlBasicChartOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbMain
        '
        Me.tbMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton2, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton16, Me.ToolBarButton17, Me.tbView, Me.tbColor, Me.tbPlot, Me.tbDrawing, Me.tbData, Me.tbZoomIn, Me.tbZoomOut, Me.tbLeftMove, Me.tbRightMove})
        Me.tbMain.ButtonSize = New System.Drawing.Size(28, 10)
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.ImgList
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(808, 29)
        Me.tbMain.TabIndex = 0
        '
        'tbView
        '
        Me.tbView.DropDownMenu = Me.MnuChartype
        Me.tbView.ImageIndex = 2
        Me.tbView.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MnuChartype
        '
        Me.MnuChartype.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu2dBar, Me.Mnu3dBar, Me.MnuSpacer1, Me.Mnu2dLine, Me.Mnu3dLine, Me.MnuSpacer2, Me.Mnu2dArea, Me.Mnu3dArea, Me.MnuSpacer3, Me.Mnu2dStep, Me.Mnu3dStep, Me.MnuSpacer4, Me.Mnu2dCombo, Me.Mnu3dCombo, Me.MenuItem10, Me.mnuChartTypeCombine})
        '
        'Mnu2dBar
        '
        Me.Mnu2dBar.Index = 0
        Me.Mnu2dBar.OwnerDraw = True
        Me.Mnu2dBar.Text = "2D BAR"
        '
        'Mnu3dBar
        '
        Me.Mnu3dBar.Index = 1
        Me.Mnu3dBar.OwnerDraw = True
        Me.Mnu3dBar.Text = "3D BAR"
        '
        'MnuSpacer1
        '
        Me.MnuSpacer1.Index = 2
        Me.MnuSpacer1.OwnerDraw = True
        Me.MnuSpacer1.Text = "-"
        '
        'Mnu2dLine
        '
        Me.Mnu2dLine.Index = 3
        Me.Mnu2dLine.OwnerDraw = True
        Me.Mnu2dLine.Text = "2D LINE"
        '
        'Mnu3dLine
        '
        Me.Mnu3dLine.Index = 4
        Me.Mnu3dLine.OwnerDraw = True
        Me.Mnu3dLine.Text = "3D LINE"
        '
        'MnuSpacer2
        '
        Me.MnuSpacer2.Index = 5
        Me.MnuSpacer2.OwnerDraw = True
        Me.MnuSpacer2.Text = "-"
        '
        'Mnu2dArea
        '
        Me.Mnu2dArea.Index = 6
        Me.Mnu2dArea.OwnerDraw = True
        Me.Mnu2dArea.Text = "2D AREA"
        '
        'Mnu3dArea
        '
        Me.Mnu3dArea.Index = 7
        Me.Mnu3dArea.OwnerDraw = True
        Me.Mnu3dArea.Text = "3D AREA"
        '
        'MnuSpacer3
        '
        Me.MnuSpacer3.Index = 8
        Me.MnuSpacer3.OwnerDraw = True
        Me.MnuSpacer3.Text = "-"
        '
        'Mnu2dStep
        '
        Me.Mnu2dStep.Index = 9
        Me.Mnu2dStep.OwnerDraw = True
        Me.Mnu2dStep.Text = "2D STEP"
        '
        'Mnu3dStep
        '
        Me.Mnu3dStep.Index = 10
        Me.Mnu3dStep.OwnerDraw = True
        Me.Mnu3dStep.Text = "3D STEP"
        '
        'MnuSpacer4
        '
        Me.MnuSpacer4.Index = 11
        Me.MnuSpacer4.OwnerDraw = True
        Me.MnuSpacer4.Text = "-"
        '
        'Mnu2dCombo
        '
        Me.Mnu2dCombo.Index = 12
        Me.Mnu2dCombo.OwnerDraw = True
        Me.Mnu2dCombo.Text = "2D COMBO"
        '
        'Mnu3dCombo
        '
        Me.Mnu3dCombo.Index = 13
        Me.Mnu3dCombo.OwnerDraw = True
        Me.Mnu3dCombo.Text = "3D COMBO"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 14
        Me.MenuItem10.OwnerDraw = True
        Me.MenuItem10.Text = "-"
        '
        'mnuChartTypeCombine
        '
        Me.mnuChartTypeCombine.Enabled = False
        Me.mnuChartTypeCombine.Index = 15
        Me.mnuChartTypeCombine.OwnerDraw = True
        Me.mnuChartTypeCombine.Text = "Combinational"
        '
        'tbColor
        '
        Me.tbColor.DropDownMenu = Me.MnuChartcolor
        Me.tbColor.ImageIndex = 12
        Me.tbColor.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MnuChartcolor
        '
        Me.MnuChartcolor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuBackDropcolor, Me.MnuWallColor, Me.MnuGridColor, Me.MenuItem12, Me.MnuLegendColor, Me.MnuFootnoteColor, Me.MnuAxisColor, Me.mntChartTypeColorSep, Me.mntForeColor, Me.mntBackColor, Me.mntGridColor, Me.mntChartColorSep1, Me.mntUpTickColor, Me.mntDownTickColor, Me.mntSeriesColor, Me.mntSingleBarColor, Me.mntChartColorSep2, Me.mntGradientTopColor, Me.mntGradientBottomColor, Me.mntGradientValueView, Me.MenuItem13, Me.MnuSaveColors, Me.MnuDefaultColors})
        '
        'MnuBackDropcolor
        '
        Me.MnuBackDropcolor.Index = 0
        Me.MnuBackDropcolor.OwnerDraw = True
        Me.MnuBackDropcolor.Text = "Change Backdrop Color"
        '
        'MnuWallColor
        '
        Me.MnuWallColor.Index = 1
        Me.MnuWallColor.OwnerDraw = True
        Me.MnuWallColor.Text = "Change Wall Color"
        '
        'MnuGridColor
        '
        Me.MnuGridColor.Index = 2
        Me.MnuGridColor.OwnerDraw = True
        Me.MnuGridColor.Text = "Change Grids Color"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.OwnerDraw = True
        Me.MenuItem12.Text = "-"
        '
        'MnuLegendColor
        '
        Me.MnuLegendColor.Index = 4
        Me.MnuLegendColor.OwnerDraw = True
        Me.MnuLegendColor.Text = "Change Legend Color"
        '
        'MnuFootnoteColor
        '
        Me.MnuFootnoteColor.Index = 5
        Me.MnuFootnoteColor.OwnerDraw = True
        Me.MnuFootnoteColor.Text = "Change Footnote Color"
        '
        'MnuAxisColor
        '
        Me.MnuAxisColor.Index = 6
        Me.MnuAxisColor.OwnerDraw = True
        Me.MnuAxisColor.Text = "Change Axis Color"
        '
        'mntChartTypeColorSep
        '
        Me.mntChartTypeColorSep.Index = 7
        Me.mntChartTypeColorSep.OwnerDraw = True
        Me.mntChartTypeColorSep.Text = "-"
        Me.mntChartTypeColorSep.Visible = False
        '
        'mntForeColor
        '
        Me.mntForeColor.Index = 8
        Me.mntForeColor.OwnerDraw = True
        Me.mntForeColor.Text = "Fore Color"
        Me.mntForeColor.Visible = False
        '
        'mntBackColor
        '
        Me.mntBackColor.Index = 9
        Me.mntBackColor.OwnerDraw = True
        Me.mntBackColor.Text = "Back Color"
        Me.mntBackColor.Visible = False
        '
        'mntGridColor
        '
        Me.mntGridColor.Index = 10
        Me.mntGridColor.OwnerDraw = True
        Me.mntGridColor.Text = "Grid Color"
        Me.mntGridColor.Visible = False
        '
        'mntChartColorSep1
        '
        Me.mntChartColorSep1.Index = 11
        Me.mntChartColorSep1.OwnerDraw = True
        Me.mntChartColorSep1.Text = "-"
        Me.mntChartColorSep1.Visible = False
        '
        'mntUpTickColor
        '
        Me.mntUpTickColor.Index = 12
        Me.mntUpTickColor.OwnerDraw = True
        Me.mntUpTickColor.Text = "Up Tick Color"
        Me.mntUpTickColor.Visible = False
        '
        'mntDownTickColor
        '
        Me.mntDownTickColor.Index = 13
        Me.mntDownTickColor.OwnerDraw = True
        Me.mntDownTickColor.Text = "Down Tick Color"
        Me.mntDownTickColor.Visible = False
        '
        'mntSeriesColor
        '
        Me.mntSeriesColor.Index = 14
        Me.mntSeriesColor.OwnerDraw = True
        Me.mntSeriesColor.Text = "Series Color"
        Me.mntSeriesColor.Visible = False
        '
        'mntSingleBarColor
        '
        Me.mntSingleBarColor.Index = 15
        Me.mntSingleBarColor.OwnerDraw = True
        Me.mntSingleBarColor.Text = "Single Bar Color"
        Me.mntSingleBarColor.Visible = False
        '
        'mntChartColorSep2
        '
        Me.mntChartColorSep2.Index = 16
        Me.mntChartColorSep2.OwnerDraw = True
        Me.mntChartColorSep2.Text = "-"
        Me.mntChartColorSep2.Visible = False
        '
        'mntGradientTopColor
        '
        Me.mntGradientTopColor.Index = 17
        Me.mntGradientTopColor.OwnerDraw = True
        Me.mntGradientTopColor.Text = "Gradient Top "
        Me.mntGradientTopColor.Visible = False
        '
        'mntGradientBottomColor
        '
        Me.mntGradientBottomColor.Index = 18
        Me.mntGradientBottomColor.OwnerDraw = True
        Me.mntGradientBottomColor.Text = "Gradient Bottom"
        Me.mntGradientBottomColor.Visible = False
        '
        'mntGradientValueView
        '
        Me.mntGradientValueView.Index = 19
        Me.mntGradientValueView.OwnerDraw = True
        Me.mntGradientValueView.Text = "Gradiient Value View"
        Me.mntGradientValueView.Visible = False
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 20
        Me.MenuItem13.OwnerDraw = True
        Me.MenuItem13.Text = "-"
        '
        'MnuSaveColors
        '
        Me.MnuSaveColors.Index = 21
        Me.MnuSaveColors.OwnerDraw = True
        Me.MnuSaveColors.Text = "Save Color Settings"
        '
        'MnuDefaultColors
        '
        Me.MnuDefaultColors.Index = 22
        Me.MnuDefaultColors.OwnerDraw = True
        Me.MnuDefaultColors.Text = "Default Color Settings"
        '
        'tbPlot
        '
        Me.tbPlot.DropDownMenu = Me.MnuChartplotoptions
        Me.tbPlot.ImageIndex = 8
        Me.tbPlot.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbPlot.ToolTipText = "Chart Plot Options"
        '
        'MnuChartplotoptions
        '
        Me.MnuChartplotoptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuChartDataValues, Me.MnuChartLegends, Me.MnuChartLegendMarkers, Me.MenuItem14, Me.MnuStatLine})
        '
        'MnuChartDataValues
        '
        Me.MnuChartDataValues.Index = 0
        Me.MnuChartDataValues.OwnerDraw = True
        Me.MnuChartDataValues.Text = "Show/Hide Chart Data values"
        '
        'MnuChartLegends
        '
        Me.MnuChartLegends.Index = 1
        Me.MnuChartLegends.OwnerDraw = True
        Me.MnuChartLegends.Text = "Show/Hide Chart Legends"
        '
        'MnuChartLegendMarkers
        '
        Me.MnuChartLegendMarkers.Index = 2
        Me.MnuChartLegendMarkers.OwnerDraw = True
        Me.MnuChartLegendMarkers.Text = "Show/Hide Legend Markers"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.OwnerDraw = True
        Me.MenuItem14.Text = "-"
        '
        'MnuStatLine
        '
        Me.MnuStatLine.Index = 4
        Me.MnuStatLine.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuMean, Me.MnuRegression, Me.Mnudeviation})
        Me.MnuStatLine.OwnerDraw = True
        Me.MnuStatLine.Text = "StatLine"
        '
        'MnuMean
        '
        Me.MnuMean.Index = 0
        Me.MnuMean.OwnerDraw = True
        Me.MnuMean.Text = "Show/Hide Mean"
        '
        'MnuRegression
        '
        Me.MnuRegression.Index = 1
        Me.MnuRegression.OwnerDraw = True
        Me.MnuRegression.Text = "Show/Hide Regression"
        '
        'Mnudeviation
        '
        Me.Mnudeviation.Index = 2
        Me.Mnudeviation.OwnerDraw = True
        Me.Mnudeviation.Text = "Show/Hide Deviation"
        '
        'tbDrawing
        '
        Me.tbDrawing.DropDownMenu = Me.MnuChartEffects
        Me.tbDrawing.ImageIndex = 10
        Me.tbDrawing.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MnuChartEffects
        '
        Me.MnuChartEffects.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuBgChartGrid, Me.MnuBgChartBorders, Me.MnuBgChartShadow, Me.mntStylesCandlWidth, Me.mntStyles3D, Me.mntStylesBar, Me.mntStylesWdCnadles, Me.mntStylesDarvasBoxes})
        '
        'MnuBgChartGrid
        '
        Me.MnuBgChartGrid.Index = 0
        Me.MnuBgChartGrid.OwnerDraw = True
        Me.MnuBgChartGrid.Text = "Show/Hide Background Chart Grid"
        '
        'MnuBgChartBorders
        '
        Me.MnuBgChartBorders.Index = 1
        Me.MnuBgChartBorders.OwnerDraw = True
        Me.MnuBgChartBorders.Text = "Show/Hide Background Chart Borders"
        '
        'MnuBgChartShadow
        '
        Me.MnuBgChartShadow.Index = 2
        Me.MnuBgChartShadow.OwnerDraw = True
        Me.MnuBgChartShadow.Text = "Show/Hide Background Chart Shadow"
        '
        'mntStylesCandlWidth
        '
        Me.mntStylesCandlWidth.Index = 3
        Me.mntStylesCandlWidth.OwnerDraw = True
        Me.mntStylesCandlWidth.Text = "Candle wick width"
        '
        'mntStyles3D
        '
        Me.mntStyles3D.Checked = True
        Me.mntStyles3D.Index = 4
        Me.mntStyles3D.OwnerDraw = True
        Me.mntStyles3D.Text = "Three D Style"
        '
        'mntStylesBar
        '
        Me.mntStylesBar.Index = 5
        Me.mntStylesBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntBarStnd, Me.mntBarCndlStick})
        Me.mntStylesBar.OwnerDraw = True
        Me.mntStylesBar.Text = "Bar Style"
        '
        'mntBarStnd
        '
        Me.mntBarStnd.Index = 0
        Me.mntBarStnd.OwnerDraw = True
        Me.mntBarStnd.Text = "Standard"
        '
        'mntBarCndlStick
        '
        Me.mntBarCndlStick.Checked = True
        Me.mntBarCndlStick.Index = 1
        Me.mntBarCndlStick.OwnerDraw = True
        Me.mntBarCndlStick.Text = "Candlestick"
        '
        'mntStylesWdCnadles
        '
        Me.mntStylesWdCnadles.Index = 6
        Me.mntStylesWdCnadles.OwnerDraw = True
        Me.mntStylesWdCnadles.Text = "Show Wide Candles"
        '
        'mntStylesDarvasBoxes
        '
        Me.mntStylesDarvasBoxes.Index = 7
        Me.mntStylesDarvasBoxes.OwnerDraw = True
        Me.mntStylesDarvasBoxes.Text = "Display Darvas Boxes"
        '
        'tbData
        '
        Me.tbData.DropDownMenu = Me.MnuTechChrtsData
        Me.tbData.ImageIndex = 19
        Me.tbData.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MnuTechChrtsData
        '
        Me.MnuTechChrtsData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntDataMax, Me.mntDataMin, Me.MenuItem17, Me.mntDataSeriesVal, Me.mntDataSetseriesVal, Me.MenuItem18, Me.mntIndVal, Me.mntDataSeriesNm, Me.MenuItem19, Me.MnuDataCustInd})
        '
        'mntDataMax
        '
        Me.mntDataMax.Index = 0
        Me.mntDataMax.OwnerDraw = True
        Me.mntDataMax.Text = "Get Max Value"
        '
        'mntDataMin
        '
        Me.mntDataMin.Index = 1
        Me.mntDataMin.OwnerDraw = True
        Me.mntDataMin.Text = "Get Min Value"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 2
        Me.MenuItem17.OwnerDraw = True
        Me.MenuItem17.Text = "-"
        '
        'mntDataSeriesVal
        '
        Me.mntDataSeriesVal.Index = 3
        Me.mntDataSeriesVal.OwnerDraw = True
        Me.mntDataSeriesVal.Text = "Get Series Value"
        '
        'mntDataSetseriesVal
        '
        Me.mntDataSetseriesVal.Index = 4
        Me.mntDataSetseriesVal.OwnerDraw = True
        Me.mntDataSetseriesVal.Text = "Set Series Value"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 5
        Me.MenuItem18.OwnerDraw = True
        Me.MenuItem18.Text = "-"
        '
        'mntIndVal
        '
        Me.mntIndVal.Index = 6
        Me.mntIndVal.OwnerDraw = True
        Me.mntIndVal.Text = "Get Indicator Value"
        '
        'mntDataSeriesNm
        '
        Me.mntDataSeriesNm.Index = 7
        Me.mntDataSeriesNm.OwnerDraw = True
        Me.mntDataSeriesNm.Text = "Get All Series names"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 8
        Me.MenuItem19.OwnerDraw = True
        Me.MenuItem19.Text = "-"
        '
        'MnuDataCustInd
        '
        Me.MnuDataCustInd.Index = 9
        Me.MnuDataCustInd.OwnerDraw = True
        Me.MnuDataCustInd.Text = "Add Custom Indicator"
        '
        'tbZoomIn
        '
        Me.tbZoomIn.ImageIndex = 16
        Me.tbZoomIn.Tag = "2"
        '
        'tbZoomOut
        '
        Me.tbZoomOut.ImageIndex = 17
        Me.tbZoomOut.Tag = "3"
        '
        'tbLeftMove
        '
        Me.tbLeftMove.ImageIndex = 18
        Me.tbLeftMove.Tag = "4"
        '
        'tbRightMove
        '
        Me.tbRightMove.ImageIndex = 14
        Me.tbRightMove.Tag = "5"
        '
        'ImgList
        '
        Me.ImgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'cboPriceStyles
        '
        Me.cboPriceStyles.BackColor = System.Drawing.Color.White
        Me.cboPriceStyles.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPriceStyles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceStyles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceStyles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceStyles.ItemHeight = 13
        Me.cboPriceStyles.Location = New System.Drawing.Point(74, 1)
        Me.cboPriceStyles.Name = "cboPriceStyles"
        Me.cboPriceStyles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPriceStyles.Size = New System.Drawing.Size(123, 21)
        Me.cboPriceStyles.TabIndex = 0
        '
        'txtPriceStyle
        '
        Me.txtPriceStyle.BackColor = System.Drawing.Color.Silver
        Me.txtPriceStyle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPriceStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceStyle.Location = New System.Drawing.Point(2, 3)
        Me.txtPriceStyle.Multiline = True
        Me.txtPriceStyle.Name = "txtPriceStyle"
        Me.txtPriceStyle.Size = New System.Drawing.Size(74, 17)
        Me.txtPriceStyle.TabIndex = 1000
        Me.txtPriceStyle.Text = " Price Styles- "
        Me.txtPriceStyle.WordWrap = False
        '
        'pnlChart
        '
        Me.pnlChart.Controls.Add(Me.lblDataValues)
        Me.pnlChart.Controls.Add(Me.HScroll1)
        Me.pnlChart.Controls.Add(Me.MSChart1)
        Me.pnlChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChart.Location = New System.Drawing.Point(0, 29)
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.Size = New System.Drawing.Size(808, 265)
        Me.pnlChart.TabIndex = 7
        '
        'lblDataValues
        '
        Me.lblDataValues.AutoSize = True
        Me.lblDataValues.BackColor = System.Drawing.Color.White
        Me.lblDataValues.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataValues.ForeColor = System.Drawing.Color.Red
        Me.lblDataValues.Location = New System.Drawing.Point(11, 8)
        Me.lblDataValues.Name = "lblDataValues"
        Me.lblDataValues.Size = New System.Drawing.Size(0, 17)
        Me.lblDataValues.TabIndex = 21
        Me.lblDataValues.Visible = False
        '
        'HScroll1
        '
        Me.HScroll1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScroll1.Location = New System.Drawing.Point(0, 248)
        Me.HScroll1.Name = "HScroll1"
        Me.HScroll1.Size = New System.Drawing.Size(808, 17)
        Me.HScroll1.TabIndex = 0
        Me.HScroll1.Visible = False
        '
        'MSChart1
        '
        Me.MSChart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MSChart1.ContainingControl = Me
        Me.MSChart1.DataSource = Nothing
        Me.MSChart1.Location = New System.Drawing.Point(4, 0)
        Me.MSChart1.Name = "MSChart1"
        Me.MSChart1.OcxState = CType(resources.GetObject("MSChart1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSChart1.Size = New System.Drawing.Size(801, 245)
        Me.MSChart1.TabIndex = 5
        '
        'MnuTechChartCntxt
        '
        Me.MnuTechChartCntxt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntTechCntxtVw, Me.mntCntxtDrawing, Me.mntCntxtColor, Me.mntCntxtStyles, Me.mntCntxtData, Me.MenuItem32, Me.mntCntxtZoom, Me.MenuItem33, Me.mntCntxtPrnt, Me.mntCntxtSv})
        '
        'mntTechCntxtVw
        '
        Me.mntTechCntxtVw.Index = 0
        Me.mntTechCntxtVw.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntV1, Me.mntView2, Me.MenuItem20, Me.mntVw3, Me.MenuItem21, Me.mntCntxtSD, Me.mntCntxtRDS, Me.mntCntxtRM, Me.mntCntxtXlbls, Me.mntCntxtPnlSep, Me.mntCntxtPnlBorders, Me.mntCntxtDispTiles, Me.mntCntxtLBox, Me.mntCntxtYScale, Me.mntCntxtResetYs, Me.MenuItem22, Me.mntCntxtCrossHrs})
        Me.mntTechCntxtVw.OwnerDraw = True
        Me.mntTechCntxtVw.Text = "&View"
        '
        'mntV1
        '
        Me.mntV1.Index = 0
        Me.mntV1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtSemiLog, Me.mntCntxtLinera})
        Me.mntV1.OwnerDraw = True
        Me.mntV1.Text = "&Scale Type"
        '
        'mntCntxtSemiLog
        '
        Me.mntCntxtSemiLog.Index = 0
        Me.mntCntxtSemiLog.OwnerDraw = True
        Me.mntCntxtSemiLog.Text = "&Semi-Log"
        '
        'mntCntxtLinera
        '
        Me.mntCntxtLinera.Checked = True
        Me.mntCntxtLinera.Index = 1
        Me.mntCntxtLinera.OwnerDraw = True
        Me.mntCntxtLinera.Text = "&Linear"
        '
        'mntView2
        '
        Me.mntView2.Index = 1
        Me.mntView2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtAR, Me.mntCntxtAL})
        Me.mntView2.OwnerDraw = True
        Me.mntView2.Text = "Scale &Alignment"
        '
        'mntCntxtAR
        '
        Me.mntCntxtAR.Checked = True
        Me.mntCntxtAR.Index = 0
        Me.mntCntxtAR.OwnerDraw = True
        Me.mntCntxtAR.Text = "Align &Right"
        '
        'mntCntxtAL
        '
        Me.mntCntxtAL.Index = 1
        Me.mntCntxtAL.OwnerDraw = True
        Me.mntCntxtAL.Text = "Align &Left"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 2
        Me.MenuItem20.OwnerDraw = True
        Me.MenuItem20.Text = "-"
        '
        'mntVw3
        '
        Me.mntVw3.Index = 3
        Me.mntVw3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtXG, Me.mntCntxtYG})
        Me.mntVw3.OwnerDraw = True
        Me.mntVw3.Text = "&Grids"
        '
        'mntCntxtXG
        '
        Me.mntCntxtXG.Index = 0
        Me.mntCntxtXG.OwnerDraw = True
        Me.mntCntxtXG.Text = "Show &X Grid"
        '
        'mntCntxtYG
        '
        Me.mntCntxtYG.Checked = True
        Me.mntCntxtYG.Index = 1
        Me.mntCntxtYG.OwnerDraw = True
        Me.mntCntxtYG.Text = "Show &Y Grid"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 4
        Me.MenuItem21.OwnerDraw = True
        Me.MenuItem21.Text = "-"
        '
        'mntCntxtSD
        '
        Me.mntCntxtSD.Index = 5
        Me.mntCntxtSD.OwnerDraw = True
        Me.mntCntxtSD.Text = "Scale &Decimals"
        '
        'mntCntxtRDS
        '
        Me.mntCntxtRDS.Index = 6
        Me.mntCntxtRDS.OwnerDraw = True
        Me.mntCntxtRDS.Text = "&Right Drawing Space"
        '
        'mntCntxtRM
        '
        Me.mntCntxtRM.Index = 7
        Me.mntCntxtRM.OwnerDraw = True
        Me.mntCntxtRM.Text = "Real&time Mode"
        '
        'mntCntxtXlbls
        '
        Me.mntCntxtXlbls.Index = 8
        Me.mntCntxtXlbls.OwnerDraw = True
        Me.mntCntxtXlbls.Text = "Show Records for X labels"
        '
        'mntCntxtPnlSep
        '
        Me.mntCntxtPnlSep.Index = 9
        Me.mntCntxtPnlSep.OwnerDraw = True
        Me.mntCntxtPnlSep.Text = "&Panel Seperators"
        '
        'mntCntxtPnlBorders
        '
        Me.mntCntxtPnlBorders.Index = 10
        Me.mntCntxtPnlBorders.OwnerDraw = True
        Me.mntCntxtPnlBorders.Text = "Panel &Borders"
        '
        'mntCntxtDispTiles
        '
        Me.mntCntxtDispTiles.Checked = True
        Me.mntCntxtDispTiles.Index = 11
        Me.mntCntxtDispTiles.OwnerDraw = True
        Me.mntCntxtDispTiles.Text = "Display Titles"
        '
        'mntCntxtLBox
        '
        Me.mntCntxtLBox.Checked = True
        Me.mntCntxtLBox.Index = 12
        Me.mntCntxtLBox.OwnerDraw = True
        Me.mntCntxtLBox.Text = "&Enable Left Click Box"
        '
        'mntCntxtYScale
        '
        Me.mntCntxtYScale.Index = 13
        Me.mntCntxtYScale.OwnerDraw = True
        Me.mntCntxtYScale.Text = "Set &Y Scale"
        '
        'mntCntxtResetYs
        '
        Me.mntCntxtResetYs.Index = 14
        Me.mntCntxtResetYs.OwnerDraw = True
        Me.mntCntxtResetYs.Text = "Reset Y Scale"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 15
        Me.MenuItem22.OwnerDraw = True
        Me.MenuItem22.Text = "-"
        '
        'mntCntxtCrossHrs
        '
        Me.mntCntxtCrossHrs.Index = 16
        Me.mntCntxtCrossHrs.OwnerDraw = True
        Me.mntCntxtCrossHrs.Text = "Show Crosshairs"
        '
        'mntCntxtDrawing
        '
        Me.mntCntxtDrawing.Index = 1
        Me.mntCntxtDrawing.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtLnDrw, Me.mntCntxtHzLn, Me.mntCntxtSymObj, Me.mntCntxtBmpSym, Me.mntCntxtTxtObj})
        Me.mntCntxtDrawing.OwnerDraw = True
        Me.mntCntxtDrawing.Text = "&Drawing"
        '
        'mntCntxtLnDrw
        '
        Me.mntCntxtLnDrw.Index = 0
        Me.mntCntxtLnDrw.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtTrndLn, Me.mntCntxtElipse, Me.mntCntxtRect, Me.mntCntxtSpLns, Me.mntCntxtGF, Me.mntCntxtFibArcs, Me.mntCntxtFibFan, Me.mntFibRetrc, Me.mntFibTZ, Me.mntTrionelvls, Me.mntCntxtQuadLns, Me.mntCntxtRFReg, Me.mntCntxtErrChnls, Me.MenuItem23, Me.mntSloidRect})
        Me.mntCntxtLnDrw.OwnerDraw = True
        Me.mntCntxtLnDrw.Text = "Add &Line Study"
        '
        'mntCntxtTrndLn
        '
        Me.mntCntxtTrndLn.Index = 0
        Me.mntCntxtTrndLn.OwnerDraw = True
        Me.mntCntxtTrndLn.Text = "Trend Line"
        '
        'mntCntxtElipse
        '
        Me.mntCntxtElipse.Index = 1
        Me.mntCntxtElipse.OwnerDraw = True
        Me.mntCntxtElipse.Text = "Ellipse"
        '
        'mntCntxtRect
        '
        Me.mntCntxtRect.Index = 2
        Me.mntCntxtRect.OwnerDraw = True
        Me.mntCntxtRect.Text = "Rectangle"
        '
        'mntCntxtSpLns
        '
        Me.mntCntxtSpLns.Index = 3
        Me.mntCntxtSpLns.OwnerDraw = True
        Me.mntCntxtSpLns.Text = "Speed Lines"
        '
        'mntCntxtGF
        '
        Me.mntCntxtGF.Index = 4
        Me.mntCntxtGF.OwnerDraw = True
        Me.mntCntxtGF.Text = "Gann Fan "
        '
        'mntCntxtFibArcs
        '
        Me.mntCntxtFibArcs.Index = 5
        Me.mntCntxtFibArcs.OwnerDraw = True
        Me.mntCntxtFibArcs.Text = "Fibonacci Arcs"
        '
        'mntCntxtFibFan
        '
        Me.mntCntxtFibFan.Index = 6
        Me.mntCntxtFibFan.OwnerDraw = True
        Me.mntCntxtFibFan.Text = "Fibonacci Fan"
        '
        'mntFibRetrc
        '
        Me.mntFibRetrc.Index = 7
        Me.mntFibRetrc.OwnerDraw = True
        Me.mntFibRetrc.Text = "Fibonacci Retracements"
        '
        'mntFibTZ
        '
        Me.mntFibTZ.Index = 8
        Me.mntFibTZ.OwnerDraw = True
        Me.mntFibTZ.Text = "Fibonacci Time Zones"
        '
        'mntTrionelvls
        '
        Me.mntTrionelvls.Index = 9
        Me.mntTrionelvls.OwnerDraw = True
        Me.mntTrionelvls.Text = "Tirone Levels"
        '
        'mntCntxtQuadLns
        '
        Me.mntCntxtQuadLns.Index = 10
        Me.mntCntxtQuadLns.OwnerDraw = True
        Me.mntCntxtQuadLns.Text = "Quadrant Lines"
        '
        'mntCntxtRFReg
        '
        Me.mntCntxtRFReg.Index = 11
        Me.mntCntxtRFReg.OwnerDraw = True
        Me.mntCntxtRFReg.Text = "Raff Regression"
        '
        'mntCntxtErrChnls
        '
        Me.mntCntxtErrChnls.Index = 12
        Me.mntCntxtErrChnls.OwnerDraw = True
        Me.mntCntxtErrChnls.Text = "Error Channels"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 13
        Me.MenuItem23.OwnerDraw = True
        Me.MenuItem23.Text = "-"
        '
        'mntSloidRect
        '
        Me.mntSloidRect.Index = 14
        Me.mntSloidRect.OwnerDraw = True
        Me.mntSloidRect.Text = "Draw Solid Rectangle"
        '
        'mntCntxtHzLn
        '
        Me.mntCntxtHzLn.Index = 1
        Me.mntCntxtHzLn.OwnerDraw = True
        Me.mntCntxtHzLn.Text = "Add Hori&zontal Line"
        '
        'mntCntxtSymObj
        '
        Me.mntCntxtSymObj.Index = 2
        Me.mntCntxtSymObj.OwnerDraw = True
        Me.mntCntxtSymObj.Text = "Add &Symbol Objects"
        '
        'mntCntxtBmpSym
        '
        Me.mntCntxtBmpSym.Index = 3
        Me.mntCntxtBmpSym.OwnerDraw = True
        Me.mntCntxtBmpSym.Text = "Add File BMP Symbols"
        '
        'mntCntxtTxtObj
        '
        Me.mntCntxtTxtObj.Index = 4
        Me.mntCntxtTxtObj.OwnerDraw = True
        Me.mntCntxtTxtObj.Text = "Add Text Object"
        '
        'mntCntxtColor
        '
        Me.mntCntxtColor.Index = 2
        Me.mntCntxtColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtForeclr, Me.mntBackClr, Me.MenuItem24, Me.mntCntxtGrodClr, Me.MenuItem25, Me.mntUptckColr, Me.mntCntxtDwnTckClr, Me.MenuItem26, Me.mntCntxtSeriesclr, Me.mntCntxtSnglBarClr, Me.MenuItem27, Me.mntCntxtGradientTop, Me.mntCntxtGradientBtm, Me.mntCntxtGradientValVw, Me.MenuItem28, Me.mntCntxtSeriesUDClrs})
        Me.mntCntxtColor.OwnerDraw = True
        Me.mntCntxtColor.Text = "&Colors"
        '
        'mntCntxtForeclr
        '
        Me.mntCntxtForeclr.Index = 0
        Me.mntCntxtForeclr.OwnerDraw = True
        Me.mntCntxtForeclr.Text = "Fore Color"
        '
        'mntBackClr
        '
        Me.mntBackClr.Index = 1
        Me.mntBackClr.OwnerDraw = True
        Me.mntBackClr.Text = "Back Color"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 2
        Me.MenuItem24.OwnerDraw = True
        Me.MenuItem24.Text = "-"
        '
        'mntCntxtGrodClr
        '
        Me.mntCntxtGrodClr.Index = 3
        Me.mntCntxtGrodClr.OwnerDraw = True
        Me.mntCntxtGrodClr.Text = "Grid Color"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 4
        Me.MenuItem25.OwnerDraw = True
        Me.MenuItem25.Text = "-"
        '
        'mntUptckColr
        '
        Me.mntUptckColr.Index = 5
        Me.mntUptckColr.OwnerDraw = True
        Me.mntUptckColr.Text = "Up Tick Color"
        '
        'mntCntxtDwnTckClr
        '
        Me.mntCntxtDwnTckClr.Index = 6
        Me.mntCntxtDwnTckClr.OwnerDraw = True
        Me.mntCntxtDwnTckClr.Text = "Down Tick Color"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 7
        Me.MenuItem26.OwnerDraw = True
        Me.MenuItem26.Text = "-"
        '
        'mntCntxtSeriesclr
        '
        Me.mntCntxtSeriesclr.Index = 8
        Me.mntCntxtSeriesclr.OwnerDraw = True
        Me.mntCntxtSeriesclr.Text = "Series Color"
        '
        'mntCntxtSnglBarClr
        '
        Me.mntCntxtSnglBarClr.Index = 9
        Me.mntCntxtSnglBarClr.OwnerDraw = True
        Me.mntCntxtSnglBarClr.Text = "Single Bar Color"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 10
        Me.MenuItem27.OwnerDraw = True
        Me.MenuItem27.Text = "-"
        '
        'mntCntxtGradientTop
        '
        Me.mntCntxtGradientTop.Index = 11
        Me.mntCntxtGradientTop.OwnerDraw = True
        Me.mntCntxtGradientTop.Text = "Gradient Top"
        '
        'mntCntxtGradientBtm
        '
        Me.mntCntxtGradientBtm.Index = 12
        Me.mntCntxtGradientBtm.OwnerDraw = True
        Me.mntCntxtGradientBtm.Text = "Gradient Bottom"
        '
        'mntCntxtGradientValVw
        '
        Me.mntCntxtGradientValVw.Index = 13
        Me.mntCntxtGradientValVw.OwnerDraw = True
        Me.mntCntxtGradientValVw.Text = "Gradient Value View"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 14
        Me.MenuItem28.OwnerDraw = True
        Me.MenuItem28.Text = "-"
        '
        'mntCntxtSeriesUDClrs
        '
        Me.mntCntxtSeriesUDClrs.Index = 15
        Me.mntCntxtSeriesUDClrs.OwnerDraw = True
        Me.mntCntxtSeriesUDClrs.Text = "Series Up/Down Colors"
        '
        'mntCntxtStyles
        '
        Me.mntCntxtStyles.Index = 3
        Me.mntCntxtStyles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtCndlWkWdth, Me.mntCntxt3D, Me.mntCntxtBar, Me.mntCntxtWideCndles, Me.mntCntxtDarvasBox})
        Me.mntCntxtStyles.OwnerDraw = True
        Me.mntCntxtStyles.Text = "&Styles"
        '
        'mntCntxtCndlWkWdth
        '
        Me.mntCntxtCndlWkWdth.Index = 0
        Me.mntCntxtCndlWkWdth.OwnerDraw = True
        Me.mntCntxtCndlWkWdth.Text = "Candle wick width"
        '
        'mntCntxt3D
        '
        Me.mntCntxt3D.Checked = True
        Me.mntCntxt3D.Index = 1
        Me.mntCntxt3D.OwnerDraw = True
        Me.mntCntxt3D.Text = "Three D Style"
        '
        'mntCntxtBar
        '
        Me.mntCntxtBar.Index = 2
        Me.mntCntxtBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtStndBar, Me.mntCntxtCndlstick})
        Me.mntCntxtBar.OwnerDraw = True
        Me.mntCntxtBar.Text = "Bar Style"
        '
        'mntCntxtStndBar
        '
        Me.mntCntxtStndBar.Index = 0
        Me.mntCntxtStndBar.OwnerDraw = True
        Me.mntCntxtStndBar.Text = "Standard"
        '
        'mntCntxtCndlstick
        '
        Me.mntCntxtCndlstick.Index = 1
        Me.mntCntxtCndlstick.OwnerDraw = True
        Me.mntCntxtCndlstick.Text = "Candlestick"
        '
        'mntCntxtWideCndles
        '
        Me.mntCntxtWideCndles.Index = 3
        Me.mntCntxtWideCndles.OwnerDraw = True
        Me.mntCntxtWideCndles.Text = "Show Wide Candles"
        '
        'mntCntxtDarvasBox
        '
        Me.mntCntxtDarvasBox.Index = 4
        Me.mntCntxtDarvasBox.OwnerDraw = True
        Me.mntCntxtDarvasBox.Text = "Display Darvas Boxes"
        '
        'mntCntxtData
        '
        Me.mntCntxtData.Index = 4
        Me.mntCntxtData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtMax, Me.mntCntxtMin, Me.MenuItem29, Me.mntSeriesVal, Me.mntCntxtSetseriesVal, Me.MenuItem30, Me.mntCntxtIndVal, Me.mntCntxtAllSeriesNm, Me.MenuItem31, Me.mntCntxtCustInd})
        Me.mntCntxtData.OwnerDraw = True
        Me.mntCntxtData.Text = "&Data"
        '
        'mntCntxtMax
        '
        Me.mntCntxtMax.Index = 0
        Me.mntCntxtMax.OwnerDraw = True
        Me.mntCntxtMax.Text = "Get Max Value"
        '
        'mntCntxtMin
        '
        Me.mntCntxtMin.Index = 1
        Me.mntCntxtMin.OwnerDraw = True
        Me.mntCntxtMin.Text = "Get Min Value"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 2
        Me.MenuItem29.OwnerDraw = True
        Me.MenuItem29.Text = "-"
        '
        'mntSeriesVal
        '
        Me.mntSeriesVal.Index = 3
        Me.mntSeriesVal.OwnerDraw = True
        Me.mntSeriesVal.Text = "Get Series Value"
        '
        'mntCntxtSetseriesVal
        '
        Me.mntCntxtSetseriesVal.Index = 4
        Me.mntCntxtSetseriesVal.OwnerDraw = True
        Me.mntCntxtSetseriesVal.Text = "Set Series Value"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 5
        Me.MenuItem30.OwnerDraw = True
        Me.MenuItem30.Text = "-"
        '
        'mntCntxtIndVal
        '
        Me.mntCntxtIndVal.Index = 6
        Me.mntCntxtIndVal.OwnerDraw = True
        Me.mntCntxtIndVal.Text = "Get Indicator Value"
        '
        'mntCntxtAllSeriesNm
        '
        Me.mntCntxtAllSeriesNm.Index = 7
        Me.mntCntxtAllSeriesNm.OwnerDraw = True
        Me.mntCntxtAllSeriesNm.Text = "Get All Series names"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 8
        Me.MenuItem31.OwnerDraw = True
        Me.MenuItem31.Text = "-"
        '
        'mntCntxtCustInd
        '
        Me.mntCntxtCustInd.Index = 9
        Me.mntCntxtCustInd.OwnerDraw = True
        Me.mntCntxtCustInd.Text = "Add Custom Indicator"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 5
        Me.MenuItem32.OwnerDraw = True
        Me.MenuItem32.Text = "-"
        '
        'mntCntxtZoom
        '
        Me.mntCntxtZoom.Index = 6
        Me.mntCntxtZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCntxtZoomin, Me.mntCntxtZoomOut})
        Me.mntCntxtZoom.OwnerDraw = True
        Me.mntCntxtZoom.Text = "Zoom"
        '
        'mntCntxtZoomin
        '
        Me.mntCntxtZoomin.Index = 0
        Me.mntCntxtZoomin.OwnerDraw = True
        Me.mntCntxtZoomin.Text = "Zoom In"
        '
        'mntCntxtZoomOut
        '
        Me.mntCntxtZoomOut.Index = 1
        Me.mntCntxtZoomOut.OwnerDraw = True
        Me.mntCntxtZoomOut.Text = "Zoom Out"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 7
        Me.MenuItem33.OwnerDraw = True
        Me.MenuItem33.Text = "-"
        '
        'mntCntxtPrnt
        '
        Me.mntCntxtPrnt.Index = 8
        Me.mntCntxtPrnt.OwnerDraw = True
        Me.mntCntxtPrnt.Text = "Print Chart"
        '
        'mntCntxtSv
        '
        Me.mntCntxtSv.Index = 9
        Me.mntCntxtSv.OwnerDraw = True
        Me.mntCntxtSv.Text = "Save Chart As"
        '
        'MnuBasicChartCntxt
        '
        Me.MnuBasicChartCntxt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuChartNormal, Me.MnuChartZoom, Me.MnuChartPreview, Me.MnuChartPrint, Me.MenuItem3, Me.MnuChartData, Me.MnuChartShowLegends, Me.MnuChartMarkers, Me.MnuChartGrids, Me.MnuChartBorders, Me.MnuChartShadow, Me.MnuChartMaxDiv, Me.MenuItem1, Me.MnuChartRotate, Me.MnuChartStopRotation, Me.MenuItem2, Me.MnuChartBgDrop, Me.MnuChartWallColor, Me.MenuItem4, Me.MnuChartSave, Me.MenuItem6, Me.MntChartType})
        '
        'MnuChartNormal
        '
        Me.MnuChartNormal.Index = 0
        Me.MnuChartNormal.OwnerDraw = True
        Me.MnuChartNormal.Text = "Normal View"
        '
        'MnuChartZoom
        '
        Me.MnuChartZoom.Index = 1
        Me.MnuChartZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuChartZoomin, Me.MnuZoomOut})
        Me.MnuChartZoom.OwnerDraw = True
        Me.MnuChartZoom.Text = "Zoom"
        '
        'MnuChartZoomin
        '
        Me.MnuChartZoomin.Index = 0
        Me.MnuChartZoomin.OwnerDraw = True
        Me.MnuChartZoomin.Text = "Zoom In"
        '
        'MnuZoomOut
        '
        Me.MnuZoomOut.Index = 1
        Me.MnuZoomOut.OwnerDraw = True
        Me.MnuZoomOut.Text = "Zoom Out"
        '
        'MnuChartPreview
        '
        Me.MnuChartPreview.Index = 2
        Me.MnuChartPreview.OwnerDraw = True
        Me.MnuChartPreview.Text = "Preview"
        '
        'MnuChartPrint
        '
        Me.MnuChartPrint.Index = 3
        Me.MnuChartPrint.OwnerDraw = True
        Me.MnuChartPrint.Text = "Print Chart"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.OwnerDraw = True
        Me.MenuItem3.Text = "-"
        '
        'MnuChartData
        '
        Me.MnuChartData.Index = 5
        Me.MnuChartData.OwnerDraw = True
        Me.MnuChartData.Text = "Show/Hide Chart Data Values"
        '
        'MnuChartShowLegends
        '
        Me.MnuChartShowLegends.Index = 6
        Me.MnuChartShowLegends.OwnerDraw = True
        Me.MnuChartShowLegends.Text = "Show/Hide Chart Legends"
        '
        'MnuChartMarkers
        '
        Me.MnuChartMarkers.Index = 7
        Me.MnuChartMarkers.OwnerDraw = True
        Me.MnuChartMarkers.Text = "Show/Hide Legend Markers"
        '
        'MnuChartGrids
        '
        Me.MnuChartGrids.Index = 8
        Me.MnuChartGrids.OwnerDraw = True
        Me.MnuChartGrids.Text = "Show/Hide Background Chart Grid"
        '
        'MnuChartBorders
        '
        Me.MnuChartBorders.Index = 9
        Me.MnuChartBorders.OwnerDraw = True
        Me.MnuChartBorders.Text = "Show/Hide Background Chart Borders"
        '
        'MnuChartShadow
        '
        Me.MnuChartShadow.Index = 10
        Me.MnuChartShadow.OwnerDraw = True
        Me.MnuChartShadow.Text = "Show/Hide Background Chart Shadow"
        '
        'MnuChartMaxDiv
        '
        Me.MnuChartMaxDiv.Index = 11
        Me.MnuChartMaxDiv.OwnerDraw = True
        Me.MnuChartMaxDiv.Text = "Change Max.Divisions"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 12
        Me.MenuItem1.OwnerDraw = True
        Me.MenuItem1.Text = "-"
        '
        'MnuChartRotate
        '
        Me.MnuChartRotate.Index = 13
        Me.MnuChartRotate.OwnerDraw = True
        Me.MnuChartRotate.Text = "Rotate Chart"
        '
        'MnuChartStopRotation
        '
        Me.MnuChartStopRotation.Index = 14
        Me.MnuChartStopRotation.OwnerDraw = True
        Me.MnuChartStopRotation.Text = "Stop Rotation"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 15
        Me.MenuItem2.OwnerDraw = True
        Me.MenuItem2.Text = "-"
        '
        'MnuChartBgDrop
        '
        Me.MnuChartBgDrop.Index = 16
        Me.MnuChartBgDrop.OwnerDraw = True
        Me.MnuChartBgDrop.Text = "Change Backdrop Color"
        '
        'MnuChartWallColor
        '
        Me.MnuChartWallColor.Index = 17
        Me.MnuChartWallColor.OwnerDraw = True
        Me.MnuChartWallColor.Text = "Change Wall Color"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 18
        Me.MenuItem4.OwnerDraw = True
        Me.MenuItem4.Text = "-"
        '
        'MnuChartSave
        '
        Me.MnuChartSave.Index = 19
        Me.MnuChartSave.OwnerDraw = True
        Me.MnuChartSave.Text = "Save Chart As"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 20
        Me.MenuItem6.OwnerDraw = True
        Me.MenuItem6.Text = "-"
        '
        'MntChartType
        '
        Me.MntChartType.Index = 21
        Me.MntChartType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuChart2DBar, Me.MnuChart3DBar, Me.MenuItem5, Me.MnuChart2DLine, Me.MnuChart3DLine, Me.MenuItem7, Me.MnuChart2DArea, Me.MnuChart3DArea, Me.MenuItem8, Me.MnuChart2DStep, Me.MnuChart3DStep, Me.MenuItem9, Me.MnuChart2DCombo, Me.MnuChart3DCombo, Me.MenuItem11, Me.mnuChartCombine})
        Me.MntChartType.OwnerDraw = True
        Me.MntChartType.Text = "Chart Type"
        '
        'MnuChart2DBar
        '
        Me.MnuChart2DBar.Index = 0
        Me.MnuChart2DBar.OwnerDraw = True
        Me.MnuChart2DBar.Text = "2D Bar"
        '
        'MnuChart3DBar
        '
        Me.MnuChart3DBar.Index = 1
        Me.MnuChart3DBar.OwnerDraw = True
        Me.MnuChart3DBar.Text = "3D Bar"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.OwnerDraw = True
        Me.MenuItem5.Text = "-"
        '
        'MnuChart2DLine
        '
        Me.MnuChart2DLine.Index = 3
        Me.MnuChart2DLine.OwnerDraw = True
        Me.MnuChart2DLine.Text = "2D Line"
        '
        'MnuChart3DLine
        '
        Me.MnuChart3DLine.Index = 4
        Me.MnuChart3DLine.OwnerDraw = True
        Me.MnuChart3DLine.Text = "3D Line"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.OwnerDraw = True
        Me.MenuItem7.Text = "-"
        '
        'MnuChart2DArea
        '
        Me.MnuChart2DArea.Index = 6
        Me.MnuChart2DArea.OwnerDraw = True
        Me.MnuChart2DArea.Text = "2D Area"
        '
        'MnuChart3DArea
        '
        Me.MnuChart3DArea.Index = 7
        Me.MnuChart3DArea.OwnerDraw = True
        Me.MnuChart3DArea.Text = "3D Area"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.OwnerDraw = True
        Me.MenuItem8.Text = "-"
        '
        'MnuChart2DStep
        '
        Me.MnuChart2DStep.Index = 9
        Me.MnuChart2DStep.OwnerDraw = True
        Me.MnuChart2DStep.Text = "2D Step"
        '
        'MnuChart3DStep
        '
        Me.MnuChart3DStep.Index = 10
        Me.MnuChart3DStep.OwnerDraw = True
        Me.MnuChart3DStep.Text = "3D Step"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 11
        Me.MenuItem9.OwnerDraw = True
        Me.MenuItem9.Text = "-"
        '
        'MnuChart2DCombo
        '
        Me.MnuChart2DCombo.Index = 12
        Me.MnuChart2DCombo.OwnerDraw = True
        Me.MnuChart2DCombo.Text = "2D Combo"
        '
        'MnuChart3DCombo
        '
        Me.MnuChart3DCombo.Index = 13
        Me.MnuChart3DCombo.OwnerDraw = True
        Me.MnuChart3DCombo.Text = "3D Combo"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 14
        Me.MenuItem11.OwnerDraw = True
        Me.MenuItem11.Text = "-"
        '
        'mnuChartCombine
        '
        Me.mnuChartCombine.Enabled = False
        Me.mnuChartCombine.Index = 15
        Me.mnuChartCombine.OwnerDraw = True
        Me.mnuChartCombine.Text = "Combinational"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'MnuTechChartDrawing
        '
        Me.MnuTechChartDrawing.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntDrawLine, Me.mntDrawHorzLines, Me.mntDrawSymbolObj, Me.mntDrawBMPSymbols, Me.mntDrawTxtObj})
        '
        'mntDrawLine
        '
        Me.mntDrawLine.Index = 0
        Me.mntDrawLine.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntTrendLine, Me.mntElipse, Me.mntRectangle, Me.mntSpeedLines, Me.mntGannFan, Me.mntFibonaccuArcs, Me.mntFibonacciFan, Me.mntFiboRetracements, Me.mntFiboTmZones, Me.mnttrioneLevels, Me.mntQuadrantLines, Me.mntRaffRegression, Me.mntErrChannels, Me.MenuItem16, Me.mntSolidRect})
        Me.mntDrawLine.OwnerDraw = True
        Me.mntDrawLine.Text = "Add &Line Study"
        '
        'mntTrendLine
        '
        Me.mntTrendLine.Index = 0
        Me.mntTrendLine.OwnerDraw = True
        Me.mntTrendLine.Text = "Trend Line"
        '
        'mntElipse
        '
        Me.mntElipse.Index = 1
        Me.mntElipse.OwnerDraw = True
        Me.mntElipse.Text = "Ellipse"
        '
        'mntRectangle
        '
        Me.mntRectangle.Index = 2
        Me.mntRectangle.OwnerDraw = True
        Me.mntRectangle.Text = "Rectangle"
        '
        'mntSpeedLines
        '
        Me.mntSpeedLines.Index = 3
        Me.mntSpeedLines.OwnerDraw = True
        Me.mntSpeedLines.Text = "Speed Lines"
        '
        'mntGannFan
        '
        Me.mntGannFan.Index = 4
        Me.mntGannFan.OwnerDraw = True
        Me.mntGannFan.Text = "Gann Fan "
        '
        'mntFibonaccuArcs
        '
        Me.mntFibonaccuArcs.Index = 5
        Me.mntFibonaccuArcs.OwnerDraw = True
        Me.mntFibonaccuArcs.Text = "Fibonacci Arcs"
        '
        'mntFibonacciFan
        '
        Me.mntFibonacciFan.Index = 6
        Me.mntFibonacciFan.OwnerDraw = True
        Me.mntFibonacciFan.Text = "Fibonacci Fan"
        '
        'mntFiboRetracements
        '
        Me.mntFiboRetracements.Index = 7
        Me.mntFiboRetracements.OwnerDraw = True
        Me.mntFiboRetracements.Text = "Fibonacci Retracements"
        '
        'mntFiboTmZones
        '
        Me.mntFiboTmZones.Index = 8
        Me.mntFiboTmZones.OwnerDraw = True
        Me.mntFiboTmZones.Text = "Fibonacci Time Zones"
        '
        'mnttrioneLevels
        '
        Me.mnttrioneLevels.Index = 9
        Me.mnttrioneLevels.OwnerDraw = True
        Me.mnttrioneLevels.Text = "Tirone Levels"
        '
        'mntQuadrantLines
        '
        Me.mntQuadrantLines.Index = 10
        Me.mntQuadrantLines.OwnerDraw = True
        Me.mntQuadrantLines.Text = "Quadrant Lines"
        '
        'mntRaffRegression
        '
        Me.mntRaffRegression.Index = 11
        Me.mntRaffRegression.OwnerDraw = True
        Me.mntRaffRegression.Text = "Raff Regression"
        '
        'mntErrChannels
        '
        Me.mntErrChannels.Index = 12
        Me.mntErrChannels.OwnerDraw = True
        Me.mntErrChannels.Text = "Error Channels"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 13
        Me.MenuItem16.OwnerDraw = True
        Me.MenuItem16.Text = "-"
        '
        'mntSolidRect
        '
        Me.mntSolidRect.Index = 14
        Me.mntSolidRect.OwnerDraw = True
        Me.mntSolidRect.Text = "Draw Solid Rectangle"
        '
        'mntDrawHorzLines
        '
        Me.mntDrawHorzLines.Index = 1
        Me.mntDrawHorzLines.OwnerDraw = True
        Me.mntDrawHorzLines.Text = "Add Hori&zontal Line"
        '
        'mntDrawSymbolObj
        '
        Me.mntDrawSymbolObj.Index = 2
        Me.mntDrawSymbolObj.OwnerDraw = True
        Me.mntDrawSymbolObj.Text = "Add &Symbol Objects"
        '
        'mntDrawBMPSymbols
        '
        Me.mntDrawBMPSymbols.Index = 3
        Me.mntDrawBMPSymbols.OwnerDraw = True
        Me.mntDrawBMPSymbols.Text = "Add File BMP Symbols"
        '
        'mntDrawTxtObj
        '
        Me.mntDrawTxtObj.Index = 4
        Me.mntDrawTxtObj.OwnerDraw = True
        Me.mntDrawTxtObj.Text = "Add Text Object"
        '
        'MnuTechChartView
        '
        Me.MnuTechChartView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntViewScaleType, Me.mntViewScaleAlignment, Me.mntViewGrids, Me.mntScaleDecimal, Me.mntRightDrwSpace, Me.mntRealtimeMOde, Me.mntRecXLables, Me.mntPnlSep, Me.mntPnlBorders, Me.mntDispTitles, Me.mntEnblLeftClick, Me.mntSetYScale, Me.mntResetYScale, Me.MenuItem15, Me.mntCrossHairs})
        '
        'mntViewScaleType
        '
        Me.mntViewScaleType.Index = 0
        Me.mntViewScaleType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntViewSemiLog, Me.mntViewLinear})
        Me.mntViewScaleType.OwnerDraw = True
        Me.mntViewScaleType.Text = "&Scale Type"
        '
        'mntViewSemiLog
        '
        Me.mntViewSemiLog.Index = 0
        Me.mntViewSemiLog.OwnerDraw = True
        Me.mntViewSemiLog.Text = "&Semi-Log"
        '
        'mntViewLinear
        '
        Me.mntViewLinear.Checked = True
        Me.mntViewLinear.Index = 1
        Me.mntViewLinear.OwnerDraw = True
        Me.mntViewLinear.Text = "&Linear"
        '
        'mntViewScaleAlignment
        '
        Me.mntViewScaleAlignment.Index = 1
        Me.mntViewScaleAlignment.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntAlignRight, Me.mntAlignLeft})
        Me.mntViewScaleAlignment.OwnerDraw = True
        Me.mntViewScaleAlignment.Text = "Scale &Alignment"
        '
        'mntAlignRight
        '
        Me.mntAlignRight.Checked = True
        Me.mntAlignRight.Index = 0
        Me.mntAlignRight.OwnerDraw = True
        Me.mntAlignRight.Text = "Align &Right"
        '
        'mntAlignLeft
        '
        Me.mntAlignLeft.Index = 1
        Me.mntAlignLeft.OwnerDraw = True
        Me.mntAlignLeft.Text = "Align &Left"
        '
        'mntViewGrids
        '
        Me.mntViewGrids.Index = 2
        Me.mntViewGrids.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntXGrid, Me.mntYGrid})
        Me.mntViewGrids.OwnerDraw = True
        Me.mntViewGrids.Text = "&Grids"
        '
        'mntXGrid
        '
        Me.mntXGrid.Index = 0
        Me.mntXGrid.OwnerDraw = True
        Me.mntXGrid.Text = "Show &X Grid"
        '
        'mntYGrid
        '
        Me.mntYGrid.Checked = True
        Me.mntYGrid.Index = 1
        Me.mntYGrid.OwnerDraw = True
        Me.mntYGrid.Text = "Show &Y Grid"
        '
        'mntScaleDecimal
        '
        Me.mntScaleDecimal.Index = 3
        Me.mntScaleDecimal.OwnerDraw = True
        Me.mntScaleDecimal.Text = "Scale &Decimals"
        '
        'mntRightDrwSpace
        '
        Me.mntRightDrwSpace.Index = 4
        Me.mntRightDrwSpace.OwnerDraw = True
        Me.mntRightDrwSpace.Text = "&Right Drawing Space"
        '
        'mntRealtimeMOde
        '
        Me.mntRealtimeMOde.Index = 5
        Me.mntRealtimeMOde.OwnerDraw = True
        Me.mntRealtimeMOde.Text = "Real&time Mode"
        '
        'mntRecXLables
        '
        Me.mntRecXLables.Index = 6
        Me.mntRecXLables.OwnerDraw = True
        Me.mntRecXLables.Text = "Show Records for X labels"
        '
        'mntPnlSep
        '
        Me.mntPnlSep.Index = 7
        Me.mntPnlSep.OwnerDraw = True
        Me.mntPnlSep.Text = "&Panel Seperators"
        '
        'mntPnlBorders
        '
        Me.mntPnlBorders.Index = 8
        Me.mntPnlBorders.OwnerDraw = True
        Me.mntPnlBorders.Text = "Panel &Borders"
        '
        'mntDispTitles
        '
        Me.mntDispTitles.Checked = True
        Me.mntDispTitles.Index = 9
        Me.mntDispTitles.OwnerDraw = True
        Me.mntDispTitles.Text = "Display Titles"
        '
        'mntEnblLeftClick
        '
        Me.mntEnblLeftClick.Checked = True
        Me.mntEnblLeftClick.Index = 10
        Me.mntEnblLeftClick.OwnerDraw = True
        Me.mntEnblLeftClick.Text = "&Enable Left Click Box"
        '
        'mntSetYScale
        '
        Me.mntSetYScale.Index = 11
        Me.mntSetYScale.OwnerDraw = True
        Me.mntSetYScale.Text = "Set &Y Scale"
        '
        'mntResetYScale
        '
        Me.mntResetYScale.Index = 12
        Me.mntResetYScale.OwnerDraw = True
        Me.mntResetYScale.Text = "Reset Y Scale"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 13
        Me.MenuItem15.OwnerDraw = True
        Me.MenuItem15.Text = "-"
        '
        'mntCrossHairs
        '
        Me.mntCrossHairs.Index = 14
        Me.mntCrossHairs.OwnerDraw = True
        Me.mntCrossHairs.Text = "Show Crosshairs"
        '
        'pnlChartOptions
        '
        Me.pnlChartOptions.Controls.Add(Me.pnlBasicChartOptions)
        Me.pnlChartOptions.Controls.Add(Me.btnIndHelp)
        Me.pnlChartOptions.Controls.Add(Me.lblIndicators)
        Me.pnlChartOptions.Controls.Add(Me.cboIndicators)
        Me.pnlChartOptions.Controls.Add(Me.cboPriceStyles)
        Me.pnlChartOptions.Controls.Add(Me.txtPriceStyle)
        Me.pnlChartOptions.Location = New System.Drawing.Point(0, 1)
        Me.pnlChartOptions.Name = "pnlChartOptions"
        Me.pnlChartOptions.Size = New System.Drawing.Size(448, 23)
        Me.pnlChartOptions.TabIndex = 0
        '
        'pnlBasicChartOptions
        '
        Me.pnlBasicChartOptions.Controls.Add(Me.ChkVolume)
        Me.pnlBasicChartOptions.Controls.Add(Me.chkPrice)
        Me.pnlBasicChartOptions.Controls.Add(Me.cboVolChartType)
        Me.pnlBasicChartOptions.Controls.Add(Me.cboPriceChartType)
        Me.pnlBasicChartOptions.Location = New System.Drawing.Point(200, 1)
        Me.pnlBasicChartOptions.Name = "pnlBasicChartOptions"
        Me.pnlBasicChartOptions.Size = New System.Drawing.Size(251, 22)
        Me.pnlBasicChartOptions.TabIndex = 1
        '
        'ChkVolume
        '
        Me.ChkVolume.BackColor = System.Drawing.Color.Silver
        Me.ChkVolume.Checked = True
        Me.ChkVolume.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkVolume.Location = New System.Drawing.Point(116, 3)
        Me.ChkVolume.Name = "ChkVolume"
        Me.ChkVolume.Size = New System.Drawing.Size(63, 16)
        Me.ChkVolume.TabIndex = 5
        Me.ChkVolume.Text = "Volume"
        '
        'chkPrice
        '
        Me.chkPrice.BackColor = System.Drawing.Color.Silver
        Me.chkPrice.Checked = True
        Me.chkPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrice.Location = New System.Drawing.Point(0, 3)
        Me.chkPrice.Name = "chkPrice"
        Me.chkPrice.Size = New System.Drawing.Size(50, 17)
        Me.chkPrice.TabIndex = 3
        Me.chkPrice.Text = "Price"
        '
        'cboVolChartType
        '
        Me.cboVolChartType.BackColor = System.Drawing.Color.White
        Me.cboVolChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVolChartType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboVolChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboVolChartType.Items.AddRange(New Object() {"3D Bar", "2D Bar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3D Line", "2D Line", "3D Area", "2D Area", "3D Step", "2D Step"})
        Me.cboVolChartType.Location = New System.Drawing.Point(180, 1)
        Me.cboVolChartType.Name = "cboVolChartType"
        Me.cboVolChartType.Size = New System.Drawing.Size(69, 21)
        Me.cboVolChartType.TabIndex = 6
        '
        'cboPriceChartType
        '
        Me.cboPriceChartType.BackColor = System.Drawing.Color.White
        Me.cboPriceChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceChartType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceChartType.Items.AddRange(New Object() {"3D Bar", "2D Bar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3D Line", "2D Line", "3D Area", "2D Area", "3D Step", "2D Step"})
        Me.cboPriceChartType.Location = New System.Drawing.Point(50, 1)
        Me.cboPriceChartType.Name = "cboPriceChartType"
        Me.cboPriceChartType.Size = New System.Drawing.Size(66, 21)
        Me.cboPriceChartType.TabIndex = 4
        '
        'btnIndHelp
        '
        Me.btnIndHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndHelp.ImageIndex = 15
        Me.btnIndHelp.ImageList = Me.ImgList
        Me.btnIndHelp.Location = New System.Drawing.Point(424, 3)
        Me.btnIndHelp.Name = "btnIndHelp"
        Me.btnIndHelp.Size = New System.Drawing.Size(25, 19)
        Me.btnIndHelp.TabIndex = 2
        '
        'lblIndicators
        '
        Me.lblIndicators.BackColor = System.Drawing.Color.Silver
        Me.lblIndicators.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblIndicators.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndicators.Location = New System.Drawing.Point(200, 3)
        Me.lblIndicators.Multiline = True
        Me.lblIndicators.Name = "lblIndicators"
        Me.lblIndicators.Size = New System.Drawing.Size(70, 17)
        Me.lblIndicators.TabIndex = 1000
        Me.lblIndicators.Text = " Indicators - "
        Me.lblIndicators.WordWrap = False
        '
        'cboIndicators
        '
        Me.cboIndicators.BackColor = System.Drawing.Color.White
        Me.cboIndicators.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIndicators.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndicators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboIndicators.ItemHeight = 13
        Me.cboIndicators.Location = New System.Drawing.Point(270, 2)
        Me.cboIndicators.Name = "cboIndicators"
        Me.cboIndicators.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIndicators.Size = New System.Drawing.Size(155, 21)
        Me.cboIndicators.TabIndex = 1
        '
        'frmChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(808, 294)
        Me.Controls.Add(Me.pnlChartOptions)
        Me.Controls.Add(Me.pnlChart)
        Me.Controls.Add(Me.tbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmChart"
        Me.Text = "Chart"
        Me.pnlChart.ResumeLayout(False)
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChartOptions.ResumeLayout(False)
        Me.pnlBasicChartOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
