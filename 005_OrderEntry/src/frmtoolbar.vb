' Floating button bar that opens screens of the main MDI form, with captions read from a
' comma-separated text file beside the executable and visibility set by user settings or
' dynamic-menu rights. Load applies the captions and hiding first, then DockToolBar measures the
' visible buttons and DefaultPosition parks the bar under the main form's toolbar panel. Dragging
' the LblMove grip moves the form until an edge would leave the primary screen, and then
' DockToolBar snaps it to that side as a vertical or horizontal strip. Releasing the grip runs
' DefaultPosition again. currDockStyle and the size fields are shared by these layout methods and
' by the Resize handler, which forces the form back to the stored size.
Option Explicit On 

Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices


Partial Public Class frmtoolbar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Mono widens the 65-pixel buttons to its own font, past the row the layout below measures.
        If Not Type.GetType("Mono.Runtime") Is Nothing Then Me.AutoScale = False
    End Sub

    Private formLoading As Boolean = True
    ''' <summary>
    ''' XPos and YPos hold the mouse-down point inside LblMove, and MouseMove measures each drag
    ''' step as the offset from this point, which works because the label moves with the form.
    ''' </summary>
    Private XPos As Long
    Private YPos As Long
    ''' <summary>
    ''' Blocks LblMove_MouseMove while a move is in progress, including re-entry through
    ''' DockToolBar's DoEvents calls; once a drag docks the bar it stays True until MouseUp, so the
    ''' rest of that drag is ignored.
    ''' </summary>
    Private busy As Boolean
    ''' <summary>
    ''' These four sizes are what Resize snaps the form back to. DockToolBar recomputes hWidth and
    ''' vHeight from the visible buttons, and ShowLables shrinks them for hidden ones. The row is 22
    ''' high: a flat button lower than that shows no caption under Mono, only its image.
    ''' </summary>
    Private vWidth As Single = 65
    Private vHeight As Integer = 280
    Private hWidth As Integer = 910
    Private hHeight As Integer = 22
    ''' <summary>
    ''' Per-button steps: each visible button adds btnWidth to a horizontal strip and btnHeight to a
    ''' vertical one, both in DockToolBar and when ShowLables shrinks the stored sizes.
    ''' </summary>
    Private btnHeight As Integer = 20
    Private btnWidth As Integer = 65
    ''' <summary>
    ''' Holds a value of the private DockStyle enum; NotSet leaves Resize free, and any other value
    ''' makes Resize force the stored size for that orientation.
    ''' </summary>
    Private currDockStyle As Int16
    Private mobjDynamicMenu As MenuDataAccess
    ''' <summary>
    ''' Read from the ShowTitleBar setting in Load; when True, DefaultPosition places the bar 20
    ''' pixels lower.
    ''' </summary>
    Private mblnShowTitleBar As Boolean
    ''' <summary>
    ''' File under Application.StartupPath whose first line lists the button captions in a fixed
    ''' order; see SetLinkLabelNames.
    ''' </summary>
    Private ToolBarFileName As String = "ToolBar.txt"

    ''' <summary>
    ''' Win32 SetFocus, used by KeyDown to hand keyboard focus back to a popup or MDI child window
    ''' by its handle.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As Long

    Private Enum DockPosition
        Top
        Bottom
        Left
        Right
    End Enum
    ''' <summary>
    ''' This private enum shadows System.Windows.Forms.DockStyle inside the class, which is why
    ''' control docking below spells out the full namespace.
    ''' </summary>
    Private Enum DockStyle
        NotSet
        Vertical
        Horizontal
    End Enum
#Region "Form Events"
    ''' <summary>
    ''' Any resize, by the user or by code, is undone by forcing the size stored for the current
    ''' orientation; DockToolBar and ShowLables update those sizes first so the snap keeps their
    ''' result.
    ''' </summary>
    Private Sub frmtoolbar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If currDockStyle = DockStyle.NotSet Then
        ElseIf currDockStyle = DockStyle.Vertical Then
            Me.Height = vHeight
            Me.Width = vWidth
        Else
            Me.Height = hHeight
            Me.Width = hWidth
        End If
    End Sub
    ''' <summary>
    ''' Lays the buttons out as one strip along the chosen edge, recomputes the strip length from
    ''' the buttons visible at this moment, and moves the form to that edge of the working area of
    ''' the screen holding the form's current top-left corner (point i).
    ''' </summary>
    Private Sub DockToolBar(ByVal DockTo As DockPosition)
        Dim ctl As Control
        Dim pos As Integer
        Dim addHgt As Single
        Dim TempHeight As Integer
        Dim i As New Point(Me.Left, Me.Top)
        With Me
            Select Case DockTo
                Case DockPosition.Top, DockPosition.Bottom
                    currDockStyle = DockStyle.Horizontal
                    .Width = hWidth
                    .Height = hHeight
                    LblMove.Dock = System.Windows.Forms.DockStyle.Left
                    ' The strip length starts at 65 for the grip and grows by btnWidth per visible
                    ' button; with 13 visible buttons it is 65 + 13 × 65 = 910, the default
                    ' hWidth.
                    TempHeight = 65
                    For Each ctl In Me.Controls
                        If ctl Is LblMove Then
                            'No Action
                        Else
                            If ctl.Visible Then
                                ctl.Top = 0
                                ' Tag is used as a number giving the button's slot, so every
                                ' button needs a numeric Tag; hidden buttons get no position and
                                ' add no length.
                                ctl.Left = 65 + ctl.Tag * btnWidth
                                ctl.Dock = System.Windows.Forms.DockStyle.Left
                                TempHeight = TempHeight + btnWidth
                            End If
                            pos = pos + 1
                            ' DoEvents after each button lets pending messages, mouse moves
                            ' included, run mid-layout; busy is what keeps MouseMove from
                            ' re-entering here.
                            Application.DoEvents()
                        End If
                    Next
                    ' hWidth is stored before Width is set because the Width change raises Resize,
                    ' which snaps to hWidth.
                    hWidth = TempHeight
                    Me.Width = TempHeight
                    LblMove.Left = Me.Width - 25
                    .LblMove.Top = 0
                    Application.DoEvents()
                    If DockTo = DockPosition.Top Then
                        .Top = 1
                    Else
                        ' Bottom docking keeps one pixel clear of the working area's lower edge.
                        .Top = System.Windows.Forms.Screen.GetWorkingArea(i).Bottom - (.Height + 1)
                    End If
                    ' Left is only pulled back, never pushed right: on a working area whose right
                    ' edge is 1280, a 910-wide strip gets Left at most 1280 - 911 = 369.
                    .Left = Math.Min(.Left, System.Windows.Forms.Screen.GetWorkingArea(i).Right - (.Width + 1))
                Case DockPosition.Left, DockPosition.Right
                    currDockStyle = DockStyle.Vertical
                    LblMove.Dock = System.Windows.Forms.DockStyle.Top
                    .Width = vWidth
                    .Height = vHeight
                    ' Vertical length starts at 20 for the grip and adds btnHeight per visible
                    ' button; 13 visible buttons give 20 + 13 × 20 = 280, the default vHeight.
                    TempHeight = 20
                    For Each ctl In Me.Controls
                        If ctl Is LblMove Then
                            'No Action
                        Else
                            If ctl.Visible Then
                                ctl.Left = 0
                                ctl.Top = 20 + ctl.Tag * btnHeight
                                ctl.Dock = System.Windows.Forms.DockStyle.Top
                                TempHeight = TempHeight + btnHeight
                            End If
                            pos = pos + 1
                            Application.DoEvents()
                        End If
                    Next
                    ' As in the horizontal case, vHeight is updated before Height so the Resize
                    ' snap keeps the new length.
                    vHeight = TempHeight
                    Me.Height = TempHeight
                    .LblMove.Left = 0
                    .LblMove.Top = .Height - 25
                    If DockTo = DockPosition.Left Then
                        .Left = 1
                    Else
                        ' Right docking places the form one pixel short of the working area's
                        ' width; Top is then clamped so the strip's bottom stays inside the
                        ' working area height.
                        .Left = System.Windows.Forms.Screen.GetWorkingArea(i).Width - (.Width + 1)
                    End If
                    .Top = Math.Min(.Top, System.Windows.Forms.Screen.GetWorkingArea(i).Height - (.Height + 1))
            End Select

        End With
    End Sub
    ''' <summary>
    ''' Order matters here: captions and hiding from the file and settings must be applied before
    ''' DockToolBar measures the visible buttons, and DefaultPosition runs last so the bar lands
    ''' under the main form's toolbar panel.
    ''' </summary>
    Private Sub frmtoolbar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objProfileAccess As New System.Configuration.AppSettingsReader
        Dim blnDynamicMenu As Boolean = False
        ' Setting Horizontal before anything resizes the form makes the Resize handler snap to
        ' hWidth by hHeight from the start.
        currDockStyle = DockStyle.Horizontal
        SetLinkLabelNames()
        Try
            ' If the ShowTitleBar key cannot be read, the error is only logged and
            ' mblnShowTitleBar stays False.
            mblnShowTitleBar = CType(objProfileAccess.GetValue("ShowTitleBar", GetType(Boolean)), Boolean)
        Catch objException As Exception
            Debug.WriteLine("Error while Reading Visiblity for Title Bar from config file." & objException.Message)
        End Try
        blnDynamicMenu = CType(objProfileAccess.GetValue("DynamicMenu", GetType(Boolean)), Boolean)
        ' With DynamicMenu on, visibility comes from the main form's rights lookup, and ShowLables
        ' runs only when the setting is off; if the setting is on but the main form's
        ' mblnDynamicmenu is False, neither path hides anything.
        If blnDynamicMenu Then
            If gfrmMDIMain.mblnDynamicmenu = True Then
                ' Numeric keys paired with buttons; the table goes with the global denied and
                ' granted hashes to the main form's DynamicMenu.SetMenuVisibility. btnbo, btnpf,
                ' btnExport and btnKeysColl are not in it.
                Dim oht As New Hashtable
                oht.Add(11, btnbuy)
                oht.Add(12, btnsell)
                oht.Add(44, btnord)
                oht.Add(58, btnmbp)
                oht.Add(46, btnnet)
                oht.Add(45, btntrade)
                oht.Add(43, btnmrg)
                oht.Add(47, btndp)
                oht.Add(157, btndptrf)

                oht.Add(124, btnbank)

                oht.Add(8, btnhelp)
                gfrmMDIMain.DynamicMenu.SetMenuVisibility(gobjDeniedHash, gobjGrantHash, oht)
            End If
        Else
            Try
                ShowLables()
            Catch
                Debug.Write("Error in fetching DynamicMenu from ConfigFile")
            End Try
        End If
        DockToolBar(DockPosition.Top)
        ' Top is reset to 0 after docking so DefaultPosition's test, Top - 1 against the tab
        ' menu's bottom, takes the branch that shows pnlToolbar and places the bar below it.
        Me.Top = 0
        Me.Left = 0
        DefaultPosition()
    End Sub
    ''' <summary>
    ''' Chooses between floating and parked: if the bar's Top is more than one pixel below the
    ''' bottom of the main form's TabMenu, pnlToolbar is hidden and the bar stays where it is;
    ''' otherwise pnlToolbar is shown and the bar is laid out horizontally under it. With TabMenu at
    ''' Top 0 and Height 30, a bar dropped at Top 40 floats and one at Top 25 is parked.
    ''' </summary>
    Private Sub DefaultPosition()
        If Me.Top - 1 > gfrmMDIMain.TabMenu.Top + gfrmMDIMain.TabMenu.Height Then
            gfrmMDIMain.pnlToolbar.Visible = False
        Else
            Dim i As Integer
            Dim ctl As Control
            i = 0
            gfrmMDIMain.pnlToolbar.Visible = True
            With Me
                .Dock = System.Windows.Forms.DockStyle.None
                .currDockStyle = DockStyle.Horizontal
                ' Unlike DockToolBar, this layout reuses the stored hWidth without measuring
                ' again, so it depends on DockToolBar or ShowLables having set it for the current
                ' visible buttons.
                .Width = hWidth
                .Height = hHeight
                LblMove.Dock = System.Windows.Forms.DockStyle.Left
                For Each ctl In Me.Controls
                    If ctl Is LblMove Then
                        'No Action
                    Else
                        If ctl.Visible Then
                            ctl.Top = 0
                            ctl.Left = 65 + ctl.Tag * btnWidth
                            ctl.Dock = System.Windows.Forms.DockStyle.Left
                        End If
                        i = i + 1
                        Application.DoEvents()
                    End If
                Next
                LblMove.Left = Me.Width - 25
                .LblMove.Top = 0
                If mblnShowTitleBar = False Then
                    ' Parks the bar 3 pixels below pnlToolbar's bottom edge, or 23 when the title
                    ' bar setting is on.
                    .Top = gfrmMDIMain.pnlToolbar.Top + gfrmMDIMain.pnlToolbar.Height + 3
                Else
                    .Top = gfrmMDIMain.pnlToolbar.Top + gfrmMDIMain.pnlToolbar.Height + 3 + 20
                End If
                .Left = 1
                Application.DoEvents()
            End With
        End If
    End Sub

    'if ToLook / My Setting / Menu Items has any values
    'set its visibility as False.
    Private Sub ShowLables()
        ' Hides each control whose type is exactly Button, not a subclass, when its caption,
        ' trimmed and with any '|' removed, appears in upper case as a key of
        ' MyCustomSetting.MenuItemsHashTable. The match uses the captions set from the toolbar
        ' file, so renaming a caption there changes which entry hides it. An exception ends the
        ' pass silently and leaves the sizes unchanged.
        Try
            Dim intCntr As Int16
            Dim strMenuItemText As String
            Dim ctl As Control
            intCntr = 0
            For Each ctl In Me.Controls
                If ctl.GetType Is GetType(System.Windows.Forms.Button) Then
                    If Not GUI.MyCustomSetting.MenuItemsHashTable Is Nothing AndAlso _
                    GUI.MyCustomSetting.MenuItemsHashTable.Count > 0 Then
                        strMenuItemText = ctl.Text.Trim.Replace("|", "").Trim
                        If GUI.MyCustomSetting.MenuItemsHashTable.Contains(strMenuItemText.Trim.ToUpper) Then
                            ctl.Visible = False
                            intCntr = intCntr + 1
                        End If
                    End If
                End If
            Next
            ' Each hidden button shrinks both stored lengths by one step: two hidden buttons take
            ' hWidth from 910 to 780 and vHeight from 280 to 240. The Resize handler is then
            ' called directly to apply them.
            hWidth = hWidth - (btnWidth * intCntr)
            vHeight = vHeight - (btnHeight * intCntr)
            frmtoolbar_Resize(Nothing, Nothing)
        Catch objException As Exception
        End Try
    End Sub
#End Region
#Region "Move toolbar"
    ''' <summary>
    ''' Records where in the grip the button went down; MouseMove compares later positions with this
    ''' point.
    ''' </summary>
    Private Sub LblMove_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblMove.MouseDown
        XPos = e.X
        YPos = e.Y
    End Sub
    ''' <summary>
    ''' Works out where the form's four edges would be after this step. If the left and right edges
    ''' stay inside the primary screen with a pixel to spare, the form moves sideways; otherwise it
    ''' docks to the side crossed and ignores the rest of the drag. The vertical check runs only
    ''' after a sideways move. With Left 100, a press at X 10 and a move to X -150, the offset is
    ''' 160 and leftSpace becomes -60, so the bar docks left.
    ''' </summary>
    Private Sub LblMove_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblMove.MouseMove
        Dim botSpace As Single
        Dim topSpace As Single
        Dim leftSpace As Single = Me.Left
        Dim rightSpace As Single
        topSpace = Me.Top
        rightSpace = Me.Left + Me.Width
        botSpace = Me.Top + Me.Height
        If e.Button = MouseButtons.Left Then
            If busy Then
                Exit Sub
            End If
            busy = True
            'Checking for Left & Right Position
            leftSpace = leftSpace - (XPos - e.X)
            topSpace = topSpace - (YPos - e.Y)
            rightSpace = rightSpace - (XPos - e.X)
            botSpace = botSpace - (YPos - e.Y)
            'Checking for Left & Right Position
            If leftSpace >= 1 And rightSpace <= System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 1 Then
                Me.Left = CInt(Me.Left - (XPos - e.X))
            Else
                If leftSpace < 1 Then
                    DockToolBar(DockPosition.Left)
                Else
                    DockToolBar(DockPosition.Right)
                End If
                busy = True
                Exit Sub
            End If
            'Checking for Top & Bottom Position
            If topSpace >= 1 And botSpace <= System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 1 Then
                Me.Top = CInt(Me.Top - (YPos - e.Y))
            Else
                If topSpace < 1 Then
                    DockToolBar(DockPosition.Top)
                Else
                    DockToolBar(DockPosition.Bottom)
                End If
                busy = True
                Exit Sub
            End If
            'Checking for Top & Bottom Position
            busy = False
        End If
    End Sub
    ''' <summary>
    ''' Releasing the grip checks parking again through DefaultPosition and clears busy so the next
    ''' drag can move or dock the bar.
    ''' </summary>
    Private Sub LblMove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblMove.MouseUp
        DefaultPosition()
        busy = False
    End Sub

#End Region

#Region "MenuGrid"


    ''' <summary>
    ''' Each button only forwards to a method of the main MDI form; some pass a new KeyEventArgs
    ''' carrying a fixed key, others pass Nothing.
    ''' </summary>
    Private Sub btnbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbo.Click
        modMDI.gfrmMDIMain.OpenDailyReport(Nothing)
    End Sub

    Private Sub btnsell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsell.Click
        modMDI.gfrmMDIMain.CMSellOrder(Nothing)
    End Sub

    Private Sub btnord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnord.Click
        modMDI.gfrmMDIMain.OpenOrderList(New KeyEventArgs(Keys.F3))
    End Sub

    Private Sub btnbuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbuy.Click
        modMDI.gfrmMDIMain.CMBuyOrder(Nothing)
    End Sub

    Private Sub btnmbp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmbp.Click
        modMDI.gfrmMDIMain.ShowMarketByPrice(New KeyEventArgs(Keys.F6))
    End Sub

    Private Sub btnnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnet.Click
        modMDI.gfrmMDIMain.OpenNetPosition(New KeyEventArgs(Keys.F8))
    End Sub

    Private Sub btntrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntrade.Click
        modMDI.gfrmMDIMain.OpenTradeBook(New KeyEventArgs(Keys.F9))
    End Sub

    Private Sub btndp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndp.Click
        modMDI.gfrmMDIMain.OpenDP(New KeyEventArgs(Keys.D))
    End Sub

    Private Sub btnmrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmrg.Click
        modMDI.gfrmMDIMain.OpenRMS(New KeyEventArgs(Keys.F10))
    End Sub

    Private Sub btndptrf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndptrf.Click
        modMDI.gfrmMDIMain.OpenDPTransfer(Nothing)
    End Sub

    Private Sub btnpf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpf.Click
        modMDI.gfrmMDIMain.OpenPortfolio(Nothing)
    End Sub

    Private Sub btnbank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbank.Click
        modMDI.gfrmMDIMain.OpenBankTransactionReport(Nothing)
    End Sub

    Private Sub btnhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnhelp.Click
        modMDI.gfrmMDIMain.OpenHelp(Nothing)
    End Sub
    Private Sub btnKeysColl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKeysColl.Click
        modMDI.gfrmMDIMain.OpenKeyMap(Nothing)
    End Sub
#End Region
    ''' <summary>
    ''' Sets button captions from the first line of the toolbar file and creates the file with the
    ''' default line when it is missing. Comma-separated positions 0 to 14 map, in order, to btnbuy,
    ''' btnsell, btnord, btnmbp, btnnet, btntrade, btnmrg, btnbo, btndp, btnbank, btnhelp, btndptrf,
    ''' btnpf, btnExport and btnKeysColl; an entry that is missing or blank hides its button.
    ''' </summary>
    Public Sub SetLinkLabelNames()
        Dim strLineRead As String
        Dim objStreamW As StreamWriter
        Dim ArrRead() As String
        Dim strTempData As String = ","
        Dim objStreamR As StreamReader
        Try

            ' Nothing happens unless the main MDI form exists; any exception is swallowed, and the
            ' Finally closes whichever streams were opened.
            If Not modMDI.gfrmMDIMain Is Nothing Then
                If File.Exists(Application.StartupPath & "\" & ToolBarFileName) = False Then
                    objStreamW = New StreamWriter(Application.StartupPath & "\" & ToolBarFileName)
                    ' The default line names all 15 captions, those of the empty-file branch below.
                    objStreamW.WriteLine("Buy,Sell,Ord,MBP,Net,Trade,Margin,Report,DP,Bank,Help,DP Trf,Portfolio,Export,KeyMap")
                    objStreamW.Flush()
                    objStreamW.Close()
                    objStreamW = Nothing
                Else
                    ' An existing file has its attributes reset to Normal, which clears flags such
                    ' as read-only.
                    File.SetAttributes(Application.StartupPath & "\" & ToolBarFileName, FileAttributes.Normal)
                End If

                objStreamR = New StreamReader(Application.StartupPath & "\" & ToolBarFileName)
                strLineRead = objStreamR.ReadLine()
                ' An empty file gives Nothing here and falls to the default captions with every
                ' button left visible, while a blank first line splits to one empty entry and
                ' hides all fifteen buttons.
                If Not strLineRead Is Nothing Then
                    ' Captions are assigned untrimmed, so spaces around a comma stay in the button
                    ' text. For example 'Buy,,Ord' keeps btnbuy and btnord, hides btnsell and,
                    ' having only three entries, hides every later button.
                    ArrRead = strLineRead.Split(strTempData)
                    If ArrRead.Length - 1 >= 0 AndAlso ArrRead(0).Trim.Length > 0 Then
                        btnbuy.Text = ArrRead(0)
                    Else
                        btnbuy.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 1 AndAlso ArrRead(1).Trim.Length > 0 Then
                        btnsell.Text = ArrRead(1)
                    Else
                        btnsell.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 2 AndAlso ArrRead(2).Trim.Length > 0 Then
                        btnord.Text = ArrRead(2)
                    Else
                        btnord.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 3 AndAlso ArrRead(3).Trim.Length > 0 Then
                        btnmbp.Text = ArrRead(3)
                    Else
                        btnmbp.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 4 AndAlso ArrRead(4).Trim.Length > 0 Then
                        btnnet.Text = ArrRead(4)
                    Else
                        btnnet.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 5 AndAlso ArrRead(5).Trim.Length > 0 Then
                        btntrade.Text = ArrRead(5)
                    Else
                        btntrade.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 6 AndAlso ArrRead(6).Trim.Length > 0 Then
                        btnmrg.Text = ArrRead(6)
                    Else
                        btnmrg.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 7 AndAlso ArrRead(7).Trim.Length > 0 Then
                        btnbo.Text = ArrRead(7)
                    Else
                        btnbo.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 8 AndAlso ArrRead(8).Trim.Length > 0 Then
                        btndp.Text = ArrRead(8)
                    Else
                        btndp.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 9 AndAlso ArrRead(9).Trim.Length > 0 Then
                        btnbank.Text = ArrRead(9)
                    Else
                        btnbank.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 10 AndAlso ArrRead(10).Trim.Length > 0 Then
                        btnhelp.Text = ArrRead(10)
                    Else
                        btnhelp.Visible = False
                    End If
                    If ArrRead.Length - 1 >= 11 AndAlso ArrRead(11).Trim.Length > 0 Then
                        btndptrf.Text = ArrRead(11)
                    Else
                        btndptrf.Visible = False
                    End If

                    If ArrRead.Length - 1 >= 12 AndAlso ArrRead(12).Trim.Length > 0 Then
                        btnpf.Text = ArrRead(12)
                    Else
                        btnpf.Visible = False
                    End If

                    If ArrRead.Length - 1 >= 13 AndAlso ArrRead(13).Trim.Length > 0 Then
                        btnExport.Text = ArrRead(13)
                    Else
                        btnExport.Visible = False
                    End If

                    If ArrRead.Length - 1 >= 14 AndAlso ArrRead(14).Trim.Length > 0 Then
                        btnKeysColl.Text = ArrRead(14)
                    Else
                        btnKeysColl.Visible = False
                    End If

                Else

                    btnbuy.Text = "Buy"
                    btnsell.Text = "Sell"
                    btnord.Text = "Ord"
                    btnmbp.Text = "MBP"
                    btnnet.Text = "Net"
                    btntrade.Text = "Trade"
                    btnmrg.Text = "Margin"
                    btnbo.Text = "Report"
                    btndp.Text = "DP"
                    btnpf.Text = "Portfolio"
                    btndptrf.Text = "DP Trf"
                    btnbank.Text = "Bank"
                    btnhelp.Text = "Help"
                    btnExport.Text = "Export"
                    btnKeysColl.Text = "KeyMap"
                End If
            End If

        Catch ex As Exception
        Finally
            If Not objStreamW Is Nothing Then
                objStreamW.Flush()
                objStreamW.Close()
                objStreamW = Nothing
            End If
            If Not objStreamR Is Nothing Then
                objStreamR.Close()
                objStreamR = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Collects the list controls to export from the active MDI child. A frmMultiLegMW with an
    ''' active market watch and no popup is sent to OpenMWInExcel instead, other children are
    ''' searched one top-level control at a time, and when no list was found directly the active
    ''' popup window is searched too.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim frm As Form = gfrmMDIMain.ActiveMdiChild
        Dim lsv As Control = Nothing
        Dim arrLsvs As New ArrayList
        Dim lsv1 As Control = Nothing
        Dim lsv2 As Control = Nothing
        Dim blnCompoundLst As Boolean = False

        If Not frm Is Nothing Then
            If frm.GetType Is GetType(frmMultiLegMW) Then
                If Not gfrmActiveMarketWatch Is Nothing AndAlso gstrActivePopupWin = "" Then
                    'Call methos to create excel . and pass value in gfrmActiveMarketWatch for get information for that Marketwatch.
                    gfrmActiveMarketWatch.OpenMWInExcel()
                    Exit Sub

                Else
                    'Do Nothing
                End If
            Else
                Dim ctlMain As Control
                For Each ctlMain In frm.Controls
                    'First Search the Container Control for MarketWatch
                    'Second Search the Control for ListView i.e. D ontainer Control Contains only listview
                    lsv = FindlvCtl(ctlMain, arrLsvs)
                    ' The search stops at the first top-level control that is itself an
                    ' InheritedList, or once the nested lists collected so far number exactly two.
                    If Not lsv Is Nothing AndAlso lsv.GetType Is GetType(InheritedList.InheritedList) Then
                        'we have found the List
                        Exit For
                    Else
                        'Check if returned control contains any listvies in arraylist arrLsvs
                        'yes - then assign it in listview & break the loop
                        'no - then continue to find another listview
                        If arrLsvs.Count = 2 Then
                            Exit For
                        Else
                            'Continue with the search for listview control
                        End If
                    End If
                Next
            End If
        End If

        ' The popup from gfrmPopupWinColl replaces frm, so its MyText becomes the export's form
        ' name; a hidden popup is not searched.
        If gstrActivePopupWin <> "" AndAlso lsv Is Nothing Then
            frm = CType(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm)
            If frm.Visible Then
                lsv = FindlvCtl(frm, arrLsvs)
            End If
        End If

        Try
            ' A list found directly replaces whatever nested lists were collected, so it is
            ' exported alone.
            If Not lsv Is Nothing Then
                arrLsvs.Clear()
                arrLsvs.Add(lsv)
            End If
            ' When no list was found, arrLsvs is empty and this index throws; the Catch then
            ' writes a debug line and no export form opens. A list with no items is left out of
            ' the export.
            If Not arrLsvs(0) Is Nothing Then
                If CType(arrLsvs(0), InheritedList.InheritedList).Items.Count > 0 Then
                    lsv1 = arrLsvs(0)
                End If
            End If
            If arrLsvs.Count = 2 Then
                If Not arrLsvs(1) Is Nothing Then
                    If CType(arrLsvs(1), InheritedList.InheritedList).Items.Count > 0 Then
                        lsv2 = arrLsvs(1)
                    End If
                End If
            End If
            If Not lsv1 Is Nothing OrElse Not lsv2 Is Nothing Then
                'arrLsvs(0) will ALWAYS be the MAIN LISTVIEW where as
                'arrLsv(1) wiil be the Second LV which has A PRIORI information e.g. HoldingnetPosition.... OneClickTrading..... etc.

                Dim objExcel As New ExportData.clsExport
                objExcel.UserName = gobjUtilityLoginDetails.UserBackOfficeId
                ' frm must be a GUI.cmpForm at this point; otherwise the cast throws and the Catch
                ' logs it.
                objExcel.FormName = CType(frm, GUI.cmpForm).MyText
                objExcel.CtlListView1 = lsv1
                objExcel.CtlListView2 = lsv2
                objExcel.ShowForm()
                objExcel = Nothing
            End If

            frm = Nothing
            arrLsvs.Clear()
            arrLsvs = Nothing
            GC.Collect()
        Catch objException As Exception
            Dim strFormText As String = ""
            If Not frm Is Nothing Then strFormText = frm.Text
            Debug.WriteLine("Error While Calling Export Form for " & strFormText & objException.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns pobjCtl only when it is itself an InheritedList. For a container it returns Nothing
    ''' but appends to pobjCtlList every InheritedList found at any depth below, in depth-first
    ''' order, because a child is added exactly when the recursive call returns it as a list.
    ''' </summary>
    Private Function FindlvCtl(ByVal pobjCtl As Control, ByRef pobjCtlList As ArrayList) As Control
        Dim lsv As Control
        Dim ctlLocal As Control
        If pobjCtl.GetType Is GetType(InheritedList.InheritedList) Then
            lsv = pobjCtl
        ElseIf pobjCtl.Controls.Count > 0 Then
            For Each ctlLocal In pobjCtl.Controls
                If FindlvCtl(ctlLocal, pobjCtlList) IsNot Nothing Then
                    pobjCtlList.Add(ctlLocal)
                End If
            Next
        Else
            'No Action
        End If

        Return lsv
    End Function

    ''' <summary>
    ''' Escape sends focus to the visible active popup, or else to the active MDI child; Delete is
    ''' consumed with no action; every other key goes to the main form's KeyDown handler so its
    ''' shortcuts work while the toolbar has focus.
    ''' </summary>
    Private Sub frmtoolbar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                'find out if any popup is active... if one is open focus will be transferred to
                'Toolbar. In this case we need to focus it back to the popup window it self
                If gstrActivePopupWin <> "" Then
                    'cmpForm class has Popup Property to identify that this form is a popup win.
                    'Moreover any active popup Win will also be added into gfrmPopupWinColl 
                    'collection with key initialised to MyHashindex
                    Dim frm As GUI.cmpForm = gfrmPopupWinColl(gstrActivePopupWin)
                    ' A popup entry may be missing or hidden, and then focus falls through to the
                    ' active MDI child.
                    If Not frm Is Nothing AndAlso frm.Visible Then
                        Putfocus(frm.Handle)
                        Exit Sub
                    End If
                End If

                If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
            End If
        Else
            modMDI.gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmtoolbar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        modMDI.activateFormOnALTTAB()
    End Sub
End Class
