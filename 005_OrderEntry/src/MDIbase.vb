' Acts as the main MDI window of the order entry application. It opens child screens from menu
' handlers, each guarded by IsFormAlreadyOpen. AddTabPage handles two kinds of child.
' Multiform-linked children float as owned tool windows and are tracked by form name in the global
' popup hashtables. Other children are docked inside the MDI area and given a closable tab. Tab
' selection or removal finds the owning MDI child and activates or closes it, while the
' useful-links menu items are added by dialog, opened on click, and removed from both the menu and
' UsefullLinks.txt.
Option Strict Off
Option Explicit On

Imports GUI
Imports Constants
Imports SocketConnection
Imports System.Text
Imports System.Configuration
Imports System.IO

Partial Public Class frmMDI
    Inherits Form
    Implements IBaseForm


#Region "Variable Declaration"
#End Region

#Region "Local Functions"

    Public Sub OpenClientMasters(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmClientMasters), True, False, False) = True Then Exit Sub
        Dim objfrmClientMasters As New frmClientMasters
        ' gblnMDIChild decides whether the new screen is parented to this MDI form; when it is
        ' False the screen shows as a separate top-level window.
        If gblnMDIChild = True Then
            objfrmClientMasters.MdiParent = Me
        End If

        Dim objClientMastersController As New ClientMastersController(gobjUtilityLoginDetails.UserId)

        ' Every search box gets its drop-down choices from one UserBean column through the shared
        ' controller method. All of them are filled before the list request and before Show.
        objfrmClientMasters.txtLoginID.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_LoginId)
        objfrmClientMasters.txtBackOfficeID.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_BackOfficeId)
        objfrmClientMasters.txtFirstName.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_FirstName)
        objfrmClientMasters.txtLastName.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_LastName)
        objfrmClientMasters.txtUSstatus.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_Status)
        objfrmClientMasters.txtUSType.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_Type)
        objfrmClientMasters.txtUSCreatedAt.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_CreatedAt)

        'Submitting the client master request 
        objfrmClientMasters.ListClientMasterDetailsAll()

        objfrmClientMasters.Show()
    End Sub


#End Region

#Region "Control Events (Form)"

    ''' <summary>
    ''' Only the item that switches to the other mode is shown. With the ticker on, "normal status"
    ''' is visible; with it off, "trade ticker" is visible.
    ''' </summary>
    Private Sub ctmStatus_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmStatus.Popup
        mnuShowNormalStatus.Visible = TradeTickerSettings.ShowTradeTicker
        mnuShowTradeTicker.Visible = Not TradeTickerSettings.ShowTradeTicker
    End Sub

    ''' <summary>
    ''' The two bars always get opposite visibility, so exactly one of them shows. The choice is
    ''' saved per user: the settings table is opened first, then the Boolean is stored as text, here
    ''' "False".
    ''' </summary>
    Private Sub mnuShowNormalStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowNormalStatus.Click
        TradeTickerSettings.ShowTradeTicker = False
        sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
        sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, CStr(TradeTickerSettings.ShowTradeTicker))
    End Sub

    ''' <summary>
    ''' Mirror of the normal-status handler. It turns the ticker on and stores "True" for the
    ''' current user.
    ''' </summary>
    Private Sub mnuShowTradeTicker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowTradeTicker.Click
        TradeTickerSettings.ShowTradeTicker = True
        sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
        sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, CStr(TradeTickerSettings.ShowTradeTicker))
    End Sub

#End Region


#Region "Control TabMenu Events"

    ''' <summary>
    ''' Takes one of two paths. An IS_MWLinked form becomes a floating popup registered by its Name.
    ''' Any other form closes the popups and the floating order, fills the MDI area, and gets a new
    ''' tab titled with its MyText. If pblnIsFormOpen is set, the form is already visible and it has
    ''' a tab, that tab is simply reselected and nothing new is created.
    ''' </summary>
    Public Sub AddTabPage(ByVal childForm As cmpForm, ByVal pblnIsFormOpen As Boolean)
        Dim lintcount As Integer
        Dim lobjTabPage As cmpTabPage

        lintcount = 0  'This line corrects the declarations and warnings error by VS2010

        'If the form is meant for multiform window then make it pop up and return 
        If childForm.IS_MWLinked = True Then

            'Fix to make an invisible form visible
            childForm.Visible = True

            ' Records this popup as the active one; the SearchFormActivated and SearchFormClosing
            ' handlers update the same global.
            gstrActivePopupWin = childForm.Name

            ' Both tables are recreated together whenever the popup table is missing or empty. Any
            ' entries still in the switch table are dropped at that point.
            If gfrmPopupWinColl Is Nothing OrElse gfrmPopupWinColl.Count = 0 Then
                gfrmPopupWinColl = New Hashtable
                gfrmSwitchPopupWinColl = New Hashtable
            End If

            ' Keys are form names, so a second instance with the same Name is not added again.
            If gfrmSwitchPopupWinColl.ContainsKey(childForm.Name) = False Then
                gfrmSwitchPopupWinColl.Add(childForm.Name, childForm)
            End If

            ' Runs only on first registration. Detaching from the MDI parent lets the form float.
            ' KeyPreview makes the form receive key presses before its controls, so
            ' SearchFormKeyDown sees Escape and Ctrl+Tab.
            If gfrmPopupWinColl.ContainsKey(childForm.Name) = False Then
                'Add the form in the control collection entry
                childForm.MdiParent = Nothing
                childForm.FormBorderStyle = FormBorderStyle.SizableToolWindow
                gfrmPopupWinColl.Add(childForm.Name, childForm)
                'Added to Call event from MDIChild
                childForm.ShowInTaskbar = False
                childForm.KeyPreview = True
                ' The counter rises once per newly registered popup and is stored in the form's
                ' Tag; SearchFormClosing lowers it again. Starting from 0, the first popup gets
                ' Tag 1 and the second gets Tag 2.
                gstrActivePopUpTabIndex = gstrActivePopUpTabIndex + 1
                childForm.Tag = gstrActivePopUpTabIndex
                ' Only search forms get these handlers, so only they are removed from the popup
                ' table when they close.
                If childForm.is_SearchForm Then
                    AddHandler childForm.Activated, AddressOf SearchFormActivated
                    AddHandler childForm.KeyDown, AddressOf SearchFormKeyDown
                    AddHandler childForm.Closing, AddressOf SearchFormClosing
                End If
                'Add THis for adding the new form 
                Me.AddOwnedForm(childForm)
            End If

            'Make it active for popup window
            childForm.Activate()
            Me.Cursor = Cursors.Default
        Else
            ' Before docking a normal screen, every visible registered popup is closed.
            HidePopUpForms()

            'If it is calling up a a form, we commit the order
            'If it is not CommitOrder the cancel it
            If Not gfrmFloatingOrder Is Nothing Then
                ' Any open floating order window is closed each time a docked screen is shown.
                gfrmFloatingOrder.Close()
            End If

            'If the form is already open then dont change the itab pages.
            If childForm.Visible = True AndAlso pblnIsFormOpen = True Then
                ' If the open form has no tab page, execution falls through and a new tab is built
                ' for it.
                If Not childForm.TabPags Is Nothing Then
                    TabMenu.SelectedTab = childForm.TabPags

                    Exit Sub
                End If
            Else
                childForm.Visible = True
            End If
            childForm.WindowState = FormWindowState.Normal
            childForm.Text = String.Empty
            childForm.ControlBox = False
            ' Setting None first means the Fill assignment is always a change of value, even when
            ' the form already had Fill.
            childForm.Dock = DockStyle.None
            childForm.Dock = DockStyle.Fill
            childForm.TopMost = True
            ' Parented to gfrmMDIMain, not Me, so the tab and the form both belong to the global
            ' main window.
            childForm.MdiParent = gfrmMDIMain
            childForm.tabCtrl = gfrmMDIMain.TabMenu

            lobjTabPage = New cmpTabPage
            lobjTabPage.ShowCloseButton = True
            lobjTabPage.TabStop = True
            Try
                ' ProperCase turns "ORDER BOOK" into "Order Book". If the conversion throws, the
                ' message is shown and the tab keeps an empty title.
                lobjTabPage.Text = StrConv(childForm.MyText, VbStrConv.ProperCase)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' After the text: Mono paints the tabs as soon as the page is added.
            lobjTabPage.Parent = gfrmMDIMain.TabMenu
            lobjTabPage.Show()
            ' True only while the new tab is being selected; it is cleared at the end of the
            ' method. The early reselect exit never sets it.
            mblnTabSelectedAtLoad = True
            childForm.TabPags = lobjTabPage
            TabMenu.Visible = True
            ' Changing the selection can raise SelectedIndexChanged, which routes through
            ' TabPageRemoveOrSelect to activate the child owning the tab.
            gfrmMDIMain.TabMenu.SelectedTab = lobjTabPage
            If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                ' The tab's Tag records the kind of active child. "1" means frmMultiLegMW,
                ' compared case-insensitively, and the new child loses its border. "2" means a
                ' multiform owner. "0" means anything else.
                If gfrmMDIMain.ActiveMdiChild.Name.Trim.ToUpper = "frmMultiLegMW".Trim.ToUpper Then
                    gfrmMDIMain.TabMenu.SelectedTab.Tag = "1"
                    childForm.FormBorderStyle = FormBorderStyle.None
                ElseIf DirectCast(gfrmMDIMain.ActiveMdiChild, cmpForm).Is_MultiFormOwner Then
                    gfrmMDIMain.TabMenu.SelectedTab.Tag = "2"
                Else
                    gfrmMDIMain.TabMenu.SelectedTab.Tag = "0"
                End If
                ' Once a docked screen is active, no popup is treated as active.
                gstrActivePopupWin = ""
                gblnIsMBPActive = False
            End If
        End If
        mblnTabSelectedAtLoad = False
    End Sub


    ''' <summary>
    ''' Closes, rather than hides, each visible popup. The keys are copied into a new ArrayList
    ''' first, because closing a search form runs SearchFormClosing, which removes entries from the
    ''' same hashtable during the loop. Any exception is swallowed.
    ''' </summary>
    Private Sub HidePopUpForms()
        Dim lstrFormName As String
        Try
            If Not gfrmPopupWinColl Is Nothing Then
                For Each lstrFormName In New ArrayList(gfrmPopupWinColl.Keys)

                    If Not CType(gfrmPopupWinColl.Item(lstrFormName), cmpForm) Is Nothing AndAlso CType(gfrmPopupWinColl.Item(lstrFormName), cmpForm).Visible Then
                        CType(gfrmPopupWinColl.Item(lstrFormName), cmpForm).Close()
                    End If
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub


    Private Sub SearchFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' The closing form is removed and the counter decremented only when the collection holds
        ' that form's name. Otherwise the closed form stays registered.
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey(CType(sender, cmpForm).Name) Then
            gfrmPopupWinColl.Remove(CType(sender, cmpForm).Name)     ' close the current form
            ' Keeps the counter in step with the Tag numbering given out in AddTabPage.
            gstrActivePopUpTabIndex = gstrActivePopUpTabIndex - 1
            gstrActivePopupWin = ""
        End If
    End Sub

    Private Sub SearchFormActivated(ByVal sender As Object, ByVal e As System.EventArgs)
        gstrActivePopupWin = CType(sender, cmpForm).Name
    End Sub

    ''' <summary>
    ''' Escape closes the popup, then moves to another popup and updates the topmost-form state.
    ''' Delete is caught and does nothing. Ctrl+Tab cycles popups without closing. Every other key
    ''' is forwarded to the MDI key handler, with the popup as sender.
    ''' </summary>
    Private Sub SearchFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then   ' for active popups
            If e.KeyCode = Keys.Escape Then
                CType(sender, cmpForm).Close()
                ShiftBetweenPopupWindows(True)
                isTopmostFormVisible(True)
            End If
        Else
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            Else
                frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub

    Public Sub TabMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles TabMenu.SelectedIndexChanged
        ' Guards against an empty tab control, or no selection while tabs are being rebuilt.
        If TabMenu.TabCount = 0 OrElse TabMenu.SelectedTab Is Nothing Then Exit Sub
        TabPageRemoveOrSelect(TabMenu.SelectedTab, False)
    End Sub

    ''' <summary>
    ''' A removed tab closes the child form that owns it.
    ''' </summary>
    Private Sub TabMenu_TabPageRemoved(ByRef pobjTabPage As cmpTabPage) Handles TabMenu.TabPageRemoved
        TabPageRemoveOrSelect(pobjTabPage, True)
    End Sub

    ''' <summary>
    ''' Scans the MDI children for the one whose tabPag equals the given page and stops at the first
    ''' match. On removal that child is closed. On selection, popups are closed and the child is
    ''' activated. Exceptions raised for one child are swallowed and the scan moves on.
    ''' </summary>
    Private Sub TabPageRemoveOrSelect(ByRef pobjTabPage As cmpTabPage, ByVal pblnRemove As Boolean)
        Dim lobjForm As cmpForm
        For Each lobjForm In Me.MdiChildren
            Try
                If Not (lobjForm.tabPag Is Nothing) Then
                    If lobjForm.tabPag.Equals(pobjTabPage) Then
                        If pblnRemove = True Then
                            lobjForm.Close()
                        Else
                            HidePopUpForms()
                            lobjForm.Select()
                            lobjForm.Activate()
                        End If
                        Exit For
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "Event Handlers"

    Private Sub mntSpanmargin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSpanmargin.Click
        ' Menu clicks pass Nothing for the key arguments; the open methods below never read that
        ' parameter.
        OpenSpanReport(Nothing)
    End Sub

    ''' <summary>
    ''' Same open pattern as the other screens: if the form type is already open, return; otherwise
    ''' create it, optionally parent it to this MDI form, and show it.
    ''' </summary>
    Private Sub OpenSpanReport(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmExchangeSpanMargin), True, False, False) = True Then Exit Sub
        Dim objNewMDIChild As New frmExchangeSpanMargin
        If gblnMDIChild = True Then
            objNewMDIChild.MdiParent = Me
        End If
        objNewMDIChild.Show()
    End Sub


    Private Sub mntUserLicence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntUserLicence.Click
        OpenLicences(Nothing)
    End Sub

    Private Sub OpenLicences(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmUserLicence), True, False, False) = True Then Exit Sub
        Dim objfrmUserLicence As New frmUserLicence
        If gblnMDIChild = True Then
            objfrmUserLicence.MdiParent = Me
        End If
        objfrmUserLicence.Show()
    End Sub

    Private Sub mntCorporateInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntCorporateInformation.Click

        OpenCorporateInformation(Nothing)
    End Sub

    Private Sub OpenCorporateInformation(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmCorporateInfo), True, False, False) = True Then Exit Sub
        Dim objNewMDIChild As New frmCorporateInfo
        If gblnMDIChild = True Then
            objNewMDIChild.MdiParent = Me
        End If
        objNewMDIChild.Show()
    End Sub


#End Region

#Region "Events Handler for add and remove usefull links menu"
    ''' <summary>
    ''' Modal dialog. When it raises LinkAdded, AddUseFullLinkToMenu appends the new item while the
    ''' dialog is still open.
    ''' </summary>
    Private Sub mntAddUsefullLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddUsefullLink.Click
        Dim pfrmAdd As New frmAddingUsefullLink
        AddHandler pfrmAdd.LinkAdded, AddressOf AddUseFullLinkToMenu
        pfrmAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' The new item stores the proper-cased name and the URL and uses HandleUsefullMenuClicks for
    ''' clicks. Clearing the other checks first leaves it as the only checked item, which is the one
    ''' the remove command deletes.
    ''' </summary>
    Private Sub AddUseFullLinkToMenu(ByVal pstrLinkName As String, ByVal pstrLinkUrl As String)
        Dim e As New EventHandler(AddressOf HandleUsefullMenuClicks)
        Dim lobjLinkMenuItem As New cmpMenuItem(StrConv(pstrLinkName, VbStrConv.ProperCase), pstrLinkUrl, e)
        RemoveAllCheckBox_UsefullLink()
        lobjLinkMenuItem.Checked = True
        mnuUseFullLinks.MenuItems.Add(lobjLinkMenuItem)
        AddHandler lobjLinkMenuItem.Select, AddressOf HandleSelect
    End Sub

    ''' <summary>
    ''' Reads OpenReportsInBrowser from app settings. If the key is missing or invalid, the error is
    ''' only written to debug output and the flag stays False, so the link opens in an MDI child
    ''' window instead. Links with a blank or missing URL do nothing.
    ''' </summary>
    Private Sub HandleUsefullMenuClicks(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim objReader As New System.Configuration.AppSettingsReader()
        Dim pblnOpenInBrowser As Boolean
        Dim pstrLinkName As String = CType(sender, cmpMenuItem).Text
        Dim pstrLinkURL As String = CType(sender, cmpMenuItem).GetLinkURL
        Try
            pblnOpenInBrowser = CType(objReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmMDI", ex.Message)
        End Try

        If Not pstrLinkURL Is Nothing AndAlso pstrLinkURL.Trim.Length > 0 Then
            If pblnOpenInBrowser = True Then
                ' Embedded quotes are stripped and the URL is wrapped in quotes, so it reaches the
                ' browser as a single argument. Shell does not wait for the process.
                Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE " & """" & pstrLinkURL.Replace("""", "") & """", AppWinStyle.NormalFocus, False)
            Else
                Dim frm As New frmUseFullLinks(pstrLinkURL, pstrLinkName)
                frm.MdiParent = gfrmMDIMain
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the first checked menu item, then the first line of UsefullLinks.txt whose text
    ''' before "|" matches it. The rebuilt text, with CRLF after each remaining line, is passed to
    ''' WriteLinkToFile.
    ''' </summary>
    Private Sub mntRemoveUsefullLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRemoveUsefullLink.Click
        Dim lint As Int16
        Dim lstrSelectedMenuText As String
        For lint = 0 To mnuUseFullLinks.MenuItems.Count - 1
            If mnuUseFullLinks.MenuItems(lint).Checked = True Then
                lstrSelectedMenuText = mnuUseFullLinks.MenuItems(lint).Text
                mnuUseFullLinks.MenuItems.Remove((mnuUseFullLinks.MenuItems(lint)))
                Exit For
            End If
        Next
        ' With no checked item, neither the menu nor the file is changed.
        If lstrSelectedMenuText Is Nothing Then Exit Sub

        Dim pstrLinks As ArrayList = ReadUsefullLinks("UsefullLinks.txt")
        For lint = 0 To pstrLinks.Count - 1
            Dim lstrUsefullLink As String = CType(pstrLinks(lint), String)
            Dim seperator As Char() = New Char(0) {"|"c}
            ' The name is everything before the first "|". For "EXCHANGE|url", the name "EXCHANGE"
            ' still matches the proper-cased menu text "Exchange" because both sides are trimmed
            ' and upper-cased.
            Dim lstrMenuText As String = lstrUsefullLink.Split(seperator)(0)

            If lstrMenuText.Trim.ToUpper = lstrSelectedMenuText.Trim.ToUpper Then
                pstrLinks.RemoveAt(lint)
                Exit For
            End If
        Next

        Dim pobjLinkFile As New System.Text.StringBuilder
        For lint = 0 To pstrLinks.Count - 1
            pobjLinkFile.Append(pstrLinks(lint))
            pobjLinkFile.Append(ControlChars.CrLf)
        Next

        WriteLinkToFile("UsefullLinks.txt", pobjLinkFile.ToString, False)
    End Sub

    ''' <summary>
    ''' Highlighting an item moves the single check mark onto it, so the remove command acts on the
    ''' last item the user pointed at.
    ''' </summary>
    Private Sub HandleSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        Call RemoveAllCheckBox_UsefullLink()
        CType(sender, cmpMenuItem).Checked = True
    End Sub

    ''' <summary>
    ''' Opening this menu clears every check, so removal needs an item to be highlighted afterwards.
    ''' </summary>
    Private Sub mntAddUsefullLink_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddUsefullLink.Popup
        Call RemoveAllCheckBox_UsefullLink()
    End Sub

    Private Sub RemoveAllCheckBox_UsefullLink()
        Dim lint As Int16
        For lint = 0 To mnuUseFullLinks.MenuItems.Count - 1
            mnuUseFullLinks.MenuItems(lint).Checked = False
        Next
    End Sub
#End Region

    Private Sub mntCharts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntCharts.Click
        OpenChartExe(Nothing)
    End Sub

    Private Sub OpenChartExe(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        OpenChartWindow("")
    End Sub

    ''' <summary>
    ''' Builds a broadcast message and queues it as if it had arrived, with no sender. For ("Order
    ''' sent", "B") the text is "57|||Order sent~|O|B"; a blank indicator leaves only "57|||Order
    ''' sent". The indicator must not be Nothing, because Trim is called on it.
    ''' </summary>
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        Dim lstrMessage As String
        If (pstrBuySellIndicator.Trim.Length > 0) Then
            lstrMessage = "57|||" & pstrMessage & "~|O|" & pstrBuySellIndicator.Trim
        Else
            lstrMessage = "57|||" & pstrMessage
        End If
        Dim lobjtempMsgEvent As New MessageArrivedEventArgs(lstrMessage)
        AddMessageToQueue(Nothing, lobjtempMsgEvent)
        lobjtempMsgEvent = Nothing
    End Sub

    ''' <summary>
    ''' Looks for the order book among registered popups by the fixed key "frmListOrders" and
    ''' focuses it only when it is visible.
    ''' </summary>
    Private Sub SetFocusToOrderBook()
        If Not gfrmPopupWinColl Is Nothing Then
            Dim lfrmOrderBook As frmListOrders
            If gfrmPopupWinColl.ContainsKey("frmListOrders") Then
                lfrmOrderBook = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
                If Not lfrmOrderBook Is Nothing AndAlso lfrmOrderBook.Visible Then
                    lfrmOrderBook.SetFocus(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any resize that does not minimize the window snaps it back to maximized, so the MDI window
    ''' cannot be left in the normal state.
    ''' </summary>
    Private Sub frmMDI_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub mntExchangeReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExchangeReport.Click
        OpenExchangeReport(Nothing)
        ' Disabled after the first click, even when the report was already open and nothing new
        ' was shown.
        mntExchangeReport.Enabled = False
    End Sub

    ''' <summary>
    ''' No MdiParent is set, so this report always opens as a separate top-level window.
    ''' </summary>
    Private Sub OpenExchangeReport(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmExchangeAdminReport), True, False, False) = True Then Exit Sub
        Dim objfrmExchangeReport As New frmExchangeAdminReport
        objfrmExchangeReport.Show()
    End Sub

    Private Sub mntOrdTrdSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOrdTrdSummary.Click
        OpenOrdTrdSummary(Nothing)
    End Sub

#Region "Nested Types"
    ''' <summary>
    ''' Groups the target objects, names and argument values needed to call a named function on a
    ''' form.
    ''' </summary>
    Private Structure FuncInfo
        Public ClassObject As IBaseForm
        Public TargetObject As IBaseForm
        Public ClassName As String
        Public FormNameForInvoke As String
        Public FunctionName As String
        Private mstrParameterNames As String()
        Public ParameterValues As Object()

        Public Property ParameterNames() As String()
            Get
                Return mstrParameterNames
            End Get
            Set(ByVal Value As String())
                ' A single blank name is normalised to Nothing, so "no parameters" and {" "} read
                ' back the same way.
                If Not Value Is Nothing Then
                    If Value.Length = 1 AndAlso Value(0).Trim = "" Then Value = Nothing
                End If
                mstrParameterNames = Value
            End Set
        End Property
    End Structure

    Private Delegate Sub AddMessageInUIThread(ByVal strMsg As String, ByVal pstrColor As String())
    Private Delegate Sub HidePanelOnDifferentThread()
    Public Delegate Sub LDBSummaryEventEventHandler()
    Private Delegate Sub LogOutDelegate(ByVal pintLogOutIndicator As Integer, ByVal pstrMessage As String)

    Private Enum MBP_Structure As Integer
        LogTime = 1
        Exchange = 2
        Market = 3
        Token = 4
        LTP = 8
        LTTime = 13
    End Enum

    Public Delegate Sub MessageArrivedDelegate(ByVal pstrMessage As String)
    Private Delegate Sub MessageSending(ByVal pstrMessage As String)
    Public Delegate Sub RefreshActivityLogAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshNetPositionBookAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshOrderBookAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshTradeBookAfterPartialDownloadEventHandler()
    Public Delegate Sub SetBorderStyleToStatusBarPanelDelegate(ByRef sender As System.Windows.Forms.StatusBarPanel, ByVal pstrValue As System.Windows.Forms.BorderStyle)
    Public Delegate Sub SetTextToStatusBarPanelDelegate(ByRef sender As System.Windows.Forms.StatusBarPanel, ByVal pstrText As String)
    Public Delegate Sub SetTextToUIControlDelegate(ByRef sender As Object, ByVal pstrText As String)
#End Region

End Class

#Region "Class to contain the format of Message Properties"
''' <summary>
''' Plain holder for one message display entry: the form and column it targets, the value, and the
''' colour and font used for buy/sell display. No property validates its input.
''' </summary>
Public Class MessageProperties
    Private mstrFormName As String
    Private mstrColumnName As String
    Private mstrValue As String
    Private mobjColor As System.Drawing.Color
    Private mobjFont As System.Drawing.Font
    Public Sub New()

    End Sub

    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal Value As String)
            mstrValue = Value
        End Set
    End Property
    Public Property ColumnName() As String
        Get
            Return mstrColumnName
        End Get
        Set(ByVal Value As String)
            mstrColumnName = Value
        End Set
    End Property
    Public Property FormName() As String
        Get
            Return mstrFormName
        End Get
        Set(ByVal Value As String)
            mstrFormName = Value
        End Set
    End Property

    Public Property BuySellColor() As System.Drawing.Color
        Get
            Return mobjColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mobjColor = Value
        End Set
    End Property
    Public Property BuySellFont() As System.Drawing.Font
        Get
            Return mobjFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            mobjFont = Value
        End Set
    End Property
End Class
#End Region
