' Startup and docking for the main MDI window. The Load handler reads app.config keys into globals
' and shared GUI styling, shows a splash, and records then hides menus. It checks the connection
' parameters, opens the connection dialog once if they are incomplete, and ends the process if
' they are still incomplete. It then shows the login dialog modally and starts the trade ticker.
' The docking methods share the field mdockmanger. ShowDockableMsgPnl builds a manager with the
' Message Board docked at the bottom, and ShowFloatingIndicesPnl removes it, rebuilds it or adds a
' floating Indices Board, depending on the broadcast and floating flags. ContentHiding and
' OnContextMenu, attached to every new manager, veto most hides and every context menu.
#Region " Imports "

Imports Orders.frmOrder
Imports Portfolio.clsPortfolioController
Imports Contract
Imports Delivery.frmDelivery
Imports Downloads.clsPriceDownloads
Imports Downloads.clsMWDownload
Imports MyToolTip
Imports InetConnection
Imports DefaultSettings.clsSQLite
Imports ReadConfiguration.clsConfigDataBase
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports vb6 = VB6
Imports GUI.cmpTabControlItem
Imports Utilities.LocalDBUtilitySQL
Imports System.Configuration.ConfigurationSettings
Imports Security.clsBOCodeController
Imports GetDataForStocks.clsGetDataForStocks
Imports InheritedList.DNLstInherited
Imports DownloadsTradeInfo.DNLstInfo
Imports Constants.dtConstants
Imports RecordSplitter.clsRecordSplit
Imports Utilities.UtilitiesHelper
Imports GUI.cmpPanel
Imports GUI.cmpForm
Imports TradeInfo.Information
Imports KeyMaps
Imports System.Threading
Imports Trades
Imports ExportData
Imports GUI.cmpMessageBox
Imports ErrorLogger
Imports MultiLegMW
Imports NewsMessage
Imports TradeTicker
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports System.Diagnostics
Imports Downloads
Imports System.Net.Dns
Imports GUI.cmpButton
Imports GUI.cmpTabControl
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking
Imports System.IO
Imports System.ComponentModel
Imports Crownwood.Magic.Menus
Imports Microsoft.Win32
Imports GUI

#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Menu"

    ''' <summary>
    ''' Exposes the dynamic menu object that HideMenus drives when dynamic menus are enabled.
    ''' </summary>
    Public ReadOnly Property DynamicMenu() As MenuDataAccess
        Get
            Return mobjDynamicMenu
        End Get
    End Property
    ''' <summary>
    ''' With dynamic menus off, every listed top-level menu is hidden. Otherwise the fixed indices 3
    ''' to 7 are handed to SetMenuVisibility, so the result depends on the menu order that object
    ''' holds.
    ''' </summary>
    Private Sub HideMenus()

        If mblnDynamicmenu = False Then
            ' hides menus when ndm = fasle
            mnuView.Visible = False
            mntAdmin.Visible = False
            mntEmployee.Visible = False
            mntTools.Visible = False
            mnuWindows.Visible = False
            mnuHelp.Visible = False
            mnuFile.Visible = False
            mnuMinimize.Visible = False
            mnuUseFullLinks.Visible = False
        Else
            'shows only view menu with the menu added items from the dbase
            Dim ShowMenus() As Integer = {3, 4, 5, 6, 7}
            mobjDynamicMenu.SetMenuVisibility(ShowMenus)
        End If

    End Sub
    ''' <summary>
    ''' Hides the add and delete script and contract items. Any exception only reaches the debug
    ''' output, so the caller is never interrupted.
    ''' </summary>
    Private Sub HideMenusWhenMultiLeg()
        Try
            mntAddScript.Visible = False
            mntAddContract.Visible = False
            mntAddNCDEXContract.Visible = False
            mntAddNMCEContract.Visible = False
            mntAddMCXContract.Visible = False
            mntAddGBOTContracts.Visible = False
            mntdeleteScript.Visible = False
        Catch ex As Exception
            Debug.WriteLine("Error in fetching NewMarketWatch from config file.")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Each of the four gradient colours is read in its own Try. A missing or non-integer key, or a
    ''' component outside 0 to 255 (which makes FromArgb throw), leaves only that one global
    ''' unchanged and lets the others load. For example, R=255, G=128, B=0 gives an opaque orange,
    ''' because FromArgb with three arguments uses alpha 255.
    ''' </summary>
    Private Sub ReadCustomizedColorsFromConfigFile()
        'Reading Customized gradient colors
        Dim objAR As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Try
            Dim intReadGradColor1R As Integer = 0
            Dim intReadGradColor1G As Integer = 0
            Dim intReadGradColor1B As Integer = 0
            intReadGradColor1R = objAR.GetValue("TabSelectedColorGrad1R", GetType(System.Int32))
            intReadGradColor1G = objAR.GetValue("TabSelectedColorGrad1G", GetType(System.Int32))
            intReadGradColor1B = objAR.GetValue("TabSelectedColorGrad1B", GetType(System.Int32))
            gobjTabSelectedColorGrad1 = System.Drawing.Color.FromArgb(intReadGradColor1R, intReadGradColor1G, intReadGradColor1B)
        Catch ex As Exception
            Debug.WriteLine("Error in ReadCustomizedColorsFromConfigFile while reading  TabSelectedColorGrad1  ." + ex.Message)
        End Try

        Try
            Dim intReadGradColor2R As Integer = 0
            Dim intReadGradColor2G As Integer = 0
            Dim intReadGradColor2B As Integer = 0
            intReadGradColor2R = objAR.GetValue("TabSelectedColorGrad2R", GetType(System.Int32))
            intReadGradColor2G = objAR.GetValue("TabSelectedColorGrad2G", GetType(System.Int32))
            intReadGradColor2B = objAR.GetValue("TabSelectedColorGrad2B", GetType(System.Int32))
            gobjTabSelectedColorGrad2 = System.Drawing.Color.FromArgb(intReadGradColor2R, intReadGradColor2G, intReadGradColor2B)

        Catch ex As Exception
            Debug.WriteLine("Error in ReadCustomizedColorsFromConfigFile while reading  TabSelectedColorGrad2  ." + ex.Message)
        End Try

        Try
            Dim intReadGradColor1R As Integer = 0
            Dim intReadGradColor1G As Integer = 0
            Dim intReadGradColor1B As Integer = 0
            intReadGradColor1R = objAR.GetValue("TabDeSelectedColorGrad1R", GetType(System.Int32))
            intReadGradColor1G = objAR.GetValue("TabDeSelectedColorGrad1G", GetType(System.Int32))
            intReadGradColor1B = objAR.GetValue("TabDeSelectedColorGrad1B", GetType(System.Int32))
            gobjTabDeSelectedColorGrad1 = System.Drawing.Color.FromArgb(intReadGradColor1R, intReadGradColor1G, intReadGradColor1B)
        Catch ex As Exception
            Debug.WriteLine("Error in ReadCustomizedColorsFromConfigFile while reading  TabDeSelectedColorGrad1  ." + ex.Message)
        End Try

        Try
            Dim intReadGradColor2R As Integer = 0
            Dim intReadGradColor2G As Integer = 0
            Dim intReadGradColor2B As Integer = 0
            intReadGradColor2R = objAR.GetValue("TabDeSelectedColorGrad2R", GetType(System.Int32))
            intReadGradColor2G = objAR.GetValue("TabDeSelectedColorGrad2G", GetType(System.Int32))
            intReadGradColor2B = objAR.GetValue("TabDeSelectedColorGrad2B", GetType(System.Int32))
            gobjTabDeSelectedColorGrad2 = System.Drawing.Color.FromArgb(intReadGradColor2R, intReadGradColor2G, intReadGradColor2B)
        Catch ex As Exception
            Debug.WriteLine("Error in ReadCustomizedColorsFromConfigFile while reading  TabDeSelectedColorGrad2  ." + ex.Message)
        Finally
            If objAR IsNot Nothing Then
                objAR = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Records the index of every Admin sub-item that is invisible when the form loads. It is
    ''' called before HideMenus so that the designer's visibility is captured before any runtime
    ''' changes.
    ''' </summary>
    Private Sub StoreAdminMenuNamesHiddenFromDesigner()
        For Each objMnu As MenuItem In mntAdmin.MenuItems
            If objMnu.Visible = False Then
                mobjHiddenAdminMenus.Add(objMnu.Index)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads configuration, validates the connection, logs in and starts the ticker. The order
    ''' matters: colours must be pushed to the GUI classes before dependent controls are used, the
    ''' connection must be valid before login, and the ticker starts only after login.
    ''' </summary>
    Private Sub frmMDI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAR As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Dim strGeneralMessage As String
        Dim bytGeneralMessageBroadCast As Boolean

        ' A single Try covers all these keys, so the first missing or badly typed key skips every
        ' later assignment in the block. For example, if ShowOrderSent is absent, the local
        ' database user name and password are never copied into LocalDBUtilitySQL.
        Try
            strGeneralMessage = objAR.GetValue("GeneralMessage", GetType(System.String))
            bytGeneralMessageBroadCast = objAR.GetValue("ShowTitleBar", GetType(System.Boolean))
            If strGeneralMessage Is Nothing Then strGeneralMessage = ""
            sbpGeneral.Text = strGeneralMessage
            gblnShowOrderSent = objAR.GetValue("ShowOrderSent", GetType(System.Boolean))
            gblnUseConsizedMWMsg = objAR.GetValue("UseConsizedMWMsg", GetType(System.Boolean))
            mlngTimeOutForHTTP = objAR.GetValue("HTTPBroadcastTimeOut", GetType(System.Int64))
            gblnIS_USE = objAR.GetValue("IS_USE", GetType(System.Boolean))
            frmFormulaBuilder.mblnIS_Use = gblnIS_USE
            mintBroadCastClosedCount = objAR.GetValue("MaxBroadcastConnectAttempts", GetType(System.Int32))
            gMaxMessagesCount = objAR.GetValue("MessageThreasholdValue", GetType(System.Int32))
            mstrDisplayVersionNumber = objAR.GetValue("Version_No", GetType(System.String))
            gblnSendOrderOverInteractiveIP = objAR.GetValue("OrderOverInteractiveIP", GetType(System.Boolean))
            gstrLDB_UserName = CStr(objAR.GetValue("LDB_USERNAME", GetType(System.String)))
            gstrLDB_Password = CStr(objAR.GetValue("LDB_PASSWORD", GetType(System.String)))
            Utilities.LocalDBUtilitySQL.DataBaseUserName = gstrLDB_UserName
            Utilities.LocalDBUtilitySQL.DataBasePassword = gstrLDB_Password
        Catch ex As Exception
            Debug.WriteLine("Error in fetching GeneralMessage from config file.")
        End Try

        ' The ShowTitleBar value, held in bytGeneralMessageBroadCast, picks the border. It stays
        ' False if the read above failed, which gives a borderless window.
        If bytGeneralMessageBroadCast Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = True
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If

        ' Limiting the maximized bounds to the working area keeps the maximized window off the
        ' taskbar.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
        Me.WindowState = FormWindowState.Maximized  ' Maximize
        Me.TabMenu.Visible = False

        Dim objfrmSplash As New frmSplash
        objfrmSplash.TopMost = True
        objfrmSplash.Show()

        ' Pumps pending messages only when input is waiting, so the splash can paint during the
        ' long load without forcing a DoEvents every time.
        If GetInputState() Then Application.DoEvents()

        StoreAdminMenuNamesHiddenFromDesigner()
        HideMenus()

        gblnMDIChild = True
        ' A named mutex is system-wide, so any process that opens "Clear Cache Mutex" shares it.
        ' False means this thread does not own it on creation.
        mobjClearCacheMutex = New Mutex(False, "Clear Cache Mutex")

        Try
            mntDownloadServerMW.Visible = False
            ' The download-server menu is hidden by default and shown only when LoadMWFromLocalDb
            ' reads True. A read failure leaves it hidden.
            If CBool(objAR.GetValue("LoadMWFromLocalDb", GetType(Boolean))) Then
                mntDownloadServerMW.Visible = True
            Else
                mntDownloadServerMW.Visible = False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in fetching GeneralMessage from config file.")
        End Try

        Try

            If CBool(objAR.GetValue("SingleOrderEntry", GetType(System.Boolean))) Then
                gblnSingleOrderEntry = True

            Else
                gblnSingleOrderEntry = False
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in fetching SingleOrderEntry from config file.")
        End Try

        Try

            ' The OESegment string is passed unparsed to the shared SEGMENTVALUES property of
            ' BuySellControl. A failed read leaves that property untouched.
            Dim strOPSegment As String = CStr(objAR.GetValue("OESegment", GetType(System.String)))
            OrderEntry.BuySellControl.SEGMENTVALUES = strOPSegment


        Catch ex As Exception
            Debug.WriteLine("Error in fetching segment(Order Product Key) values  from config file.")
        End Try


        Try
            ' LoadMWFromLocalDb is read a second time here. On failure gblnMarketWatchLocal keeps
            ' its earlier value instead of being forced to False.
            If CBool(objAR.GetValue("LoadMWFromLocalDb", GetType(Boolean))) Then
                gblnMarketWatchLocal = True
            Else
                gblnMarketWatchLocal = False
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in fetching LoadMWFromLocalDb from config file.")
        End Try

        Try
            If CBool(objAR.GetValue("Profiles", GetType(Boolean))) Then
                gblnProfiles = True
            Else
                gblnProfiles = False
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in fetching Profiles from config file.")
        End Try
        If objAR IsNot Nothing Then
            objAR = Nothing
        End If

        ' When DEFAULT_WINDOWS is set, the window is forced sizable and maximized, which overrides
        ' the border chosen from ShowTitleBar. Both branches apply the menu's user-defined
        ' colours.
        If DEFAULT_WINDOWS Then
            Me.WindowState = FormWindowState.Maximized
            Me.FormBorderStyle = FormBorderStyle.Sizable
            mnuMenu.SetUserDefinedColor()
        Else
            mnuMenu.SetUserDefinedColor()
        End If

        Try
            ' The icon comes from the startup folder. A missing or invalid file is only traced and
            ' the default icon stays.
            Me.Icon = New Icon(Application.StartupPath + "\MyApp.ico")
        Catch exp As Exception
            Trace.WriteLine("Exception in Icon Setting " + exp.Message)
        End Try
        ' Decides the background image size.
        Dim blnscreentypeA As Boolean = (Screen.PrimaryScreen.Bounds.Width = 800)
        Dim blnscreenTypeB As Boolean = (Screen.PrimaryScreen.Bounds.Height = 600)

        Dim strImageUrl As String = ""

        ' Only exact primary-screen resolutions pick a logo. Any other size, such as 1366x768,
        ' leaves strImageUrl empty, and no background image is set.
        If (blnscreentypeA And blnscreenTypeB) Then
            strImageUrl = "logo_800.gif"
        ElseIf (Screen.PrimaryScreen.Bounds.Width = 1024 And Screen.PrimaryScreen.Bounds.Height = 768) Then
            strImageUrl = "logo_1024.gif"
        ElseIf (Screen.PrimaryScreen.Bounds.Width = 1280 And Screen.PrimaryScreen.Bounds.Height = 1024) Then
            strImageUrl = "logo_1280.gif"
        ElseIf (Screen.PrimaryScreen.Bounds.Width = 1280 And Screen.PrimaryScreen.Bounds.Height = 800) Then
            strImageUrl = "logo_1280_800.gif"
        End If

        If StrComp(strImageUrl, "") <> 0 Then
            Try
                ' The logo is scaled to the client width and to the client height minus 100. For
                ' example, a 1280x1000 display rectangle gives a 1280x900 image. Any load or
                ' scaling error is swallowed.
                Me.BackgroundImage = New Bitmap(CType(New Bitmap(IO.Path.Combine(Application.StartupPath(), strImageUrl)), Image), Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - 100)


            Catch ex As Exception

            End Try
        End If

        If GetInputState() Then Application.DoEvents()
        Dim co As Control
        Dim mdi As MdiClient
        ' The MDI client area is a child control of the form, so its background colour is set by
        ' finding it among the form's controls.
        For Each co In Controls
            Try
                If co.GetType() Is GetType(MdiClient) Then
                    mdi = CType(co, MdiClient)
                    mdi.BackColor = Color.White
                End If
            Catch iex As InvalidCastException
            End Try
        Next
        Trace.AutoFlush = True
        Trace.WriteLine("******************************************************************************")

        Trace.WriteLine("MDI Load = " & Now())
        gfrmMDIMain = Me

        gblnMDIClosing = False
        Dim blnSettingsProceed As String

        blnSettingsProceed = True ' Load Settings.
        ' Code to find out whether the connection string specified in the config file is Correct.


        gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        ReadSettingsInGlobalVars()

        ' SERVER counts as missing when it is Nothing or only whitespace.
        If gobjUtilityConnParameters.SERVER Is Nothing Then
            blnSettingsProceed = False
        ElseIf gobjUtilityConnParameters.SERVER.Trim().Length = 0 Then
            blnSettingsProceed = False
        Else
            blnSettingsProceed = True
        End If


        ' These three readers run in sequence before the colours are read, since the colour flags
        ' used below must already be loaded.
        getCurrSettingsFile()
        ReadPortsInGlobalVar()
        GetGlobalSettings()

        'Reading Customized  colors it should before intitialisation of GUI controls for color settings
        ReadCustomizedColorsFromConfigFile() ' sets color

        ' Customize Colors Now 
        Dim strMsg As String
        ' The tab control and button classes take these colours through shared properties, so
        ' every instance created afterwards uses the same gradients.
        GUI.cmpTabControl.ShowTabControlBackColor = gblnShowTabBackColor
        GUI.cmpTabControl.SelectedBackColorGradient1 = gobjTabSelectedColorGrad1
        GUI.cmpTabControl.SelectedBackColorGradient2 = gobjTabSelectedColorGrad2
        GUI.cmpTabControl.DeSelectedBackColorGradient1 = gobjTabDeSelectedColorGrad1
        GUI.cmpTabControl.DeSelectedBackColorGradient2 = gobjTabDeSelectedColorGrad2

        GUI.cmpButton.ShowBackCustomizedColor = gblnShowButtonBackColor
        GUI.cmpButton.SelectedBackColorGradient1 = gobjTabSelectedColorGrad1
        GUI.cmpButton.SelectedBackColorGradient2 = gobjTabSelectedColorGrad2
        GUI.cmpButton.DeSelectedBackColorGradient1 = gobjTabDeSelectedColorGrad1
        GUI.cmpButton.DeSelectedBackColorGradient2 = gobjTabDeSelectedColorGrad2

        GUI.cmpForm.ShowFormBackColor = gblnShowFormBackColor


        ' A non-empty message from AllConnectionValuesAvaiable means some connection value is
        ' missing. Together with the SERVER check, it decides whether the user must fix the
        ' settings.
        strMsg = AllConnectionValuesAvaiable()

        ' The splash is closed first so the modal connection dialog is not hidden behind a TopMost
        ' window.
        If strMsg.Length <> 0 Or blnSettingsProceed = False Then
            objfrmSplash.Close()
            objfrmSplash = Nothing
            Dim frmConn As New frmSetConnection
            frmConn.ShowDialog()
        End If

        ' The same checks are repeated after the dialog. If anything is still missing, the user is
        ' told and End terminates the whole process immediately.
        If gobjUtilityConnParameters.SERVER Is Nothing Then
            blnSettingsProceed = False
        ElseIf gobjUtilityConnParameters.SERVER.Trim().Length = 0 Then
            blnSettingsProceed = False
        Else
            blnSettingsProceed = True
        End If


        strMsg = AllConnectionValuesAvaiable()
        If strMsg.Length <> 0 Or blnSettingsProceed = False Then
            MessageBox.Show("Not all parameters specified. Please specify all parameters and try again", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If
        ' The maximum order, trade and sequence ids restart at zero for each session.
        glngMaxOEId = 0
        glngMaxTRId = 0
        glngMAXMPSequenceId = 0
        glngMAXUDSequenceId = 0

        ' The message list is capped at the MessageThreasholdValue read above. If that read
        ' failed, gMaxMessagesCount keeps its earlier value.
        lbxMsgAll.MaxLineCount = gMaxMessagesCount
        Dim objfrmLogin As New frmLogin
        objfrmLogin.MaximizeBox = False
        objfrmLogin.MinimizeBox = False
        objfrmLogin.ControlBox = False


        ' The splash may already have been closed before the connection dialog. This closes it
        ' only if it is still open, before login appears.
        If objfrmSplash IsNot Nothing Then
            objfrmSplash.Close()
            objfrmSplash = Nothing
        End If

        ' Login is modal and owned by this form. gblnMDIClosing was set to False earlier, and the
        ' data-access and ticker setup runs only if it is still False after the dialog returns.
        objfrmLogin.ShowDialog(Me)
        If gblnMDIClosing = False Then
            ' Initializing 
            gobjGetDataForStocks.ConnectionParameters = gobjUtilityConnParameters
            mobjTradeTickerController = New TradeTickerController(sbarTradeTicker)
            InitialiseTicker()
        End If
        ' The market-watch popup size is derived from the form size. For example, a 1200x1000 form
        ' gives a 1000x400 popup.
        mpopupwidth_mw = Me.Width / 1.2
        mpopupheight_mw = Me.Height / 2.5

        ' Set last, so anything that checks this flag sees True only after the whole load sequence
        ' has run.
        mblnCompletelyLoaded = True
    End Sub
#Region "Docking menu"


    Public Sub ShowFloatingIndicesPnl()
        ' This Function is responsible for the Positioning of the IndicesBoard Panel in the TopClent area 
        Try

            ' Single-line broadcast mode takes down the docked Message Board and uses lblBroadcast
            ' instead. Otherwise the manager is discarded and the message panel is rebuilt, unless
            ' mblnMsgPnfrmload is True.
            If gblnShowSingleLineBroadCast = True Then
                'if the Single lineBroadcast is true dispose if the MsgBoard docablePnl from the Panal
                'and assign the lblbroadcast visibility true
                If mdockmanger IsNot Nothing Then
                    ' The auto-hide panel is disposed before the content is removed, so no hidden
                    ' tab for the Message Board stays behind.
                    If mdockmanger.Contents.Item("Message Board") IsNot Nothing Then
                        Dim objContent As Content
                        objContent = mdockmanger.Contents.Item("Message Board")
                        If objContent.AutoHidePanel IsNot Nothing Then
                            objContent.AutoHidePanel.Dispose()
                        End If
                        mdockmanger.Contents.Remove(objContent)
                        pnlMsg.Visible = False
                        objContent = Nothing
                        ' unvisible the Msgboad Pnl
                    End If
                End If
                lblBroadcast.Visible = True       ' Make the LBl Visibel True
            Else
                lblBroadcast.Visible = False        ' Making the LBl BroadCast False when singleBroadcast msgnot true
                pnlMsg.Visible = True

                'Make the MSGboard Pnl Visible True
                If mdockmanger IsNot Nothing Then
                    ' The rebuild runs only when mblnMsgPnfrmload is False. The method resets that
                    ' flag at its end, so each later call rebuilds again.
                    If mblnMsgPnfrmload = False Then
                        If mdockmanger.Contents.Item("Indices Board") IsNot Nothing Then
                            Dim objContent1 As Content
                            objContent1 = mdockmanger.Contents.Item("Indices Board")
                            mdockmanger.Contents.Remove(objContent1)
                        End If

                        ' Clearing and dropping the old manager means ShowDockableMsgPnl below
                        ' builds a fresh one with its own handlers.
                        mdockmanger.Contents.Clear()
                        mdockmanger = Nothing
                        pnlMsg.Visible = True
                        Splitterpnlmsg.Visible = True
                        ' if the docking manager is not enabled so add the Indices Panel in the MSG Panel at runtime
                        Tabmsgboard.Dock = DockStyle.None
                        Tabmsgboard.Size = New System.Drawing.Size(736, 69)
                        Tabmsgboard.Location = New System.Drawing.Point(0, 0)
                        Tabmsgboard.Dock = DockStyle.Fill
                        pnlindices.Location = New System.Drawing.Point(744, 0)
                        pnlindices.Dock = DockStyle.Right
                        ' The controls are added in this order (tab, then splitter, then indices)
                        ' so that docking lays out the right-docked indices panel and splitter
                        ' before the filled tab.
                        pnlMsg.Controls.Clear()
                        pnlMsg.Controls.Add(Tabmsgboard)
                        pnlMsg.Controls.Add(Splitterpnlmsg)
                        pnlMsg.Controls.Add(pnlindices)
                        pnlindices.Visible = True
                        Me.ShowDockableMsgPnl()
                        pnlMsg.Visible = True
                    End If
                End If
            End If
            '' making Indices Board Panle to Floting Panle
            If gblnFloatingIndices = True And gblnIsFloatingIndicesVisible = True Then
                ' The floating board is added only when the manager does not hold exactly two
                ' contents and has no Indices Board yet. This prevents a second copy when the
                ' Message Board and Indices Board are already present.
                If mdockmanger.Contents.Count <> 2 Then
                    If mdockmanger.Contents.Item("Indices Board") Is Nothing Then
                        Dim FlotingIndicesboard As Content
                        FlotingIndicesboard = mdockmanger.Contents.Add(pnlindices, "Indices Board")
                        Dim h As Hashtable
                        Dim ab As WindowLocationAndSize

                        ' The saved position for this user is looked up under the key
                        ' INDICESBOARD. If there is none, the board floats at 250x90 against the
                        ' right edge. For example, a form 1280 wide puts it at x = 1030, one pixel
                        ' below the form's top.
                        h = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                        If h IsNot Nothing AndAlso h.ContainsKey("INDICESBOARD") Then
                            ab = CType(h.Item("INDICESBOARD"), WindowLocationAndSize)
                            FlotingIndicesboard.FloatingSize = ab.Size
                            FlotingIndicesboard.DisplayLocation = ab.Location
                            ab = Nothing
                            h.Clear()
                        Else
                            FlotingIndicesboard.FloatingSize = New Drawing.Size(250, 90)
                            FlotingIndicesboard.DisplaySize = New Drawing.Size(1024, 120)
                            FlotingIndicesboard.DisplayLocation = New System.Drawing.Point(Me.Width - 250, Me.Top + 1)
                        End If
                        FlotingIndicesboard.CloseButton = False
                        FlotingIndicesboard.Title = "Indices Board"
                        FlotingIndicesboard.HideButton = False
                        ' The board is added in the floating state, so the splitter that separated
                        ' it inside the message panel is hidden.
                        mdockmanger.AddContentWithState(FlotingIndicesboard, State.Floating)
                        Splitterpnlmsg.Visible = False
                        FlotingIndicesboard = Nothing
                    End If
                End If


            End If
            ' there is no IndicesPnl Visibily True
            If mdockmanger IsNot Nothing Then
                ' All contents are shown unless single-line broadcast is on without floating
                ' indices. In that case the manager's contents are cleared.
                If gblnShowSingleLineBroadCast = False Or gblnFloatingIndices = True Then
                    mdockmanger.ShowAllContents()
                Else
                    If mdockmanger IsNot Nothing Then
                        mdockmanger.Contents.Clear()
                    End If
                End If
            End If

            ' Resetting the flag makes the next call take the rebuild branch. Any exception in
            ' this method, including a manager that was never created, only reaches the debug
            ' output.
            mblnMsgPnfrmload = False
        Catch ex As Exception
            Debug.WriteLine("Error while Showing removing Floating Indices Panel " + ex.Message.ToString())
        End Try

    End Sub
    ''' <summary>
    ''' Creates a new IDE-style docking manager bounded by the status bar and the orders panel. The
    ''' message panel is docked at the bottom as a 1024x120 "Message Board" with no close button.
    ''' Each call replaces mdockmanger and attaches both handlers to the new manager.
    ''' </summary>
    Public Sub ShowDockableMsgPnl()
        Dim y As Content
        Try
            mdockmanger = New DockingManager(Me, VisualStyle.IDE)
            mdockmanger.OuterControl = sbarStatus
            mdockmanger.InnerControl = pnlOrders

            y = mdockmanger.Contents.Add(pnlMsg, "Message Board")
            mdockmanger.BackColor = mdockmanger.Container.BackColor
            y.DisplaySize = New Drawing.Size(1024, 120)
            mdockmanger.AddContentWithState(y, State.DockBottom)
            y.CloseButton = False
            y.ParentWindowContent.Dock = DockStyle.Fill
            AddHandler mdockmanger.ContextMenu, AddressOf OnContextMenu
            AddHandler mdockmanger.ContentHiding, AddressOf ContentHiding
            ' The first content is the Message Board just added, so it is marked docked. The
            ' orders panel is then docked to the bottom.
            mdockmanger.Contents.Item(0).Docked = True
            pnlOrders.Dock = System.Windows.Forms.DockStyle.Bottom

            pnlMsg.Visible = False
            y = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error while creating Docable message panel " + ex.Message.ToString)
        End Try
    End Sub
#Region "Hiding Contents"

    ' This function is used to make the docable MSGpanels Visible in the Hidden State

    Private Sub ContentHiding(ByVal c As Content, ByVal cea As CancelEventArgs)

        ' Hiding the visible floating Indices Board is always allowed, and it only clears the
        ' visibility flag so later calls do not add the board back.
        If gblnFloatingIndices = True Then
            If gblnIsFloatingIndicesVisible = True Then
                If StrComp(c.Title, "Indices Board") = 0 Then
                    gblnIsFloatingIndicesVisible = False
                    Exit Sub
                End If
            End If
        End If
        ' Any other hide is cancelled unless hidepnlmsg was set to True beforehand.
        If hidepnlmsg = False Then
            cea.Cancel = True
        End If
        ' The flag is reset after every event, so setting it to True allows exactly one later
        ' hide.
        hidepnlmsg = False
    End Sub
    ''' <summary>
    ''' Attached to every manager that ShowDockableMsgPnl creates, so no docked content ever shows
    ''' the manager's popup menu.
    ''' </summary>
    Private Sub OnContextMenu(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        ' Suppress the context menu completely
        cea.Cancel = True
    End Sub
#End Region

#End Region
End Class
