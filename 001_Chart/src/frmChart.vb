' Holds the fields of a chart form declared in this part of a partial class. An ActiveX chart
' control (MSChart1) sits inside a panel and is driven by several context menus, a toolbar, combo
' boxes and check boxes, a scroll bar and two timers, all declared WithEvents. Integer color
' arrays, a bitmap, an ArrayList and class-level counters are shared by every method of the class
' that uses them. Win32 declarations let the form lock window redrawing, poll the input queue and
' copy a window's pixels into another device context. Option Strict Off permits late binding and
' implicit narrowing conversions, so calls on the ActiveX objects compile without casts.
Option Strict Off
Option Explicit On 
Imports System.runtime.interopservices

Imports System.Threading
Imports MSDATASRC
Imports GUI

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

#Region "Global Declartions"
    ''' <summary>
    ''' Holds a bitmap for the form's own code. It is Nothing until something in the class assigns
    ''' it, so code that reads it must check for Nothing first.
    ''' </summary>
    Private mPrintBitMap As System.Drawing.Bitmap
    ''' <summary>
    ''' Untyped ArrayList, so its elements come out as Object. With Option Strict Off they convert
    ''' implicitly when used, and a wrong element type fails only at run time.
    ''' </summary>
    Private mTechChartData As System.Collections.ArrayList
    ''' <summary>
    ''' All eight color arrays are declared without bounds. Each one stays Nothing until the class
    ''' allocates it with ReDim or assignment, and indexing it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private CurrentWallColor() As Integer ' Store the Wall Color for Revert to Default
    Private CurrentBackDropColor() As Integer 'Store the Back Drop color for Revert to Default
    Private CurrentPriceColor() As Integer
    Private CurrentVolumeColor() As Integer
    Private CurrentGridsColor() As Integer
    Private CurrentLegendsColor() As Integer
    Private CurrentFootNoteColor() As Integer
    Private currentAxisColor() As Integer

    'for Next Purpose
    Private i As Integer
    ''' <summary>
    ''' These counters live at class level, not inside a method. Their values therefore persist
    ''' between calls and are shared by any method of the class that uses them. Two methods that
    ''' loop on the same field while one calls the other would overwrite each other's counter.
    ''' </summary>
    Private e_val As Double
    Private r As Double
    Private ii As Double
    Private iii As Integer
    ''' <summary>
    ''' Starts as Nothing, as do the other String fields, until the class assigns it.
    ''' </summary>
    Private mstrTitle As String
    ''' <summary>
    ''' In VB.NET the trailing As String applies to both names, so mstrToken and mstrSymbol are both
    ''' String.
    ''' </summary>
    Private mstrToken, mstrSymbol As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Declared with Dim at class level, which in a class means Private. It is not WithEvents, so
    ''' its events can only be wired with AddHandler.
    ''' </summary>
    Dim MyCustomToolTip As CustomToolTip.BalloonToolTip
    ''' <summary>
    ''' Holds a reference to a separate email form, which is Nothing until it is created.
    ''' </summary>
    Private mobjEmail As frmEmail

    ''' <summary>
    ''' Passing a window handle stops that window from redrawing, and passing 0 lets it redraw
    ''' again. Windows allows only one window to be locked at a time, so every lock must be matched
    ''' by an unlock with 0, or the window stays frozen.
    ''' </summary>
    Private Declare Function LockWindowUpdate Lib "User32" (ByVal hWnd As Integer) As Integer
    ''' <summary>
    ''' Returns nonzero when mouse-button or keyboard messages are waiting in the calling thread's
    ''' queue. Long loops can poll it to see whether the user has acted, without pumping messages.
    ''' </summary>
    Private Declare Function GetInputState Lib "user32" () As Int32
    ''' <summary>
    ''' Declare without an access modifier is Public, so this and the next two functions can also be
    ''' called from outside the form. BitBlt copies an nWidth by nHeight block from (xSrc, ySrc) in
    ''' hSrcDC to (x, y) in hDestDC, combining pixels by the raster operation passed in dwRop.
    ''' </summary>
    Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    ''' <summary>
    ''' Returns a device context for the whole window, title bar and borders included, not just the
    ''' client area.
    ''' </summary>
    Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Releases a device context obtained from GetWindowDC. It must be called with the same window
    ''' handle, once per GetWindowDC call, or the context leaks.
    ''' </summary>
    Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    ''' <summary>
    ''' Raster operation for BitBlt that copies source pixels unchanged to the destination.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets handlers in the class bind to these controls with Handles clauses. The
    ''' designer section below creates the controls and assigns these fields.
    ''' </summary>
    Friend WithEvents mntSeriesVal As GUI.cmpMenuItem
    Friend WithEvents MenuItem29 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtMin As GUI.cmpMenuItem
    Friend WithEvents mntCntxtMax As GUI.cmpMenuItem
    Friend WithEvents MenuItem30 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtIndVal As GUI.cmpMenuItem
    Friend WithEvents mntCntxtData As GUI.cmpMenuItem
    Friend WithEvents mntCntxtAllSeriesNm As GUI.cmpMenuItem
    Friend WithEvents mntCntxtDarvasBox As GUI.cmpMenuItem
    Friend WithEvents MenuItem31 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtWideCndles As GUI.cmpMenuItem
    Friend WithEvents mntCntxtCndlstick As GUI.cmpMenuItem
    Friend WithEvents mntCntxtCustInd As GUI.cmpMenuItem
    Friend WithEvents mntCntxtStndBar As GUI.cmpMenuItem
    Friend WithEvents mntCntxtBar As GUI.cmpMenuItem
    Friend WithEvents mntCntxt3D As GUI.cmpMenuItem
    Friend WithEvents mntCntxtCndlWkWdth As GUI.cmpMenuItem
    Friend WithEvents mntCntxtStyles As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSeriesUDClrs As GUI.cmpMenuItem
    Friend WithEvents MenuItem32 As GUI.cmpMenuItem
    Friend WithEvents MenuItem28 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtZoom As GUI.cmpMenuItem
    Friend WithEvents mntCntxtGradientValVw As GUI.cmpMenuItem
    Friend WithEvents mntCntxtGradientBtm As GUI.cmpMenuItem
    Friend WithEvents mntCntxtZoomin As GUI.cmpMenuItem
    Friend WithEvents mntCntxtGradientTop As GUI.cmpMenuItem
    Friend WithEvents mntCntxtZoomOut As GUI.cmpMenuItem
    Friend WithEvents MenuItem33 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtPrnt As GUI.cmpMenuItem
    Friend WithEvents MenuItem27 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSv As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSnglBarClr As GUI.cmpMenuItem
    ''' <summary>
    ''' ActiveX common dialog control. Its methods are late bound under Option Strict Off.
    ''' </summary>
    Friend WithEvents CD1 As AxMSComDlg.AxCommonDialog
    Friend WithEvents mntCntxtSeriesclr As GUI.cmpMenuItem
    Friend WithEvents MenuItem26 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtDwnTckClr As GUI.cmpMenuItem
    ''' <summary>
    ''' Toolbar buttons raise no events of their own. A click surfaces through tbMain's ButtonClick
    ''' event, where handlers tell the buttons apart by the Button argument.
    ''' </summary>
    Friend WithEvents tbLeftMove As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbRightMove As System.Windows.Forms.ToolBarButton
    Friend WithEvents mntUptckColr As GUI.cmpMenuItem
    Friend WithEvents tbView As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbColor As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem25 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtGrodClr As GUI.cmpMenuItem
    Friend WithEvents MenuItem24 As GUI.cmpMenuItem
    Friend WithEvents mntBackClr As GUI.cmpMenuItem
    Friend WithEvents tbPlot As System.Windows.Forms.ToolBarButton
    Friend WithEvents mntCntxtForeclr As GUI.cmpMenuItem
    Friend WithEvents mntCntxtColor As GUI.cmpMenuItem
    Friend WithEvents mntCntxtTxtObj As GUI.cmpMenuItem
    Friend WithEvents mntCntxtBmpSym As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSymObj As GUI.cmpMenuItem
    Friend WithEvents mntCntxtHzLn As GUI.cmpMenuItem
    Friend WithEvents mntSloidRect As GUI.cmpMenuItem
    Friend WithEvents tbData As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem23 As GUI.cmpMenuItem
    Friend WithEvents tbDrawing As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The form has six context menus: this one, MnuTechChartCntxt, MnuChartype, MnuChartEffects,
    ''' MnuTechChrtsData and MnuTechChartView. Each is filled with cmpMenuItem entries from the GUI
    ''' library.
    ''' </summary>
    Friend WithEvents MnuBasicChartCntxt As System.Windows.Forms.ContextMenu
    Friend WithEvents mntCntxtErrChnls As GUI.cmpMenuItem
    Friend WithEvents MnuChartNormal As GUI.cmpMenuItem
    Friend WithEvents MnuChartZoom As GUI.cmpMenuItem
    Friend WithEvents mntCntxtRFReg As GUI.cmpMenuItem
    Friend WithEvents MnuChartZoomin As GUI.cmpMenuItem
    Friend WithEvents MnuZoomOut As GUI.cmpMenuItem
    Friend WithEvents MnuChartPreview As GUI.cmpMenuItem
    Friend WithEvents mntCntxtQuadLns As GUI.cmpMenuItem
    Friend WithEvents MnuChartPrint As GUI.cmpMenuItem
    Friend WithEvents MenuItem3 As GUI.cmpMenuItem
    Friend WithEvents MnuChartData As GUI.cmpMenuItem
    Friend WithEvents mntTrionelvls As GUI.cmpMenuItem
    Friend WithEvents MnuChartShowLegends As GUI.cmpMenuItem
    Friend WithEvents MnuChartMarkers As GUI.cmpMenuItem
    Friend WithEvents mntFibTZ As GUI.cmpMenuItem
    Friend WithEvents MnuChartGrids As GUI.cmpMenuItem
    Friend WithEvents MnuChartBorders As GUI.cmpMenuItem
    Friend WithEvents MnuChartShadow As GUI.cmpMenuItem
    Friend WithEvents mntFibRetrc As GUI.cmpMenuItem
    Friend WithEvents MnuChartMaxDiv As GUI.cmpMenuItem
    Friend WithEvents mntCntxtFibFan As GUI.cmpMenuItem
    Friend WithEvents mntCntxtFibArcs As GUI.cmpMenuItem
    Friend WithEvents mntCntxtGF As GUI.cmpMenuItem
    Friend WithEvents MenuItem1 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSpLns As GUI.cmpMenuItem
    Friend WithEvents MnuChartRotate As GUI.cmpMenuItem
    Friend WithEvents mntCntxtRect As GUI.cmpMenuItem
    Friend WithEvents MnuChartStopRotation As GUI.cmpMenuItem
    Friend WithEvents mntCntxtElipse As GUI.cmpMenuItem
    Friend WithEvents mntCntxtTrndLn As GUI.cmpMenuItem
    Friend WithEvents mntCntxtLnDrw As GUI.cmpMenuItem
    Friend WithEvents MenuItem2 As GUI.cmpMenuItem
    Friend WithEvents MnuChartBgDrop As GUI.cmpMenuItem
    Friend WithEvents MnuChartWallColor As GUI.cmpMenuItem
    Friend WithEvents MenuItem4 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtDrawing As GUI.cmpMenuItem
    Friend WithEvents mntCntxtCrossHrs As GUI.cmpMenuItem
    Friend WithEvents MenuItem22 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtResetYs As GUI.cmpMenuItem
    Friend WithEvents mntCntxtYScale As GUI.cmpMenuItem
    Friend WithEvents mntCntxtLBox As GUI.cmpMenuItem
    Friend WithEvents mntCntxtDispTiles As GUI.cmpMenuItem
    Friend WithEvents mntCntxtPnlBorders As GUI.cmpMenuItem
    Friend WithEvents mntCntxtPnlSep As GUI.cmpMenuItem
    Friend WithEvents mntCntxtXlbls As GUI.cmpMenuItem
    Friend WithEvents mntCntxtRM As GUI.cmpMenuItem
    Friend WithEvents mntCntxtRDS As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSD As GUI.cmpMenuItem
    Friend WithEvents MenuItem21 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtYG As GUI.cmpMenuItem
    Friend WithEvents mntCntxtXG As GUI.cmpMenuItem
    Friend WithEvents mntVw3 As GUI.cmpMenuItem
    Friend WithEvents MenuItem20 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtAL As GUI.cmpMenuItem
    Friend WithEvents mntCntxtAR As GUI.cmpMenuItem
    Friend WithEvents mntView2 As GUI.cmpMenuItem
    Friend WithEvents mntCntxtLinera As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSemiLog As GUI.cmpMenuItem
    Friend WithEvents mntV1 As GUI.cmpMenuItem
    Friend WithEvents mntTechCntxtVw As GUI.cmpMenuItem
    ''' <summary>
    ''' Context menu whose items are the mntCntxt and mntTechCntxtVw entries declared above it.
    ''' </summary>
    Friend WithEvents MnuTechChartCntxt As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' ActiveX chart control that all the chart menus and toolbar buttons act on. Its properties
    ''' and methods go through the COM interop wrapper.
    ''' </summary>
    Friend WithEvents MSChart1 As AxMSChart20Lib.AxMSChart
    ''' <summary>
    ''' Container panel for the chart control.
    ''' </summary>
    Friend WithEvents pnlChart As System.Windows.Forms.Panel

    Friend WithEvents tbZoomOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbZoomIn As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' TextBox rather than Label, so the control can take focus and accept typed text unless it is
    ''' made read-only.
    ''' </summary>
    Friend WithEvents txtPriceStyle As System.Windows.Forms.TextBox
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents MnuChartSave As GUI.cmpMenuItem
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem6 As GUI.cmpMenuItem
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MntChartType As GUI.cmpMenuItem
    ''' <summary>
    ''' Combo boxes from the GUI library, one for the price series type and one for the volume
    ''' series type. They pair with the chkPrice and ChkVolume check boxes below.
    ''' </summary>
    Friend WithEvents cboPriceChartType As GUI.cmpCombobox
    Friend WithEvents cboVolChartType As GUI.cmpCombobox
    Friend WithEvents chkPrice As System.Windows.Forms.CheckBox
    Friend WithEvents ChkVolume As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBasicChartOptions As System.Windows.Forms.Panel
    Friend WithEvents MnuChart2DBar As GUI.cmpMenuItem
    Friend WithEvents MnuChart3DBar As GUI.cmpMenuItem
    Friend WithEvents MenuItem5 As GUI.cmpMenuItem
    Friend WithEvents lblIndicators As System.Windows.Forms.TextBox
    Friend WithEvents MnuChart2DLine As GUI.cmpMenuItem
    Friend WithEvents MnuChart3DLine As GUI.cmpMenuItem
    Friend WithEvents MenuItem7 As GUI.cmpMenuItem
    Friend WithEvents MnuChart2DArea As GUI.cmpMenuItem
    Friend WithEvents MnuChart3DArea As GUI.cmpMenuItem
    Friend WithEvents MenuItem8 As GUI.cmpMenuItem
    Friend WithEvents MnuChart2DStep As GUI.cmpMenuItem
    Friend WithEvents MnuChart3DStep As GUI.cmpMenuItem
    Friend WithEvents MenuItem9 As GUI.cmpMenuItem
    Friend WithEvents MnuChart2DCombo As GUI.cmpMenuItem
    Friend WithEvents MnuChart3DCombo As GUI.cmpMenuItem
    Friend WithEvents MenuItem11 As GUI.cmpMenuItem
    Friend WithEvents btnIndHelp As System.Windows.Forms.Button
    Friend WithEvents mnuChartCombine As GUI.cmpMenuItem
    ''' <summary>
    ''' Horizontal scroll bar. Its Value always stays between Minimum and Maximum minus LargeChange
    ''' plus one when the user moves it.
    ''' </summary>
    Friend WithEvents HScroll1 As System.Windows.Forms.HScrollBar
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread. Handlers can therefore touch the chart and
    ''' the other controls directly, but a long handler will block the form.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Context menu listing chart types through the Mnu2d and Mnu3d items declared after it. The
    ''' MnuSpacer items separate the groups.
    ''' </summary>
    Friend WithEvents MnuChartype As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu2dBar As GUI.cmpMenuItem

    Friend WithEvents Mnu3dBar As GUI.cmpMenuItem
    Friend WithEvents MnuSpacer1 As GUI.cmpMenuItem
    Friend WithEvents Mnu2dLine As GUI.cmpMenuItem
    Friend WithEvents Mnu3dLine As GUI.cmpMenuItem
    Friend WithEvents MnuSpacer2 As GUI.cmpMenuItem
    Friend WithEvents Mnu2dArea As GUI.cmpMenuItem
    Friend WithEvents pnlChartOptions As System.Windows.Forms.Panel
    Friend WithEvents Mnu3dArea As GUI.cmpMenuItem
    Friend WithEvents MnuSpacer3 As GUI.cmpMenuItem
    Friend WithEvents Mnu2dStep As GUI.cmpMenuItem
    Friend WithEvents Mnu3dStep As GUI.cmpMenuItem
    Friend WithEvents MnuSpacer4 As GUI.cmpMenuItem
    Friend WithEvents Mnu2dCombo As GUI.cmpMenuItem
    ''' <summary>
    ''' Standard ToolTip component, separate from the balloon tooltip field in the declarations
    ''' region.
    ''' </summary>
    Friend WithEvents MyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblDataValues As System.Windows.Forms.Label
    Friend WithEvents mntCrossHairs As GUI.cmpMenuItem
    Friend WithEvents MenuItem15 As GUI.cmpMenuItem
    Friend WithEvents mntResetYScale As GUI.cmpMenuItem
    Friend WithEvents mntDrawSymbolObj As GUI.cmpMenuItem
    Friend WithEvents mntCntxtSetseriesVal As GUI.cmpMenuItem
    Friend WithEvents mntDrawBMPSymbols As GUI.cmpMenuItem
    Friend WithEvents mntDrawTxtObj As GUI.cmpMenuItem
    ''' <summary>
    ''' Context menu for the grid, border and shadow options that follow it.
    ''' </summary>
    Friend WithEvents MnuChartEffects As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuBgChartGrid As GUI.cmpMenuItem
    Friend WithEvents MnuBgChartBorders As GUI.cmpMenuItem
    Friend WithEvents MnuBgChartShadow As GUI.cmpMenuItem
    Friend WithEvents mntStylesCandlWidth As GUI.cmpMenuItem
    Friend WithEvents mntStyles3D As GUI.cmpMenuItem
    Friend WithEvents mntStylesBar As GUI.cmpMenuItem
    Friend WithEvents mntSetYScale As GUI.cmpMenuItem
    Friend WithEvents mntBarStnd As GUI.cmpMenuItem
    Friend WithEvents mntBarCndlStick As GUI.cmpMenuItem
    Friend WithEvents mntStylesWdCnadles As GUI.cmpMenuItem
    Friend WithEvents mntStylesDarvasBoxes As GUI.cmpMenuItem
    ''' <summary>
    ''' Context menu holding the mntData entries and the left-click and custom indicator items.
    ''' </summary>
    Friend WithEvents MnuTechChrtsData As System.Windows.Forms.ContextMenu
    Friend WithEvents mntDataMax As GUI.cmpMenuItem
    Friend WithEvents mntDataMin As GUI.cmpMenuItem
    Friend WithEvents MenuItem17 As GUI.cmpMenuItem
    Friend WithEvents mntDataSeriesVal As GUI.cmpMenuItem
    Friend WithEvents mntDataSetseriesVal As GUI.cmpMenuItem
    Friend WithEvents MenuItem18 As GUI.cmpMenuItem
    Friend WithEvents mntIndVal As GUI.cmpMenuItem
    Friend WithEvents mntEnblLeftClick As GUI.cmpMenuItem
    Friend WithEvents mntDataSeriesNm As GUI.cmpMenuItem
    Friend WithEvents MenuItem19 As GUI.cmpMenuItem
    Friend WithEvents MnuDataCustInd As GUI.cmpMenuItem
    ''' <summary>
    ''' Context menu for scale type, scale alignment, grids, titles and panel options.
    ''' </summary>
    Friend WithEvents MnuTechChartView As System.Windows.Forms.ContextMenu
    Friend WithEvents mntViewScaleType As GUI.cmpMenuItem
    Friend WithEvents mntViewSemiLog As GUI.cmpMenuItem
    Friend WithEvents mntViewLinear As GUI.cmpMenuItem
    Friend WithEvents mntViewScaleAlignment As GUI.cmpMenuItem
    Friend WithEvents mntAlignRight As GUI.cmpMenuItem
    Friend WithEvents mntAlignLeft As GUI.cmpMenuItem
    Friend WithEvents mntViewGrids As GUI.cmpMenuItem
    Friend WithEvents mntXGrid As GUI.cmpMenuItem
    Friend WithEvents mntDispTitles As GUI.cmpMenuItem
    Friend WithEvents mntYGrid As GUI.cmpMenuItem
    Friend WithEvents mntScaleDecimal As GUI.cmpMenuItem
    Friend WithEvents mntRightDrwSpace As GUI.cmpMenuItem
    Friend WithEvents mntRealtimeMOde As GUI.cmpMenuItem
    Friend WithEvents mntRecXLables As GUI.cmpMenuItem
    Friend WithEvents mntPnlSep As GUI.cmpMenuItem
    Friend WithEvents mntPnlBorders As GUI.cmpMenuItem
    ''' <summary>
    ''' Container the designer adds components to, so that disposing the form also disposes them. It
    ''' is Nothing if no component was added.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

End Class
