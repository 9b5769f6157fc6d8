' Menu handlers of the MDI main window that open, reuse or bring forward its child windows: market
' watches, order and trade books, limits, margins, contract searches, messages and account
' dialogs. Most Click handlers forward to an Open routine that takes KeyEventArgs, passing Nothing
' or a synthetic key such as F3, F9 or F10. Most routines first look for a live instance through
' IsFormAlreadyOpen, GetHandleFormAlreadyOpen or the gfrmPopupWinColl collection and reuse it.
' Otherwise they build a new form, attach it to this window when gblnMDIChild is set, and show it.
' The order, trade and RMS routines hand off to the frmMasters child when it is the active MDI
' child. State shared across calls lives in globals such as gfrmMessages, gfrmMarketWatch,
' gfrmFloatingOrder and gstrActivePopupWin.
Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


    ''' <summary>
    ''' Slot 0 of gfrmMessages holds the admin message window. A new one is built only when the slot
    ''' is empty or its form has been disposed; otherwise the existing form is shown again.
    ''' </summary>
    Private Sub OpenAdminMessages(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim blnNewWindow As Boolean = False

        If gfrmMessages(0) Is Nothing Then
            blnNewWindow = True
        ElseIf gfrmMessages(0).IsDisposed Then
            blnNewWindow = True
        End If

        If blnNewWindow Then
            gfrmMessages(0) = New frmMessages()
            ' A fresh window is laid out as a 100-pixel strip across the full width of the main
            ' window, from its left edge. A reused window keeps whatever size it has.
            gfrmMessages(0).Left = 0
            gfrmMessages(0).Height = 100
            gfrmMessages(0).Width = Me.Width
            If gblnMDIChild Then
                ' Only in MDI mode is the form attached to this window; with gblnMDIChild off it
                ' opens as a top-level form, and the same rule is repeated by most routines below.
                gfrmMessages(0).MdiParent = Me
            End If
            gfrmMessages(0).Text = "Admin Messages"
        End If
        gfrmMessages(0).Show()
    End Sub

    Private Sub mntExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntExit.Click
        'Exit Menu
        CloseApplication(Nothing)
    End Sub
    ''' <summary>
    ''' Me.Close on the MDI parent also closes its MDI children, and any FormClosing handler of this
    ''' form can still cancel it.
    ''' </summary>
    Private Sub CloseApplication(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Exit Key : Ctrl +X
        Me.Close()
    End Sub
    Private Sub mntNewMarketWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntNewMarketWatch.Click
        OpenNewMarketWatch(Nothing)
    End Sub
    Private Sub OpenNewMarketWatch(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'NewMarketWatch Menu
        If IsFormAlreadyOpen(GetType(frmMaintainArbritrageMarketWatch), True, False, False) = True Then Exit Sub

        ' Declared As Object, so MdiParent and Show are resolved late-bound at run time. This
        ' window is always made an MDI child here, whatever gblnMDIChild says.
        Dim dobjMarketWatch As Object
        dobjMarketWatch = New frmMaintainArbritrageMarketWatch
        dobjMarketWatch.MdiParent = Me
        dobjMarketWatch.Show()
    End Sub
    Private Sub mntCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCascade.Click
        ' LayoutMdi arranges only the MDI children of this window, so forms opened top-level
        ' because gblnMDIChild is off are not moved.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub mntTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTileHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub mntTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTileVertical.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub mntOpenMarketWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMarketWatch.Click
        OpenMarketWatch(Nothing)
    End Sub
    Private Sub mntMyHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMyHomePage.Click
        OpenMyHomePage(Nothing)
    End Sub
    Private Sub OpenMyHomePage(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'MyHomePage Menu
        'My HomePage : Ctrl + 1
        If IsFormAlreadyOpen(GetType(frmMasters), True, False, False) = True Then
            ' When frmMasters is already open, the existing instance is fetched and activated
            ' instead of building a second home page.
            Dim dfrm As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
            dfrm.Activate()
            Exit Sub
        End If

        Dim objfrmMasters As New frmMasters
        If gblnMDIChild Then
            objfrmMasters.MdiParent = Me
        End If
        objfrmMasters.Show()
    End Sub

    Private Sub mntMultipleMw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMultipleMw.Click
        OpenMultipleMWs(Nothing)
    End Sub

    Private Sub OpenMultipleMWs(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' There is no already-open check here, so each call adds another frmMultipleMW window.
        Dim objfrmMultipleMW As New frmMultipleMW
        objfrmMultipleMW.MdiParent = Me
        objfrmMultipleMW.Show()
    End Sub

    Private Sub OpenMarketWatch(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'MarketWatchList
        Dim lfrmMarketWatchList As New frmListMarketWatch
        ' ShowDialog blocks until the list is closed, and a new list is built on every call.
        lfrmMarketWatchList.ShowDialog()
    End Sub
    Private Sub mntIPAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntIPAddress.Click
        OpenIPAddress(Nothing)
    End Sub
    ''' <summary>
    ''' Exits when a list is already open. A new window is forced to Normal state, and Activate
    ''' after Show brings it in front of other MDI children.
    ''' </summary>
    Private Sub OpenIPAddress(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'IPAddress Menu
        If IsFormAlreadyOpen(GetType(frmListIPAddress), True, False, False) = True Then Exit Sub
        Dim lfrmIPAddress As New frmListIPAddress

        If gblnMDIChild Then
            lfrmIPAddress.MdiParent = Me
        End If
        lfrmIPAddress.WindowState = FormWindowState.Normal
        lfrmIPAddress.Show()
        lfrmIPAddress.Activate()
    End Sub

    Private Sub mntTrades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTrades.Click
        'Trades Menu
        OpenTradeBook(New System.Windows.Forms.KeyEventArgs(Keys.F9))
    End Sub
    ''' <summary>
    ''' The trade book has two destinations. When frmMasters is the active MDI child, its "T" view
    ''' is activated inside it; otherwise the stand-alone frmListTrades window is reused or created.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'F9 : Trades Key
        'FindTrades : Key for accessing the Trades
        'function from the main menu

        Dim lfrmListTrades As frmListTrades

        Try
            ' Any exception while probing the active child is absorbed by the empty Catch, and
            ' control then falls through to the stand-alone window.
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim objForm As frmMasters
                    objForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    If objForm IsNot Nothing Then
                        objForm.ActivateChildForm("T")
                        objForm.Activate()
                        objForm = Nothing
                    End If
                    ' Exits even if the frmMasters handle came back Nothing, so the stand-alone
                    ' book is not opened while the home page is the active child.
                    Exit Sub
                End If
            End If
        Catch objEx As Exception
        End Try

        If IsFormAlreadyOpen(GetType(frmListTrades), True, False, False) = True Then
            ' If GetHandleFormAlreadyOpen finds no handle, the open instance is taken from
            ' gfrmPopupWinColl under the key "frmListTrades". Reuse means refreshing its controls,
            ' showing it and rerunning FindTrades.
            lfrmListTrades = GetHandleFormAlreadyOpen(GetType(frmListTrades))
            If lfrmListTrades Is Nothing Then
                lfrmListTrades = gfrmPopupWinColl.Item("frmListTrades")
            End If
            lfrmListTrades.RefreshControls()
            lfrmListTrades.Show()
            lfrmListTrades.Visible = True
            ' DoEvents lets pending show and paint messages run, so the window is on screen before
            ' FindTrades starts.
            System.Windows.Forms.Application.DoEvents()
            lfrmListTrades.FindTrades(True, True, "", "", "", "", "", Nothing)
            Exit Sub
        End If

        ' The wait cursor covers only the building of a new window. The empty Catch around Show
        ' keeps the cursor reset below reachable if Show throws.
        Me.Cursor = Cursors.WaitCursor

        lfrmListTrades = New frmListTrades

        If gblnMDIChild Then
            lfrmListTrades.MdiParent = Me
        End If
        Try
            lfrmListTrades.Visible = True
            lfrmListTrades.Show()
        Catch objEx As Exception
        End Try

        ' SetPrefix(True) runs after Show, so the form is already visible when it is called.
        lfrmListTrades.SetPrefix(True)

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub mntInstitutionalTrades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntInstitutionalTrades.Click
        OpenInstitutionalTradeBook(Nothing)
    End Sub
    ''' <summary>
    ''' Unlike the trade book, there is no frmMasters redirect. Reuse refreshes controls and reruns
    ''' FindTrades on the open window without calling Show; otherwise a new window is built as in
    ''' OpenTradeBook.
    ''' </summary>
    Public Sub OpenInstitutionalTradeBook(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lfrmInstitutionalClients As frmInstitutionalClients
        If IsFormAlreadyOpen(GetType(frmInstitutionalClients), True, False, False) = True Then
            lfrmInstitutionalClients = GetHandleFormAlreadyOpen(GetType(frmInstitutionalClients))
            If lfrmInstitutionalClients Is Nothing Then
                lfrmInstitutionalClients = gfrmPopupWinColl.Item("frmInstitutionalClients")
            End If
            lfrmInstitutionalClients.RefreshControls()
            lfrmInstitutionalClients.FindTrades(True, True, "", "", "", "", "", Nothing)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        lfrmInstitutionalClients = New frmInstitutionalClients

        If gblnMDIChild Then
            lfrmInstitutionalClients.MdiParent = Me
        End If
        Try
            lfrmInstitutionalClients.Visible = True
            lfrmInstitutionalClients.Show()
        Catch objEx As Exception
        End Try

        lfrmInstitutionalClients.SetPrefix(True)

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub mntRightsLimits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRightsLimits.Click
        OpenRightLimits(Nothing)
    End Sub
    Private Sub OpenRightLimits(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Ctrl + U: RightLimits Menu
        Dim lfrmRight As frmListRightLimits = GetHandleFormAlreadyOpen(GetType(frmListRightLimits))
        If lfrmRight Is Nothing OrElse lfrmRight.IsDisposed = True Then
            lfrmRight = New frmListRightLimits
            If gblnMDIChild Then
                lfrmRight.MdiParent = Me
            End If
            ' WindowState is reset to Normal only for a new window; a reused one keeps its current
            ' state.
            lfrmRight.WindowState = FormWindowState.Normal
        End If
        lfrmRight.Show()
        lfrmRight.Activate()
    End Sub
    Private Sub mntExchLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntExchLimit.Click
        OpenCMExchangeLimit(Nothing)
    End Sub
    Private Sub OpenCMExchangeLimit(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        'Ctrl + E: ExchangeLimit Menu
        Dim lfrmExchlimit As frmCMExchangeLimit = GetHandleFormAlreadyOpen(GetType(frmCMExchangeLimit))
        If lfrmExchlimit Is Nothing OrElse lfrmExchlimit.IsDisposed = True Then
            lfrmExchlimit = New frmCMExchangeLimit
            ' The title follows gstrExchLimitMemType after trimming and upper-casing, so "c "
            ' gives "Clearing Member Limit" and " t" gives "Trading Member Limit". Any other value
            ' leaves the form's own caption, and only new windows are retitled.
            If gstrExchLimitMemType.Trim.ToUpper = "C" Then
                lfrmExchlimit.Text = "Clearing Member Limit"
            ElseIf gstrExchLimitMemType.Trim.ToUpper = "T" Then
                lfrmExchlimit.Text = "Trading Member Limit"
            End If
            If gblnMDIChild Then
                lfrmExchlimit.MdiParent = Me
            End If
            lfrmExchlimit.WindowState = FormWindowState.Normal
        End If
        lfrmExchlimit.Show()
        lfrmExchlimit.Activate()
    End Sub
    ''' <summary>
    ''' This uses the same handle-or-create pattern as OpenCMExchangeLimit for frmExchangeLimit, but
    ''' without the member-type caption.
    ''' </summary>
    Private Sub OpenExchangeLimit(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        'Ctrl + E: ExchangeLimit Menu
        Dim lfrmExchlimit As frmExchangeLimit = GetHandleFormAlreadyOpen(GetType(frmExchangeLimit))
        If lfrmExchlimit Is Nothing OrElse lfrmExchlimit.IsDisposed = True Then
            lfrmExchlimit = New frmExchangeLimit
            If gblnMDIChild Then
                lfrmExchlimit.MdiParent = Me
            End If
            lfrmExchlimit.WindowState = FormWindowState.Normal
        End If
        lfrmExchlimit.Show()
        lfrmExchlimit.Activate()
    End Sub
    Private Sub mntSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSecurities.Click
        OpenSecurities(Nothing)
    End Sub
    Private Sub OpenSecurities(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Securities
        Dim lfrmListSecurity As Search.frmSecurity

        ' An open search window is not recreated. Its search panel is reset, and the method exits
        ' without calling Show or Activate here.
        If IsFormAlreadyOpen(GetType(Search.frmSecurity), True, False, True) = True Then
            lfrmListSecurity = GetHandleFormAlreadyOpen(GetType(Search.frmSecurity))
            lfrmListSecurity.ResetSearchPanel()
            Exit Sub
        End If
        lfrmListSecurity = New Search.frmSecurity
        If gblnMDIChild Then
            lfrmListSecurity.MdiParent = Me
        End If
        ' IS_MWLinked is set to False before Show, so the value is in place when the form first
        ' loads.
        lfrmListSecurity.IS_MWLinked = False
        lfrmListSecurity.Show()
    End Sub
    Private Sub mntRMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRMS.Click
        OpenRMS(New System.Windows.Forms.KeyEventArgs(Keys.F10))
    End Sub
    ''' <summary>
    ''' This follows the same two-way routing as OpenTradeBook, with "M" as the frmMasters child
    ''' key.
    ''' </summary>
    Public Sub OpenRMS(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'F10 :UserDetail
        Dim lfrmUserMarginDetail As frmUserMarginDetail
        Try
            ' When no MDI child is active, ActiveMdiChild is Nothing and reading its GetType
            ' raises an exception. The empty Catch absorbs it, and control continues to the
            ' stand-alone window.
            If gfrmMDIMain.ActiveMdiChild.GetType IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                Dim objForm As frmMasters
                objForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                If objForm IsNot Nothing Then
                    objForm.ActivateChildForm("M")
                    objForm.Activate()
                    objForm = Nothing
                End If
                Exit Sub
            End If
        Catch objEx As Exception
        End Try

        ' An already open frmUserMarginDetail gets no further work here; unlike the trade book, it
        ' is not refreshed.
        If IsFormAlreadyOpen(GetType(frmUserMarginDetail), True, False, False) = True Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        lfrmUserMarginDetail = New frmUserMarginDetail
        If gblnMDIChild Then
            lfrmUserMarginDetail.MdiParent = Me
        End If
        Try
            ' SetPrefix receives an empty string here, where the other books pass True. It runs
            ' before Show, inside the same Try.
            lfrmUserMarginDetail.SetPrefix("")
            lfrmUserMarginDetail.Show()
        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntMargins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMargins.Click
        'Margins
        OpenContractMargin(Nothing)
    End Sub
    Private Sub OpenContractMargin(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Contract Margin
        Dim lfrmListContractMargin As frmListContractMargin = GetHandleFormAlreadyOpen(GetType(frmListContractMargin))
        ' This uses the handle-or-create pattern of OpenRightLimits but leaves WindowState alone.
        ' The wait cursor spans both the lookup and the Show.
        Me.Cursor = Cursors.WaitCursor
        If lfrmListContractMargin Is Nothing OrElse lfrmListContractMargin.IsDisposed = True Then
            lfrmListContractMargin = New frmListContractMargin
            If gblnMDIChild Then
                lfrmListContractMargin.MdiParent = Me
            End If
        End If
        lfrmListContractMargin.Show()
        lfrmListContractMargin.Activate()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub mntChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChangePassword.Click
        'Change Password
        OpenChangePassword(Nothing)
    End Sub
    ''' <summary>
    ''' A new modal dialog is built on each call, and the main window stays blocked until it closes.
    ''' </summary>
    Private Sub OpenChangePassword(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Ctrl + P
        Dim lfrmChangePwd As New frmChangePwd
        lfrmChangePwd.ShowDialog()
    End Sub
    Private Sub mntChangeTransactionPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChangeTransactionPassword.Click
        'Change Password
        OpenChangeTransactionPassword(Nothing)
    End Sub
    Private Sub OpenChangeTransactionPassword(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Ctrl + T
        Dim lfrmChangeTransPwd As New frmChangeTransPwd
        ' Same modal pattern as OpenChangePassword, for the transaction password dialog.
        lfrmChangeTransPwd.ShowDialog()
    End Sub
    Private Sub mntUserDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntUserDeposit.Click
        OpenUserDeposit(Nothing)
    End Sub
    ''' <summary>
    ''' Exits when a deposit list is already open. A new window is forced to Normal state and
    ''' activated after Show.
    ''' </summary>
    Private Sub OpenUserDeposit(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'User Deposit
        If IsFormAlreadyOpen(GetType(frmListUserDeposit), True, False, False) = True Then Exit Sub
        Dim lfrmUserDeposit As New frmListUserDeposit

        If gblnMDIChild Then
            lfrmUserDeposit.MdiParent = Me
        End If
        lfrmUserDeposit.WindowState = FormWindowState.Normal
        lfrmUserDeposit.Show()
        lfrmUserDeposit.Activate()
    End Sub
    Private Sub mntActivityLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntActivityLog.Click
        OpenActivityLog(Nothing)
    End Sub
    Private Sub OpenActivityLog(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Activity Log
        If IsFormAlreadyOpen(GetType(frmListActivityLog), True, False, False) = True Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim lfrmActivityLog As New frmListActivityLog
        If gblnMDIChild Then
            lfrmActivityLog.MdiParent = Me
        End If
        ' Here SetPrefix(True) runs before Show, and both sit in a Try whose empty Catch keeps the
        ' cursor reset reachable.
        Try
            lfrmActivityLog.SetPrefix(True)
            lfrmActivityLog.Show()
        Catch objex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub mntBhavCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBhavCopy.Click
        'Bhavcopy
        OpenBhavCopy(Nothing)
    End Sub

    ''' <summary>
    ''' When a frmBhavCopy is already open, nothing further happens here. The Else branch builds a
    ''' new one under a wait cursor.
    ''' </summary>
    Private Sub OpenBhavCopy(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Ctrl + O
        If IsFormAlreadyOpen(GetType(frmBhavCopy), True, False, False) = True Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim lfrmBhavCopy As New frmBhavCopy
            If gblnMDIChild Then
                lfrmBhavCopy.MdiParent = Me
            End If
            lfrmBhavCopy.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub mntContracts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntContracts.Click
        'Contracts
        OpenContracts(Nothing)
    End Sub
    Private Sub OpenContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        'Ctrl + O
        Dim lfrmListContract As Search.frmContract

        ' This is the same search-window pattern as OpenSecurities: reset the open window's panel,
        ' or build a new unlinked one.
        If IsFormAlreadyOpen(GetType(Search.frmContract), True, False, True) = True Then
            lfrmListContract = GetHandleFormAlreadyOpen(GetType(Search.frmContract))
            lfrmListContract.ResetSearchPanel()
            Exit Sub
        End If
        lfrmListContract = New Search.frmContract
        If gblnMDIChild Then
            lfrmListContract.MdiParent = Me
        End If
        lfrmListContract.IS_MWLinked = False
        lfrmListContract.Show()
    End Sub
    Private Sub mntNorvevoCurrencyContracts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntNorvevoCurrencyContracts.Click
        'Ctrl + O
        OpenNorvevoCurrencyContracts(Nothing)
    End Sub
    Private Sub OpenNorvevoCurrencyContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmNorvevoCurrencyContracts As Search.frmContractNorvevoCurrency

        ' Same search-window pattern as OpenContracts, applied to frmContractNorvevoCurrency.
        If IsFormAlreadyOpen(GetType(Search.frmContractNorvevoCurrency), True, False, True) = True Then
            lfrmNorvevoCurrencyContracts = GetHandleFormAlreadyOpen(GetType(Search.frmContractNorvevoCurrency))
            lfrmNorvevoCurrencyContracts.ResetSearchPanel()
            Exit Sub
        End If
        lfrmNorvevoCurrencyContracts = New Search.frmContractNorvevoCurrency
        lfrmNorvevoCurrencyContracts.IS_MWLinked = False
        If gblnMDIChild Then
            lfrmNorvevoCurrencyContracts.MdiParent = Me
        End If
        lfrmNorvevoCurrencyContracts.Show()
    End Sub


    'BSE Currency Contract-01/11/2010 (change)
    Private Sub mntBSECurrencyContracts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBSECurrencyContracts.Click
        'Ctrl + O
        OpenBSECurrencyContracts(Nothing)
    End Sub
    Private Sub OpenBSECurrencyContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmBSECurrencyContracts As Search.frmContractBSECurrency

        If IsFormAlreadyOpen(GetType(Search.frmContractBSECurrency), True, False, True) = True Then
            lfrmBSECurrencyContracts = GetHandleFormAlreadyOpen(GetType(Search.frmContractBSECurrency))
            lfrmBSECurrencyContracts.ResetSearchPanel()
            Exit Sub
        End If
        lfrmBSECurrencyContracts = New Search.frmContractBSECurrency
        ' MyText is copied from this menu item's caption, so renaming the menu item changes what
        ' the form receives.
        lfrmBSECurrencyContracts.MyText = mntBSECurrencyContracts.Text
        lfrmBSECurrencyContracts.IS_MWLinked = False
        If gblnMDIChild Then
            lfrmBSECurrencyContracts.MdiParent = Me
        End If
        lfrmBSECurrencyContracts.Show()
    End Sub

    Private Sub mntMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMessages.Click
        OpenUserSMSMAILAlertMessages(Nothing)
    End Sub
    Private Sub OpenUserSMSMAILAlertMessages(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        '  Ctrl + E
        If IsFormAlreadyOpen(GetType(frmUserAlertMessages), True, False, False) = True Then
            Exit Sub
        End If
        Dim lfrmUserAlertMessages As New frmUserAlertMessages
        If gblnMDIChild Then
            lfrmUserAlertMessages.MdiParent = Me
        End If
        lfrmUserAlertMessages.Show()
    End Sub
    Private Sub mntUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntUsers.Click
        OpenUserSearch(Nothing)
    End Sub
    Private Sub OpenUserSearch(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' A new frmUser is created only when none is already open.
        If IsFormAlreadyOpen(GetType(frmUser), True, False, False) = True Then
            Exit Sub
        End If

        Dim lfrmUser As New frmUser
        If gblnMDIChild Then
            lfrmUser.MdiParent = Me
        End If
        lfrmUser.Show()
    End Sub
    Private Sub mntOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOrders.Click
        'Orders Menu
        OpenOrderList(New KeyEventArgs(Keys.F3))
    End Sub
    ''' <summary>
    ''' Routing mirrors OpenTradeBook with the child key "O". Reuse reads the window only from
    ''' gfrmPopupWinColl and refreshes controls after DoEvents, rather than before Show.
    ''' </summary>
    Public Sub OpenOrderList(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        'FindOrders : Key for accessing the Orders
        'function from the main menu

        Dim lfrmListOrders As frmListOrders
        Try
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim objForm As frmMasters
                    objForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    If objForm IsNot Nothing Then
                        objForm.ActivateChildForm("O")
                        objForm.Activate()
                        objForm = Nothing
                    End If
                    Exit Sub
                End If
            End If

        Catch objEx As Exception
        End Try


        If IsFormAlreadyOpen(GetType(frmListOrders), True, False, False) = True Then
            lfrmListOrders = gfrmPopupWinColl.Item("frmListOrders")
            lfrmListOrders.Show()
            lfrmListOrders.Visible = True
            System.Windows.Forms.Application.DoEvents()
            lfrmListOrders.RefreshControls()
            lfrmListOrders.ListOrders(True, True, "", "", "", "", "", "", Nothing)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        'Assigning the Orders form to a variable
        lfrmListOrders = New frmListOrders

        If gblnMDIChild Then
            lfrmListOrders.MdiParent = Me
        End If
        lfrmListOrders.Visible = True

        'Calling the Order's book show method
        Try
            lfrmListOrders.Show()
        Catch objEx As Exception
        End Try
        lfrmListOrders.SetPrefix(True)
        ' Focus moves to the inherited list control after SetPrefix, so keyboard input goes to the
        ' order list as soon as it opens.
        lfrmListOrders.ctlInheritedList.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This follows the same flow as the order book's stand-alone path, without frmMasters routing
    ''' or a wait cursor. On reuse it reruns ListOrdTrdSummary(True, True).
    ''' </summary>
    Private Sub OpenOrdTrdSummary(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lfrmOrdTrdSummary As frmOrdTrdSummary
        If IsFormAlreadyOpen(GetType(frmOrdTrdSummary), True, False, False) = True Then
            lfrmOrdTrdSummary = gfrmPopupWinColl.Item("frmOrdTrdSummary")
            lfrmOrdTrdSummary.Show()
            lfrmOrdTrdSummary.Visible = True
            System.Windows.Forms.Application.DoEvents()
            lfrmOrdTrdSummary.RefreshControls()
            lfrmOrdTrdSummary.ListOrdTrdSummary(True, True)
            Exit Sub
        End If

        lfrmOrdTrdSummary = New frmOrdTrdSummary

        If gblnMDIChild Then
            lfrmOrdTrdSummary.MdiParent = Me
        End If
        lfrmOrdTrdSummary.Visible = True

        Try
            lfrmOrdTrdSummary.Show()
        Catch objEx As Exception
        End Try
        lfrmOrdTrdSummary.SetPrefix(True)
        lfrmOrdTrdSummary.ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' Both steps can run. A visible order book gets SetFocus(True) when gstrActivePopupWin names
    ''' it as the active popup and SetFocus(False) otherwise; a hidden or absent one is skipped.
    ''' Then frmMasters gets SetFocus when it is the active MDI child.
    ''' </summary>
    Public Sub ShowOrderBookCancel(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListOrders As frmListOrders
        If gfrmPopupWinColl IsNot Nothing Then
            lfrmListOrders = gfrmPopupWinColl.Item("frmListOrders")
            If lfrmListOrders IsNot Nothing Then
                If lfrmListOrders.Visible = True Then
                    If gstrActivePopupWin = "frmListOrders" Then
                        lfrmListOrders.SetFocus(True)
                    Else
                        lfrmListOrders.SetFocus(False)
                    End If
                End If
            End If
        End If

        Try
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim objForm As frmMasters
                    objForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    If objForm IsNot Nothing Then
                        objForm.SetFocus()
                    End If
                    Exit Sub
                End If
            End If

        Catch objEx As Exception
        End Try

    End Sub

    Public Sub ShowOrderBookModify(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' A visible floating order window takes priority: it is activated, and neither the order
        ' book nor frmMasters is asked to modify.
        If gfrmFloatingOrder IsNot Nothing Then
            If gfrmFloatingOrder.Visible = True Then
                gfrmFloatingOrder.Activate()
                Exit Sub
            End If
        End If

        Dim lfrmListOrders As frmListOrders
        If gfrmPopupWinColl IsNot Nothing Then
            lfrmListOrders = gfrmPopupWinColl.Item("frmListOrders")
            If lfrmListOrders IsNot Nothing Then
                If lfrmListOrders.Visible = True Then
                    If gstrActivePopupWin = "frmListOrders" Then
                        ' setFocusForModify receives the same active-popup flag that
                        ' ShowOrderBookCancel passes to SetFocus.
                        lfrmListOrders.setFocusForModify(True)
                    Else
                        lfrmListOrders.setFocusForModify(False)
                    End If

                End If
            End If
        End If

        Try
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim objForm As frmMasters
                    objForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    If objForm IsNot Nothing Then
                        ' When frmMasters is the active child, the modify request goes to its
                        ' EditOrder, after the order book step above has already run.
                        objForm.EditOrder()
                    End If
                    Exit Sub
                End If
            End If

        Catch objEx As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Walks indices 0 to gintNumberOfMarketWatch - 1, so a count of 3 visits 0, 1 and 2, and a
    ''' count of 0 or less runs no iterations. Empty slots and disposed windows are skipped, so only
    ''' live market watches reload their colour settings.
    ''' </summary>
    Private Sub RefreshMarketWatchColors()
        Dim intCounter As Integer

        For intCounter = 0 To gintNumberOfMarketWatch - 1
            If gfrmMarketWatch IsNot Nothing Then
                If gfrmMarketWatch(intCounter) IsNot Nothing Then
                    If gfrmMarketWatch(intCounter).IsDisposed = False Then
                        gfrmMarketWatch(intCounter).RefreshColorSettings()
                    End If
                End If
            End If
        Next

    End Sub
    Private Sub mntBroadcastMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBroadcastMessages.Click
        OpenBroadcastMessage(Nothing)
    End Sub
    ''' <summary>
    ''' Slot 1 of gfrmMessages holds the broadcast window. A live one goes to AddTabPage with True
    ''' instead of being shown again; an empty or disposed slot gets a fresh form, without the fixed
    ''' layout given to slot 0.
    ''' </summary>
    Private Sub OpenBroadcastMessage(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim blnNewWindow As Boolean = True
        If gfrmMessages(1) IsNot Nothing Then
            If gfrmMessages(1).IsDisposed = False Then
                AddTabPage(gfrmMessages(1), True)
                blnNewWindow = False
            End If
        End If

        If blnNewWindow = True Then
            gfrmMessages(1) = New frmMessages()
            If gblnMDIChild Then
                gfrmMessages(1).MdiParent = Me
            End If
            gfrmMessages(1).Show()
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' One handler serves three menu items, and sender is passed through so the clicked item's
    ''' caption can reach the form.
    ''' </summary>
    Private Sub mntUserLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntUserLimit.Click, mntUserGroupLimit.Click, mntSecurityLimit.Click
        OpenUserLimit(sender)
    End Sub
    Private Sub OpenUserLimit(ByVal sender As Object)
        ' Ctrl + G
        If IsFormAlreadyOpen(GetType(frmRightsLimits), True, False, False) = True Then
            Exit Sub
        End If
        Dim lfrmRightsLimit As New frmRightsLimits
        If gblnMDIChild Then
            lfrmRightsLimit.MdiParent = Me
        End If
        ' GetCallerName receives the clicked item's caption, and sender must be a MenuItem or
        ' CType throws InvalidCastException. Only a new window receives it, because an open
        ' frmRightsLimits makes the method exit first.
        lfrmRightsLimit.GetCallerName = CType(sender, MenuItem).Text
        lfrmRightsLimit.Show()
    End Sub
    Private Sub mntNetPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntNetPosition.Click
        If IsFormAlreadyOpen(sender.GetType, True, False, False) = True Then
            Exit Sub
        End If

        ' The net position book is opened with a synthetic F8 key event.
        OpenNetPosition(New System.Windows.Forms.KeyEventArgs(Keys.F8))
    End Sub

    ''' <summary>
    ''' Reuse looks up the handle, falling back to gfrmPopupWinColl under the key
    ''' "frmListNetPosition". Both the reused and the new window then get OpenNetPosition(Nothing):
    ''' the new one after Show, the reused one without being shown again.
    ''' </summary>
    Public Sub OpenNetPositionForAllData(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lfrmListNetPosition As frmListNetPosition

        If IsFormAlreadyOpen(GetType(frmListNetPosition), True, False, False) = True Then
            lfrmListNetPosition = GetHandleFormAlreadyOpen(GetType(frmListNetPosition))
            If lfrmListNetPosition Is Nothing Then
                lfrmListNetPosition = gfrmPopupWinColl.Item("frmListNetPosition")
            End If
            lfrmListNetPosition.OpenNetPosition(Nothing)
            Exit Sub
        End If
        lfrmListNetPosition = New frmListNetPosition
        If gblnMDIChild Then
            lfrmListNetPosition.MdiParent = Me
        End If

        Try
            lfrmListNetPosition.Show()
        Catch objex As Exception

        End Try
        lfrmListNetPosition.OpenNetPosition(Nothing)
    End Sub
End Class
