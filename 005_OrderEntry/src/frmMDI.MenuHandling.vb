Option Strict Off
Option Explicit On

Imports Constants
Imports Constants.General
Imports GUI

Imports System.Xml.Serialization

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region " Menu Handling / Dynamic Menu Binding  "

#Region " Shortcut Key Handling Block "

    ''' <summary>
    ''' This function allows the user to add any new script from Inside any ActiveMWMBpControl/ frmMultilegMW Window
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddScript(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Modified on 13-11-2009 for LDB
        If ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                ' The multileg window adds an equity script here, while AddContract adds a
                ' derivative one.
                CType(Me.ActiveMdiChild, frmMultiLegMW).AddScript(MKT_EQUITY)
            End If
        End If
        'End of Modifications for LDB
    End Sub

    ''' <summary>
    ''' This function allows the user to add a new script even when the Market watch is not active but any other form is currenly ACTIVE
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddNewScript(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If ActiveMdiChild IsNot Nothing Then     'Added on 13-11-2009 for LDB (Reason : If the currently active window is MDI then by pressing CTRL + E the active MDI was being checked... and the width of MDI was increasing)
            If ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                CType(ActiveMdiChild, frmMultiLegMW).OpenSecuritySearch()
            ElseIf gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then

            Else
                gfrmActiveMarketWatch.OpenSecuritySearch()
            End If
        End If
    End Sub

    Private Sub mntAddContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddContract.Click
        AddNewContract()
    End Sub

    ''' <summary>
    ''' This function allows the user to add a new contract from the MARKET WATCH
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddContract(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                CType(Me.ActiveMdiChild, frmMultiLegMW).AddScript(MKT_DERIVATIVE)
                Exit Sub
            ElseIf gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then

            Else
                gfrmActiveMarketWatch.OpenContractSearch(EX_NORVEVO_VALUE, MKT_DERIVATIVE_VALUE)
            End If
        End If 'Added on 13-11-2009 for LDB (Reason : If the currently active window is MDI then by pressing CTRL + Shift+ E the active MDI was being checked... and the width of MDI was increasing)
    End Sub

    ''' <summary>
    ''' This function allows the user to add a new contract even when the Market watch is NOT active but any other form is currenly ACTIVE
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddNewContract(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        'Modified on 13-11-2009 for LDB

        If ActiveMdiChild IsNot Nothing Then   'Added on 13-11-2009 for LDB (Reason : If the currently active window is MDI then by pressing CTRL + Shift+ E the active MDI was being checked... and the width of MDI was increasing)
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                CType(ActiveMdiChild, frmMultiLegMW).OpenContractSearch(EX_NORVEVO_VALUE, MKT_DERIVATIVE_VALUE)
            Else

                If gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then

                Else
                    gfrmActiveMarketWatch.OpenContractSearch(EX_NORVEVO_VALUE, MKT_DERIVATIVE_VALUE)
                End If

            End If
        End If
        'End of Modifications for LDB
    End Sub

    Private Sub mntAddNORVEVOCurrencyContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddNORVEVOCurrencyContract.Click
        AddNorvevoCurrencyContract()
    End Sub

    ''' <summary>
    ''' This function allows the user to add a new currency Contract (Exchange -> NORVEVO, Instrument - CURRENCY )
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddNorvevoCurrencyContract(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        'Modified on 13-11-2009 for LDB
        If ActiveMdiChild IsNot Nothing Then     'Added on 13-11-2009 for LDB (Reason : If the currently active window is MDI then by pressing CTRL + Alt + C the active MDI was being checked... and the width of MDI was not increasing)
            ' Only the multileg market watch responds to this action.
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                CType(ActiveMdiChild, frmMultiLegMW).OpenContractSearch(EX_NORVEVO_VALUE, MKT_CURRENCY_VALUE)
            End If
            'End of Modifications for LDB
        End If
    End Sub

    Private Sub mntAddBSECurrencyContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddBSECurrencyContract.Click
        AddBSECurrencyContract()

    End Sub

    ''' <summary>
    ''' This function allows the user to add a new currency Contract (Exchange -> BSE, Instrument - CURRENCY )
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddBSECurrencyContract(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        'Modified on 13-11-2009 for LDB

        If ActiveMdiChild IsNot Nothing Then                         'Added on 13-11-2009 for LDB ( Reason: The alt+Shift+B was causing null reference exception when no window is activated)
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                ' The exchange id is looked up at run time from EX_USE rather than taken from a
                ' constant.
                CType(ActiveMdiChild, frmMultiLegMW).OpenContractSearch(gobjUtilityEMS.GetExchangeId(EX_USE), MKT_CURRENCY_VALUE)

            End If
        End If
        'End of Modifications for LDB
    End Sub

    Private Sub mntAddNCDEXContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddNCDEXContract.Click
        AddNCDEXContract()

    End Sub

    ''' <summary>
    ''' This function allows the user to add a new NCDEX Contract (Exchange -> NCDEX, Instrument - COMMODITIES )
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub AddNCDEXContract(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        'Modified on 13-11-2009 for LDB

        If ActiveMdiChild IsNot Nothing Then     'Added on 13-11-2009 for LDB  (Reason :on clicking  alt +N the active MDI was being checked... and the width of MDI was increasing)
            If ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
                CType(ActiveMdiChild, frmMultiLegMW).OpenContractSearch(EX_NCDEX_VALUE, MKT_COMMODITIES_VALUE)
            End If
        End If
        'End of Modifications for LDB

    End Sub

    Private Sub mntdeleteScript_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntdeleteScript.Click
        DeleteScript()
    End Sub

    ''' <summary>
    ''' This function does a check if the user clicks on alt +Z then the scrip in the market watch , which is curently ACTIVE
    ''' is deleted.
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub DeleteScript(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        ' Nothing is deleted while the buy/sell control is showing.
        If ctlBuySellControl.Visible = False Then
            Dim lngCounter As Long
            For lngCounter = LBound(gfrmMarketWatch) To UBound(gfrmMarketWatch)
                If Not gfrmMarketWatch(lngCounter) Is Nothing Then
                    If gfrmMarketWatch(lngCounter).IsDisposed = False Then
                        ' Deletes from the market watch whose window is the active MDI child, then
                        ' stops.
                        If Me.ActiveMdiChild IsNot Nothing AndAlso gfrmMarketWatch(lngCounter).Handle.GetHashCode = Me.ActiveMdiChild.Handle.GetHashCode Then
                            gfrmMarketWatch(lngCounter).DeleteScrip()
                            Exit For
                        End If
                    End If
                Else
                    gfrmMarketWatch(lngCounter) = Nothing
                End If
            Next
        End If

    End Sub

#End Region

#Region " BuySell Window Specific OnClick Handlers"

    Private Sub mntMBP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMBP.Click
        ShowMarketByPrice(Nothing)
    End Sub

    Private Sub lblBuyDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CMBuyOrder(Nothing)
    End Sub

    Private Sub lblSellDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CMSellOrder(Nothing)
    End Sub

    Private Sub lblOrderDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call mntOrders_Click(Me, New System.EventArgs)
    End Sub

    Private Sub lblMBP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowMarketByPrice(New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F6))
    End Sub

    Private Sub lblNet_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenNetPosition(New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F8))
    End Sub

    Private Sub lblTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenTradeBook(New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F9))
    End Sub

    Private Sub lblMargin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call mntRMS_Click(Me, New System.EventArgs)
    End Sub

    Private Sub lblDP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenDP(New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.D))
    End Sub

    Private Sub lblBank_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call mntBankTransaction_Click(Me, New System.EventArgs)
    End Sub

    Private Sub lblBuyDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub lblBuyDisplay_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub lblBuyDisplay_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub lblReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        OpenDailyReport()

    End Sub

    Private Sub lblDPTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDpTransfer.Click

        OpenDPTransfer(Nothing)

    End Sub


#End Region

#Region " Window List Handling "

    ''' <summary>
    ''' Displays handles for open child forms for selection of particular form , directly from menu structure.This is achieved by adding dynamic menu ,adding current open windows to MDI Menu
    ''' Structure .
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuWindows_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWindows.Popup
        ShowWindowMdi()
    End Sub
    Public Sub ShowWindowMdi(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        ' The list is rebuilt on every popup. Without clearing it first, entries would repeat.
        RemoveChildFormsMenuItem()
        Dim intItemCntr As Integer
        Dim frmWindows As System.Windows.Forms.Form
        For Each frmWindows In Me.MdiChildren
            ' Hidden children are skipped and take no number.
            If frmWindows.Visible Then
                intItemCntr = intItemCntr + 1
                Dim frmItem As cmpMenuItem
                Try
                    ' The text is prefixed with an access key, for example "&1 Orders". Only the
                    ' first character after & is the key, so entries 1 and 10 share the key 1.
                    ' Forms that are not cmpForm make the cast throw, and the fallback below uses
                    ' Text instead.
                    frmItem = New cmpMenuItem("&" + CStr(intItemCntr) + " " + CType(frmWindows, cmpForm).MyText, frmWindows)
                Catch ex As Exception
                    frmItem = New cmpMenuItem("&" + CStr(intItemCntr) + " " + frmWindows.Text, frmWindows)
                End Try
                If Not frmWindows.MdiParent.ActiveMdiChild Is Nothing Then
                    ' Marks the active child with a check.
                    If frmWindows.MdiParent.ActiveMdiChild.Handle.GetHashCode = frmWindows.Handle.GetHashCode Then
                        frmItem.Checked = True
                    End If
                End If
                mnuWindows.MenuItems.Add(frmItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes Child Form names from Window menu structure , inorder to provide only the available forms
    ''' </summary>
    ''' <returns>True</returns>
    ''' <remarks></remarks>
    Public Function RemoveChildFormsMenuItem() As Boolean

        ' The count is taken once, because the For bound is read only once while items are removed
        ' inside the loop.
        Dim cnt As Integer = mnuWindows.MenuItems.Count
        Dim i As Integer
        For i = 0 To cnt - 1
            ' After removals the list is shorter than cnt, so the loop stops when the index
            ' reaches the current count.
            If i = mnuWindows.MenuItems.Count Then
                Exit For
            End If
            Dim mnuItem As System.Windows.Forms.MenuItem = mnuWindows.MenuItems.Item(i)
            ' Only cmpMenuItem entries, which are the window entries added by ShowWindowMdi, are
            ' removed. Fixed menu items stay.
            If mnuItem.GetType Is GetType(cmpMenuItem) Then
                mnuWindows.MenuItems.Remove(mnuItem)
                ' Steps back so the item that moved into this slot is checked next.
                i -= 1
            End If
        Next
        Return True

    End Function

#End Region


#Region " Market Data Windows - Launch Handlers "

    Private Sub mntUserExchangeIdentifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntUserExchangeIdentifier.Click, mntEmployeeUserExchangeIdentifier.Click
        OpenUserExchangeIdentifier()
    End Sub

    Private Sub OpenUserExchangeIdentifier(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        'Check if given window is already open in currently open windows
        If IsFormAlreadyOpen(GetType(frmUserExchangeIdentifier)) Then
            Exit Sub
        End If

        'Create new instance of the window and show to user
        Dim frmItem As New frmUserExchangeIdentifier

        'Open the window inside this MDI when child windows are used
        If gblnMDIChild Then frmItem.MdiParent = Me
        frmItem.Show()

    End Sub

#End Region


    Public Function IsFormAlreadyOpen(ByVal pobjType As Type, Optional ByVal pblnMakeFormActive As Boolean = True, Optional ByVal pblnAutoRefreshIfActive As Boolean = False, Optional ByVal pblnFrmSecContract As Boolean = False) As Boolean
        'Traverse through all the forms which are open for each child and check for type of window and make the window
        'active if we find a window of the same type

        Dim frmForm As Form

        For Each frmForm In Me.MdiChildren
            ' frmMultiLegMW is never treated as already open, so any number of these may exist.
            If frmForm.GetType IsNot GetType(frmMultiLegMW) Then
                ' The match is on the exact type, so a subclass of pobjType does not count.
                If frmForm.GetType Is pobjType Then
                    If pblnMakeFormActive Then
                        If pblnFrmSecContract Then
                            ' When pblnFrmSecContract is set, the found window is unlinked from
                            ' the market watch.
                            CType(frmForm, cmpForm).IS_MWLinked = False
                        End If

                        ' Windows shown in a tab are brought forward through AddTabPage.
                        If CType(frmForm, cmpForm).IS_OpenInTab Then
                            AddTabPage(CType(frmForm, GUI.cmpForm), True)
                        Else
                            frmForm.Activate()
                        End If

                    End If

                    ' When pblnAutoRefreshIfActive is set, clicking the AcceptButton refreshes the
                    ' window that was found.
                    If pblnAutoRefreshIfActive Then
                        If frmForm.AcceptButton IsNot Nothing Then
                            frmForm.AcceptButton.PerformClick()
                        End If
                    End If
                    Return True
                End If
            End If
        Next


        'Anybody can call this method to check for windows which contains child-windows
        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            ' Popup windows are keyed by the type's Name alone, without its namespace. They are
            ' always brought forward, whatever pblnMakeFormActive says.
            If gfrmPopupWinColl.ContainsKey(pobjType.Name) Then
                frmForm = gfrmPopupWinColl(pobjType.Name)
                AddTabPage(CType(frmForm, cmpForm), True)
                Return True
            End If
        End If
        Return False
    End Function


#Region " Order Status Window interactions "

    ''' <summary>
    ''' Suppresses the backspace key
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lbxMsg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Chr(8) is the backspace character.
        If e.KeyChar = Chr(8) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Suppresses the Delete key
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lbxMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

#End Region


#End Region

#Region " DAILY ACTIVITY  REPORT "

    Private Sub mntLatestReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntLatestReports.Click
        OpenDailyReport()
    End Sub

    Public Sub OpenDailyReport(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        ' Report windows get no MdiParent, so they always open as top-level forms.
        If IsFormAlreadyOpen(GetType(frmReportDaily)) Then
        Else

            Dim frmItem As New frmReportDaily
            frmItem.Show()
        End If
    End Sub

    Private Sub mntLimitsSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntLimitsSummary.Click
        OpenLimitsSummary()
    End Sub

    Private Sub OpenLimitsSummary(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        'Limit summary
        If IsFormAlreadyOpen(GetType(frmLimitsSummary)) Then
            Exit Sub
        End If

        'Create new instance of the Limits Summary Window and show to user
        Dim frmItem As New frmLimitsSummary
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        frmItem.Show()

    End Sub


    Private Sub mntEmployeeUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntEmployeeUsers.Click
        OpenEmployeeUsers()
    End Sub

    Private Sub OpenEmployeeUsers(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        'Employee users
        If IsFormAlreadyOpen(GetType(frmEmployeeUsers)) Then
            Exit Sub
        End If

        'Create new instance of the Employee Users Window and show to user
        Dim frmItem As New frmEmployeeUsers
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        frmItem.Show()

    End Sub

    Private Sub mntAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAbout.Click
        OpenAboutUs()
    End Sub

    Private Sub OpenAboutUs(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        ' A modal dialog, which blocks the main window until it is closed.
        Dim frmItem As New frmAbout

        frmItem.ShowDialog()

    End Sub

#End Region

#Region " Manage User Security - frmAdminMessagePopup "


    Private Sub mntAdminMessages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAdminMessages.Click
        OpenAdminUserAlertMessages()
    End Sub

    Private Sub OpenAdminUserAlertMessages(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmUserAlertMessages)) Then
            ' Reads the open instance from gfrmPopupWinColl by its type name, so that instance
            ' must be registered there.
            Dim frmItemTemp As frmUserAlertMessages = gfrmPopupWinColl.Item("frmUserAlertMessages")
            frmItemTemp.setLoginDetails()
            frmItemTemp.RefreshForm()
            frmItemTemp.Activate()
            Exit Sub
        End If

        'Create new instance of the User Alert Messages Window and show to user
        Dim frmItem As New frmUserAlertMessages
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        frmItem.Visible = True
        Try

            frmItem.Show()
        Catch ex As Exception
            Trace.WriteLine("OpenAdminUserAlertMessages : " & ex.Message)
        End Try
    End Sub

    Private Sub mntMarketAlerts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMarketAlerts.Click
        OpenMarketAlertMessages()
    End Sub

    Private Sub OpenMarketAlertMessages(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        ' There is one shared market alerts window. It is created on first use and reused after
        ' that, and it is restored from minimised every time.
        If gfrmMarketAlerts Is Nothing Then
            gfrmMarketAlerts = New frmMarketAlerts()
        End If
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            gfrmMarketAlerts.MdiParent = Me
        End If
        gfrmMarketAlerts.WindowState = FormWindowState.Normal
        gfrmMarketAlerts.Visible = True
        gfrmMarketAlerts.Show()
        gfrmMarketAlerts.Activate()
        gfrmMarketAlerts.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
    End Sub


#End Region

#Region " Manage User Security - frmRolesAction Form "

    Private Sub mntRolesActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRolesActions.Click
        OpenUserRoles()
    End Sub

    Private Sub OpenUserRoles(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmUserRoles)) Then
            Exit Sub
        End If

        'Create new instance of the frmUserRoles Window and show to user
        Dim frmItem As New frmUserRoles
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        frmItem.Show()

    End Sub

#End Region

#Region " Manage User Security - frmRoleUsers Form "
    Private Sub mntRoleUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRoleUser.Click
        OpenRoleUsers()
    End Sub

    Private Sub OpenRoleUsers(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmRoleUsers)) Then

            Exit Sub
        End If

        'Create new instance of the frmRoleUsers Window and show to user
        Dim frmItem As New frmRoleUsers
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        frmItem.Show()

    End Sub

#End Region

#Region " Manage User Security - frmProfile Form "

    Private Sub mntProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntProfiles.Click
        OpenProfile()
    End Sub

    Private Sub OpenProfile(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmProfile)) Then
            Exit Sub
        End If

        'Create new instance of the Profile Window and show to user
        Dim frmItem As New frmProfile
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If

        frmItem.Show()

    End Sub
#End Region

#Region "LockTerminal & LogOut"


    Private Sub mtnLockTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtnLockTerminal.Click
        Call LockTerminal(pblnLockExplicitly:=True)
    End Sub

    Private Sub tmrLock_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrLock.Tick
        Call LockTerminal(pblnLockExplicitly:=False)
    End Sub
    Private Sub tmrForceFullConnect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrForceFullConnect.Tick

        ' Forces a full reconnect at most once per 1800 s (30 minutes), and only when
        ' gblnUseForceFullReconnect is set. mdteLastForceFullReconnect starts at the default Date,
        ' so the first tick with the flag set reconnects at once.
        If DateDiff(DateInterval.Second, mdteLastForceFullReconnect, Now) >= 1800 AndAlso gblnUseForceFullReconnect = True Then
            ' The timer is stopped while reconnecting so that a tick cannot start a second
            ' reconnect partway through.
            tmrForceFullConnect.Stop()
            mdteLastForceFullReconnect = Now
            ' Uses the same path as the menu item, so the menu is also greyed out for
            ' RECONNECT_DISABLE_TIME.
            ReConnectServer()
            tmrForceFullConnect.Start()
        End If
    End Sub

    Private Sub LockTerminal(Optional ByVal pblnLockExplicitly As Boolean = False)
        ' Locks when idle seconds reach glngLockInterval, which is in milliseconds (for example
        ' 300000 ms gives 300 s), or when the user locks from the menu. It never locks twice while
        ' gblnTerminalLocked is already True.
        If ((DateDiff(DateInterval.Second, gdteLastTime, Now)) >= (glngLockInterval / 1000) Or pblnLockExplicitly = True) AndAlso gblnTerminalLocked = False Then
            ' While the LDB summary download is unfinished, the lock is skipped. gdteLastTime is
            ' not reset, so the next tick tries again.
            If (gblnLDBSelf = True OrElse gblnLDBAll = True) AndAlso gblnLDBSummary_DownloadComplete = False Then
                Exit Sub
            End If
            ' The flag is set before the modal dialog opens. tmrLock keeps ticking while the
            ' dialog is up, so later ticks skip this branch and can only reach the logout branch
            ' below.
            gblnTerminalLocked = True

            ' Each lock builds a new dialog. The field keeps the current one so that the logout
            ' branch can close it.
            If mfrmLockTerminal IsNot Nothing Then
                mfrmLockTerminal.Dispose()
                mfrmLockTerminal = Nothing
            End If
            mfrmLockTerminal = New frmLockTerminal
            ' With gblnDoNotCloseMWonLock set, the main window stays as it is and the market watch
            ' and MBP windows stay open.
            If gblnDoNotCloseMWonLock = True Then
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' DO Not Close MW Window when setting "gblnDoNotCloseMWonLock = True"
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Else
                gfrmMDIMain.ToggleWindowState(FormWindowState.Minimized)
                gfrmMDIMain.SendMWAndMBPCloseMessage()
            End If
            Dim myDialogresult As DialogResult = mfrmLockTerminal.ShowDialog(Me)
            If myDialogresult = Windows.Forms.DialogResult.OK Then
                'for reseting time
                tmrLock.Stop()
                gdteLastTime = Now
                tmrLock.Start()

                gblnTerminalLocked = False
                Dim blnLoginCondition As Boolean = True
                ' When there are no login details, the user counts as logged in.
                If Not gobjUtilityLoginDetails Is Nothing Then
                    blnLoginCondition = gobjUtilityLoginDetails.LoginDone
                End If

                ' Restores the main window only after a finished login, outside MDI shutdown, and
                ' only if the lock minimised it.
                If blnLoginCondition AndAlso gblnMDIClosing = False AndAlso gblnDoNotCloseMWonLock = False Then
                    gfrmMDIMain.ToggleWindowState(FormWindowState.Normal)
                    ' The lock closed the windows' subscriptions (SendMWAndMBPCloseMessage).
                    SendMWAndMBPMessage(gobjReceiveSocket)
                End If
            ElseIf myDialogresult = Windows.Forms.DialogResult.Abort Then

            End If
        ElseIf (DateDiff(DateInterval.Second, gdteLastTime, Now)) >= (glngLogOutInterval / 1000) Then
            ' Closes the open lock dialog. This ends the ShowDialog call above before the logout
            ' runs.
            If Not mfrmLockTerminal Is Nothing Then mfrmLockTerminal.CloseExpilitly()
            ' Stops tmrLock so that no further lock or logout ticks fire after logout. SetLastTime
            ' also stops recording activity.
            tmrLock.Stop()
            gblnTerminalLocked = False
            LogOut(3, "", False)        'Idle Interval to Logout time over
        End If

    End Sub

    ''' <summary>
    ''' Sets the time to current time which is used to check for terminal INACTIVITY
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLastTime()

        ' Activity is recorded only while tmrLock runs, so input after logout does not move the
        ' idle clock.
        If Not tmrLock Is Nothing AndAlso tmrLock.Enabled = True Then
            gdteLastTime = Now
        End If

    End Sub

#Region " SetLastTime Via Various Windows Messages "

    ''' <summary>
    ''' Switching between MDI children counts as user activity.
    ''' </summary>
    Protected Overrides Sub OnMdiChildActivate(ByVal e As System.EventArgs)

        SetLastTime()
        MyBase.OnMdiChildActivate(e)

    End Sub


    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)


        Select Case m.Msg

            ' These are the Win32 mouse move, button down and double-click messages. Button up
            ' messages are not counted.
            Case 512, 513, 515, 516, 518, 519, 521
                'Mouse move and mouse button messages
                SetLastTime()

            ' WM_PARENTNOTIFY reaches this form when a child window is clicked, so those clicks
            ' count as activity too.
            Case 528
                'WM_PARENTNOTIFY
                SetLastTime()

        End Select


        ' The message is always passed on, so default window handling is unchanged.
        MyBase.DefWndProc(m)

    End Sub

#End Region


    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Any dialog key counts as user activity for the idle lock.
        SetLastTime()
        Return MyBase.ProcessDialogKey(keyData)

    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'Set Last Time
        SetLastTime()

        ' Only Ctrl+Tab is looked at here. When a topmost popup is visible, Ctrl+Tab cycles the
        ' popup windows instead of the MDI children. Other keys are not handed to the base, so the
        ' menus' shortcuts (set from the key map) only show; frmMDI_KeyDown's key map runs them.
        Select Case keyData

            Case Keys.Control Or Keys.Tab
                If Not isTopmostFormVisible(False) Then
                    Return MyBase.ProcessCmdKey(msg, keyData)
                Else
                    ShiftBetweenPopupWindows(False)
                    Return True
                End If
        End Select



    End Function


#End Region

#Region " Manage User Security --ListExercise "

    Private Sub mntListExercise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntListExercise.Click
        ListExercise()
    End Sub

    Private Sub ListExercise(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmListExercise)) Then
            Exit Sub
        End If
        'Create new instance of the List Exercise Window and show to user
        Dim frmItem As New frmListExercise
        If gblnMDIChild Then
            'Open the window inside this MDI when child windows are used
            frmItem.MdiParent = Me
        End If
        ' The caption mentions delivery only when NCDEX is a valid exchange.
        If gobjUtilityEMS.IsValidExchange(EX_NCDEX_VALUE) Then
            frmItem.MyText = "List Exercise /Delivery"
        Else
            frmItem.MyText = "List Exercise"
        End If
        frmItem.Show()

    End Sub

#End Region

#Region " Manage Re - connect initiation from user interface level "

    Private WithEvents mobjReConnectTimer As System.Windows.Forms.Timer

#Region " RECONNECT HANDLER "

    Private Sub mntReConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntReConnect.Click
        ReConnectServer()
    End Sub

    Private Sub ReConnectServer(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        Try
            ' Each reconnect builds a new timer. The menu item stays disabled until that timer
            ' ticks after RECONNECT_DISABLE_TIME ms.
            If mobjReConnectTimer IsNot Nothing Then
                mobjReConnectTimer.Stop()
                mobjReConnectTimer.Dispose()
            End If
            mobjReConnectTimer = New System.Windows.Forms.Timer
            mobjReConnectTimer.Interval = RECONNECT_DISABLE_TIME

            AddHandler mobjReConnectTimer.Tick, AddressOf ReConnectTimerTick
            'Disable the reconnection ability
            'grey out the menu
            If mblnDynamicmenu = False Then
                mntReConnect.Enabled = False
            End If
            ' Over a socket, the receiver is stopped and dropped. Over HTTP, only mblnReconnect is
            ' set, and other code acts on it.
            If gblnConnectOnHTTP = False Then

                'Stop the receiving socket
                If Not gobjReceiveSocket Is Nothing Then

                    Try
                        ' A failure while stopping is traced, and the reference is still cleared.
                        gobjReceiveSocket.stop = True
                    Catch excp As Exception
                        Trace.WriteLine("ReConnectServer : Error while Stopping Receiving , still continuing " & excp.Message)
                    End Try

                    gobjReceiveSocket = Nothing

                End If
            Else
                mblnReconnect = True
            End If
            mobjReConnectTimer.Start()
        Catch ex As Exception
            Trace.WriteLine("ReConnectServer : " & ex.Message)
        End Try
    End Sub


    Private Sub ReConnectTimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
        If mblnDynamicmenu = False Then
            mntReConnect.Enabled = True
        End If
        ' The timer fires once: it is stopped and released on its first tick.
        mobjReConnectTimer.Stop()
        mobjReConnectTimer = Nothing
    End Sub

#End Region

#End Region

#Region " MyHistory, My Portfolio and My Payout "

    Private Sub mntMyHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMyHistory.Click
        OpenMyHistory()
    End Sub

    Private Sub OpenMyHistory(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmReportHistory)) Then
        Else
            Dim frmItem As New frmReportHistory
            frmItem.Show()
        End If

    End Sub

    Private Sub mntMyPortFolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMyPortFolio.Click
        OpenMyPortFolio()
    End Sub

    Private Sub OpenMyPortFolio(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmReportPortFolio)) Then
        Else
            Dim frmItem As New frmReportPortFolio
            frmItem.Show()
        End If
    End Sub

    Private Sub mtnMyPayOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtnMyPayOut.Click
        OpenMyPayOut()
    End Sub

    Private Sub OpenMyPayOut(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmReportPayOut)) Then
        Else
            Dim frmItem As New frmReportPayOut
            frmItem.Show()
        End If
    End Sub

#End Region

#Region " Trade"

    Private Sub mntBuyELRANIXFunds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntELRANIXFund.Click
        OpenELRANIXFund()
    End Sub

    Private Sub OpenELRANIXFund(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmELRANIXFunds)) Then
            Exit Sub
        End If
        'Create new instance of the ELRANIXFunds Window and show to user
        Dim frmItem As New frmELRANIXFunds

        frmItem.Show()
    End Sub

    Private Sub mntELRANIXStocks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntELRANIXStocks.Click
        OpenELRANIXStock()
    End Sub

    Private Sub OpenELRANIXStock(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(frmELRANIXStocks)) Then
            Exit Sub
        End If
        'Create new instance of the ELRANIXStock Window and show to user
        Dim frmItem As New frmELRANIXStocks

        frmItem.Show()
    End Sub
#End Region

#Region "NCDEX Contracts"
    Private Sub mntNCDEXContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntNCDEXContracts.Click
        OpenNCDEXContracts()
    End Sub
    Private Sub OpenNCDEXContracts(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        ' An open window is reused, and its search panel is cleared instead of opening a second
        ' window.
        If IsFormAlreadyOpen(GetType(Search.frmContractNCDEX)) Then
            Dim frmItem As Search.frmContractNCDEX = DirectCast(GetHandleFormAlreadyOpen(GetType(Search.frmContractNCDEX)), Global.Search.frmContractNCDEX)
            frmItem.ResetSearchPanel()
        Else
            Dim frmItem As New Search.frmContractNCDEX
            frmItem.IS_MWLinked = False
            If gblnMDIChild Then
                frmItem.MdiParent = Me
            End If
            frmItem.Show()
        End If
    End Sub
#End Region

#Region "NMCE CONTRACTS"
    Private Sub mntNMCEContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntNMCEContracts.Click
        OpenNMCEContracts()
    End Sub

    Private Sub OpenNMCEContracts(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        ' The fourth argument unlinks an already open window from the market watch, which matches
        ' new instances (IS_MWLinked = False). NCDEX does not pass it, so an open NCDEX window
        ' keeps its link state.
        If IsFormAlreadyOpen(GetType(Search.frmContractNMCE), True, False, True) Then
            Dim frmItem As Search.frmContractNMCE = CType(GetHandleFormAlreadyOpen(GetType(Search.frmContractNMCE)), Global.Search.frmContractNMCE)
            frmItem.ResetSearchPanel()
        Else
            Dim frmItem As New Search.frmContractNMCE
            frmItem.IS_MWLinked = False
            If gblnMDIChild Then
                frmItem.MdiParent = Me
            End If
            frmItem.Show()
        End If
    End Sub
#End Region
#Region "NMCE WAREHOUSE DETAILS"
    Private Sub mntNMCEWarehouseDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntNMCEWarehouseDetails.Click
        OpenNMCEWareHouseDetails()
    End Sub

    ''' <summary>
    ''' Starts Internet Explorer as a separate process. Process.Start throws if iexplore.exe cannot
    ''' be found.
    ''' </summary>
    Private Shared Sub OpenNMCEWareHouseDetails(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)
        Dim objProcess As New System.Diagnostics.Process
        Dim objStartInfo As New System.Diagnostics.ProcessStartInfo

        With objStartInfo
            .Arguments = "www.nmce.com"
            .FileName = "iexplore.exe"
        End With

        With objProcess
            .StartInfo = objStartInfo
            .Start()
        End With
    End Sub

#End Region

#Region "MCX Contracts"
    Private Sub mntMCXContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMCXContracts.Click
        OpenMCXContracts()
    End Sub

    Private Sub OpenMCXContracts(Optional ByVal pobjEvent As System.Windows.Forms.KeyEventArgs = Nothing)

        If IsFormAlreadyOpen(GetType(Search.frmContractMCX), True, False, True) Then
            Dim frmItem As Search.frmContractMCX = CType(GetHandleFormAlreadyOpen(GetType(Search.frmContractMCX)), Global.Search.frmContractMCX)
            frmItem.ResetSearchPanel()
        Else
            Dim frmItem As New Search.frmContractMCX
            frmItem.IS_MWLinked = False
            If gblnMDIChild Then
                frmItem.MdiParent = Me
            End If
            frmItem.Show()
        End If
    End Sub
#End Region

#Region "MCX Currency Contracts"
    Private Sub mntMCXCurrencyContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMCXCurrencyContracts.Click
        OpenMCXCurrencyContracts(Nothing)

    End Sub

#End Region


End Class
