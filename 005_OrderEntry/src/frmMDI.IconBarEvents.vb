' Handles the main window's menu and icon-bar commands: it opens, reuses or refreshes child
' screens, sets the default exchange, logs off and tears down the session. Most Click handlers
' call an Open... method that takes a KeyEventArgs, so menu clicks and keyboard shortcuts share
' one path; clicks pass Nothing or a built key. Screens are looked up through
' GetHandleFormAlreadyOpen or IsFormAlreadyOpen and created only when none is found, and a new
' screen is parented to this window only when gblnMDIChild is set. The methods share global state:
' the current segment, the selected contract fields and token, the active market watch, the popup
' window collection and the default exchange. CloseAllForms runs one ordered pass over child
' forms, popups, global screens, connections, worker threads and queues, and reports through its
' Boolean whether that pass finished.
Option Strict Off
Option Explicit On

Imports Constants.General

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Variables"

#Region "Public"

    'Dynamic menu flag

    'Status bar panels

    'Default exchange menu items

#End Region

#Region "Private"

#End Region

#End Region


#Region "Icon Bar Events"

#Region "Ticket"

    ''' <summary>
    ''' If the active MDI child is the masters container, the net position view is switched to
    ''' inside it and the method returns without a separate window. Otherwise an open screen is
    ''' shown, refreshed and listed again, or a new one is created, loaded with saved settings,
    ''' listed and focused.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lobjfrmListNetPosition As frmListNetPosition
        Try
            ' The masters check sits in a Try, so an error while finding or activating the
            ' container falls through to the standalone path below instead of ending the call.
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim lfrmMasters As frmMasters
                    lfrmMasters = CType(GetHandleFormAlreadyOpen(GetType(frmMasters)), frmMasters)
                    If lfrmMasters IsNot Nothing Then
                        ' The letter is the key the masters container uses to pick its child view;
                        ' OpenDP uses the same pattern with "D".
                        lfrmMasters.ActivateChildForm("N")
                        lfrmMasters.Activate()
                        lfrmMasters = Nothing
                    End If
                    Exit Sub
                End If
            End If
        Catch Ex As Exception
            'Continue.
        End Try

        ' An open screen may not come back as a form handle; in that case it is fetched from
        ' gfrmPopupWinColl by its form name, so an instance kept in the popup collection is reused
        ' as well.
        If IsFormAlreadyOpen(GetType(frmListNetPosition), True, False, False) Then
            lobjfrmListNetPosition = CType(GetHandleFormAlreadyOpen(GetType(frmListNetPosition)), frmListNetPosition)
            If lobjfrmListNetPosition Is Nothing Then lobjfrmListNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
            lobjfrmListNetPosition.Show()
            lobjfrmListNetPosition.Visible = True
            ' DoEvents lets the shown form process pending messages and paint before the refresh
            ' and listing run on the same UI thread.
            Application.DoEvents()
            lobjfrmListNetPosition.RefreshControls()
            ' Both branches call ListNetPosition with the same arguments, so a reused screen ends
            ' up listing the same way as a newly created one.
            lobjfrmListNetPosition.ListNetPosition(True, True, "", "", "", Nothing, "")


        Else
            ' The wait cursor covers creation, loading of settings, the first listing and the
            ' focus move, and is reset only after all of them.
            Me.Cursor = Cursors.WaitCursor

            'Initialising net position form
            lobjfrmListNetPosition = New frmListNetPosition()
            If (gblnMDIChild) Then lobjfrmListNetPosition.MdiParent = Me
            ' Show is wrapped on its own so that a failure while showing still lets the settings,
            ' refresh and listing run on the created instance.
            Try
                lobjfrmListNetPosition.Show()
            Catch
                'Continue
            End Try

            'Load saved settings
            lobjfrmListNetPosition.SetPrefix(True)
            ' The order is settings, refresh, then listing, so the listing runs against controls
            ' already set up by SetPrefix and RefreshControls.
            lobjfrmListNetPosition.RefreshControls()
            lobjfrmListNetPosition.ListNetPosition(True, True, "", "", "", Nothing, "")
            lobjfrmListNetPosition.ctlInheritedList.Focus()

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The menu click builds a KeyEventArgs for Keys.D and goes through the same method the
    ''' keyboard path uses.
    ''' </summary>
    Private Sub mntDepositoryStocks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDepositoryStocks.Click
        OpenDP(New System.Windows.Forms.KeyEventArgs(Keys.D))
    End Sub

    ''' <summary>
    ''' Follows the same masters-container check as OpenNetPosition, using "D". When no container is
    ''' active it reuses or creates the user stocks screen and brings it forward.
    ''' </summary>
    Public Sub OpenDP(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lfrmUserStocks As frmUserStocks
        Try
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                    Dim lfrmMasters As frmMasters
                    lfrmMasters = CType(GetHandleFormAlreadyOpen(GetType(frmMasters)), frmMasters)
                    If lfrmMasters IsNot Nothing Then
                        lfrmMasters.ActivateChildForm("D")
                        lfrmMasters.Activate()
                        lfrmMasters = Nothing
                    End If
                    Exit Sub
                End If
            End If
        Catch Ex As Exception
            'Continue.
        End Try

        ' An already open DP screen is shown again instead of a second one being opened.
        lfrmUserStocks = CType(GetHandleFormAlreadyOpen(GetType(frmUserStocks)), frmUserStocks)
        Me.Cursor = Cursors.WaitCursor

        ' A disposed handle counts as absent, so a screen closed since it was registered is
        ' replaced by a new instance; calling Show on a disposed form would throw
        ' ObjectDisposedException.
        If lfrmUserStocks Is Nothing OrElse lfrmUserStocks.IsDisposed Then

            lfrmUserStocks = New frmUserStocks

            If (gblnMDIChild) Then lfrmUserStocks.MdiParent = Me
            ' Only a new instance is forced to Normal; a reused screen keeps whatever window state
            ' it already has.
            lfrmUserStocks.WindowState = FormWindowState.Normal

        End If
        ' Show and Activate run for both the reused and the new instance, so either one ends up
        ' visible and focused.
        lfrmUserStocks.Show()
        lfrmUserStocks.Activate()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Favourite Scrips "

    Private Sub mntDefaultNORVEVO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultNORVEVO.Click
        OpenDefaultNORVEVO()
    End Sub

#Region "For Setting Default Values"

    ''' <summary>
    ''' With the dynamic menu flag on, the string form of the exchange constant is taken from
    ''' gobjUtilityEMS; with it off, the menu item itself is passed. Both routes end in saving the
    ''' default exchange.
    ''' </summary>
    Private Sub OpenDefaultNORVEVO(Optional ByVal lblnIsFromDataBase As Boolean = False)

        'This method is used to set Pointer to NORVEVO Exchange as default
        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_NORVEVO_VALUE))
        Else
            SetDefaultExchange(mntDefaultNORVEVO)
        End If

    End Sub

    Private Sub mntDefaultBSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultBSE.Click
        OpenDefaultBSE()
    End Sub

    ''' <summary>
    ''' Same two-way choice as the method above, made for EX_BSE_VALUE or its menu item.
    ''' </summary>
    Private Sub OpenDefaultBSE(Optional ByVal lblnIsFromDataBase As Boolean = False)

        'This method is used to set Pointer to BSE Exchange as default
        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_BSE_VALUE))
        Else
            SetDefaultExchange(mntDefaultBSE)
        End If

    End Sub


    Private Sub mntDefaultNCDEX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultNCDEX.Click
        OpenDefaultNCDEX(Nothing)
    End Sub

    ''' <summary>
    ''' Same two-way choice, made for EX_NCDEX_VALUE or its menu item; the click handler passes
    ''' Nothing for the key argument.
    ''' </summary>
    Private Sub OpenDefaultNCDEX(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This method is used to set Pointer to NCDEX Exchange as default

        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_NCDEX_VALUE))
        Else
            SetDefaultExchange(mntDefaultNCDEX)
        End If

    End Sub

    Private Sub mntDefaultNMCE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultNMCE.Click
        OpenDefaultNMCE(Nothing)
    End Sub

    ''' <summary>
    ''' Same two-way choice, made for EX_NMCE_VALUE or its menu item.
    ''' </summary>
    Private Sub OpenDefaultNMCE(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This method is used to set Pointer to NMCE Exchange as default

        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_NMCE_VALUE))
        Else
            SetDefaultExchange(mntDefaultNMCE)
        End If

    End Sub

    Private Sub mntDefaultMCX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultMCX.Click
        OpenDefaultMCX(Nothing)
    End Sub

    ''' <summary>
    ''' Same two-way choice, made for EX_MCX_VALUE or its menu item.
    ''' </summary>
    Private Sub OpenDefaultMCX(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This method is used to set Pointer to MCX Exchange as default
        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_MCX_VALUE))
        Else
            SetDefaultExchange(mntDefaultMCX)
        End If

    End Sub

    Private Sub mntDefaultGBOT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDefaultGBOT.Click
        OpenDefaultGBOT(Nothing)
    End Sub

    ''' <summary>
    ''' Same two-way choice, made for EX_GBOT_VALUE or its menu item.
    ''' </summary>
    Private Sub OpenDefaultGBOT(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This method is used to set Pointer to GBOT Exchange as default

        If mblnDynamicmenu = True Then
            SetDefaultExchange(gobjUtilityEMS.GetExchangeString(EX_GBOT_VALUE))
        Else
            SetDefaultExchange(mntDefaultGBOT)
        End If

    End Sub

    ''' <summary>
    ''' Sets the default exchange and keeps it as Tools > User Settings does.
    ''' </summary>
    Private Shared Sub SetDefaultExchange(ByVal pstrDefaultExchange As String)
        ' The global and the buy/sell control's shared DEFAULT_EXCHANGE are set before the save,
        ' so the running session already uses the new exchange whichever save route follows.
        gstrDefaultExchange = pstrDefaultExchange
        OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange
        ' Either LDB flag selects the SQL save; for example gblnLDBSelf False with gblnLDBAll True
        ' still calls SaveUserSettingsSQL, and only both False falls back to SaveUserSettings.
        If gblnLDBSelf = True OrElse gblnLDBAll = True Then
            SaveUserSettingsSQL()
        Else
            SaveUserSettings()
        End If
    End Sub

#End Region

#End Region

#Region "List Login Info"

    Private Sub mntListLoginInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntListLoginInfo.Click
        OpenListLoginInfo(Nothing)
    End Sub

    Private Sub OpenListLoginInfo(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListLoginInfo As frmListLoginInfo

        'If form is already open just return
        If IsFormAlreadyOpen(GetType(frmListLoginInfo), True, False, False) Then Exit Sub

        'Initialising list login info form
        lfrmListLoginInfo = New frmListLoginInfo()
        ' Without gblnMDIChild the login info form opens as a separate top-level window; this
        ' method never brings an already open one forward itself.
        If (gblnMDIChild) Then lfrmListLoginInfo.MdiParent = Me

        lfrmListLoginInfo.Show()
    End Sub

#End Region

#Region "Details Selected Security"

    Private Sub mntDetailsSecurityContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDetailsSecurityContract.Click
        OpenDetailsSecurityContracts(Nothing)
    End Sub

    ''' <summary>
    ''' Reads only globals, which is why it can be Shared. It dispatches first on
    ''' gintCurrentSegment, compared as Double through CDbl, and then on the exchange id of
    ''' gstrFNOExchange, calling the matching Show... method on the active market watch. Without an
    ''' active market watch nothing happens.
    ''' </summary>
    Private Shared Sub OpenDetailsSecurityContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This method is used to open security details.
        If gintCurrentSegment = CDbl(MKT_EQUITY_VALUE) Then

            'If a valid exchange token is there then open
            If Not gfrmActiveMarketWatch Is Nothing Then

                ' Traced: an active child of another type with SetMultiFrmOnwer Nothing leaves
                ' here; an active frmMultiLegMW continues whatever SetMultiFrmOnwer holds; no
                ' active child but SetMultiFrmOnwer set also continues.
                If (gfrmMDIMain.ActiveMdiChild Is Nothing OrElse gfrmMDIMain.ActiveMdiChild.GetType IsNot GetType(frmMultiLegMW)) AndAlso gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then
                    Exit Sub
                End If
                ' Equity alone passes the CM symbol, series and exchange globals; every other
                ' segment passes the FNO symbol, instrument, expiry, option type and token.
                gfrmActiveMarketWatch.ShowSecurityDetails(gstrCMSymbol, gstrCMSeries, gstrCMExchange)
            End If

        ElseIf gintCurrentSegment = CDbl(MKT_DERIVATIVE_VALUE) Then

            'If a valid exchange token is there then open
            If Not gfrmActiveMarketWatch Is Nothing Then

                ' The same leave-early guard is repeated in each segment branch, so each branch
                ' checks it before any exchange dispatch.
                If (gfrmMDIMain.ActiveMdiChild Is Nothing OrElse gfrmMDIMain.ActiveMdiChild.GetType IsNot GetType(frmMultiLegMW)) AndAlso gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then
                    Exit Sub
                End If
                ' Only NORVEVO and BSE derivatives open; any other exchange id does nothing.
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NORVEVO_VALUE Then
                    gfrmActiveMarketWatch.ShowContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_BSE_VALUE Then
                    gfrmActiveMarketWatch.ShowBSEContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If

            End If

        ElseIf gintCurrentSegment = CDbl(MKT_COMMODITIES_VALUE) Then

            'If a valid exchange token is there then open
            If Not gfrmActiveMarketWatch Is Nothing Then

                If (gfrmMDIMain.ActiveMdiChild Is Nothing OrElse gfrmMDIMain.ActiveMdiChild.GetType IsNot GetType(frmMultiLegMW)) AndAlso gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then
                    Exit Sub
                End If
                ' Each commodity exchange id maps to its own Show...Contracts method; an id that
                ' matches none of the four shows nothing.
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NCDEX_VALUE Then
                    gfrmActiveMarketWatch.ShowNCDEXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NMCE_VALUE Then
                    gfrmActiveMarketWatch.ShowNMCEContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_MCX_VALUE Then
                    gfrmActiveMarketWatch.ShowMCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_GBOT_VALUE Then
                    gfrmActiveMarketWatch.ShowGBOTContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If

            End If

        ElseIf gintCurrentSegment = CDbl(MKT_CURRENCY_VALUE) Then

            'If a valid exchange token is there then open
            If Not gfrmActiveMarketWatch Is Nothing Then

                If (gfrmMDIMain.ActiveMdiChild Is Nothing OrElse gfrmMDIMain.ActiveMdiChild.GetType IsNot GetType(frmMultiLegMW)) AndAlso gfrmActiveMarketWatch.SetMultiFrmOnwer Is Nothing Then
                    Exit Sub
                End If
                ' The EX_USE branch compares against the id that GetExchangeId returns for EX_USE
                ' rather than a constant, and it calls the same method as the EX_BSE_VALUE branch.
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NORVEVO_VALUE Then
                    gfrmActiveMarketWatch.ShowNorvevoCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_BSE_VALUE Then
                    gfrmActiveMarketWatch.ShowBSECurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    gfrmActiveMarketWatch.ShowBSECurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_MCX_VALUE Then
                    gfrmActiveMarketWatch.ShowMCXCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If
            End If

        End If

    End Sub

#End Region

#Region "Bank Transaction Report"

    Private Sub mntBankTransaction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntBankTransaction.Click
        OpenBankTransactionReport(Nothing)
    End Sub

    ''' <summary>
    ''' Each call creates a new report instance with no reuse check and no MDI parent, so repeated
    ''' calls open separate top-level windows.
    ''' </summary>
    Public Sub OpenBankTransactionReport(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lfrmReportBankTransaction As frmReportBankTransaction
        lfrmReportBankTransaction = New frmReportBankTransaction()
        lfrmReportBankTransaction.Show()
        lfrmReportBankTransaction = Nothing
    End Sub

#End Region

#Region "Log off application"

    Private Sub mntLogOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntLogOff.Click
        LogOffApplication()
    End Sub

    ''' <summary>
    ''' All log-off work lies in LogOut; this method only fixes the arguments used for the menu
    ''' path.
    ''' </summary>
    Private Sub LogOffApplication()

        'This method logs out the user.
        LogOut(3, "", False)

    End Sub

#End Region

#Region "List Trading Rights"

    ''' <summary>
    ''' One handler serves both the trading rights and the employee trading right menu items, so
    ''' they open the same screen.
    ''' </summary>
    Private Sub mntTradingRights_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntTradingRights.Click, mntEmployeeTradingRight.Click
        OpenListTradingRights(Nothing)
    End Sub

    Private Sub OpenListTradingRights(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListTradingRights As frmListTradingRights

        'Checking whether form is already open
        lfrmListTradingRights = CType(GetHandleFormAlreadyOpen(GetType(frmListTradingRights)), frmListTradingRights)
        'If form is alredy open then bring to front otherwise open
        If lfrmListTradingRights Is Nothing OrElse lfrmListTradingRights.IsDisposed Then
            lfrmListTradingRights = New frmListTradingRights
            If (gblnMDIChild) Then lfrmListTradingRights.MdiParent = Me
            lfrmListTradingRights.WindowState = FormWindowState.Normal
        End If

        lfrmListTradingRights.Show()
        lfrmListTradingRights.Activate()

    End Sub

#End Region

#Region "Downloads"

    Private Sub mntDownloads_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloads.Click
        OpenDownloadTrades(Nothing)
    End Sub

    Private Sub OpenDownloadTrades(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim objfrmDownloadTrades As frmDownloadTrades

        objfrmDownloadTrades = New frmDownloadTrades()
        ' ShowDialog blocks until the dialog closes, and a form shown modally is not disposed on
        ' close, so Dispose is called explicitly afterwards.
        objfrmDownloadTrades.ShowDialog()
        objfrmDownloadTrades.Dispose()

    End Sub

#End Region

#Region "Exercise"

    Private Sub mntExercise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExercise.Click
        OpenExercise(Nothing)
    End Sub

    Private Sub OpenExercise(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lstrMessage As String
        Dim lfrmExercise As frmExercise

        ' The equity segment never reaches exercise. Other segments need an NORVEVO contract whose
        ' instrument name starts with "OPT".
        If gintCurrentSegment = CDbl(SGT_EQUITY_VALUE) Then
            ' Both refusal paths show the same message and leave before any exercise screen is
            ' looked up or created.
            lstrMessage = "Please select a valid Options Contract to Exercise Option."
            MessageBox.Show(lstrMessage, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else

            If isNORVEVOContract(gstrFNOInstrumentName) = False OrElse Not gstrFNOInstrumentName.StartsWith("OPT") Then
                lstrMessage = "Please select a valid Options Contract to Exercise Option."
                MessageBox.Show(lstrMessage, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        ' An open exercise screen only gets the current FNO token and is shown and focused, so it
        ' switches to the selected contract and keeps its Modify value.
        lfrmExercise = CType(GetHandleFormAlreadyOpen(GetType(frmExercise)), frmExercise)

        If Not lfrmExercise Is Nothing Then
            lfrmExercise.Token = glngFNOToken
            lfrmExercise.Show()
            lfrmExercise.Focus()
        Else
            Me.Cursor = Cursors.WaitCursor

            lfrmExercise = New frmExercise
            If (gblnMDIChild) Then lfrmExercise.MdiParent = Me
            ' A new screen starts with Modify False and the token set before Show, so it opens on
            ' the selected contract.
            lfrmExercise.Modify = False

            'Setting searchid to controls
            lfrmExercise.Token = glngFNOToken
            lfrmExercise.Show()

            Me.Cursor = Cursors.Default

        End If
    End Sub

#End Region

#Region "User Settings"

    Private Sub mntUserSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntUserSettings.Click
        OpenUserSettings(Nothing)
    End Sub

    Private Sub OpenUserSettings(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        'This form sets/unsets user preferences for login.
        Dim lfrmUserSettings As frmUserSettings

        lfrmUserSettings = New frmUserSettings

        ' ShowDialog blocks here, so the status bar update below sees whatever the settings dialog
        ' saved into gblnTimeInStatusBarDefault.
        lfrmUserSettings.ShowDialog()

        ' The time panel uses plain Text style when the flag is on and OwnerDraw when it is off.
        If gblnTimeInStatusBarDefault Then
            sbpBSETime.Style = StatusBarPanelStyle.Text
        Else
            sbpBSETime.Style = StatusBarPanelStyle.OwnerDraw
        End If
        ' Close runs after the modal dialog has already returned and only releases the instance.
        lfrmUserSettings.Close()
        lfrmUserSettings = Nothing

    End Sub

#End Region

#Region "Most Active By Volume"

    Private Sub mntMostActiveByVolume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMostActiveByVolume.Click
        OpenMostActiveByVolume(Nothing)
    End Sub


    Private Sub OpenMostActiveByVolume(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListMostActiveByVolume As frmListMostActiveByVolume

        ' An open screen only refills its list in place and is not activated; only a new one is
        ' shown and activated.
        If IsFormAlreadyOpen(GetType(frmListMostActiveByVolume), True, False, False) Then
            lfrmListMostActiveByVolume = CType(GetHandleFormAlreadyOpen(GetType(frmListMostActiveByVolume)), frmListMostActiveByVolume)
            lfrmListMostActiveByVolume.FillListView()
        Else
            'Initialising list most active by volume form
            lfrmListMostActiveByVolume = New frmListMostActiveByVolume()
            If (gblnMDIChild) Then lfrmListMostActiveByVolume.MdiParent = Me
            lfrmListMostActiveByVolume.Show()
            lfrmListMostActiveByVolume.Activate()

        End If
    End Sub

#End Region

#Region "Most Active By Value"

    Private Sub mtnMostActiveByValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtnMostActiveByValue.Click
        OpenMostActiveByValue(Nothing)
    End Sub

    Private Sub OpenMostActiveByValue(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListMostActiveByValue As frmListMostActiveByValue

        ' Same rule as the volume list: refill an open screen, or create, show and activate a new
        ' one.
        If IsFormAlreadyOpen(GetType(frmListMostActiveByValue), True, False, False) Then
            lfrmListMostActiveByValue = CType(GetHandleFormAlreadyOpen(GetType(frmListMostActiveByValue)), frmListMostActiveByValue)
            lfrmListMostActiveByValue.FillListView()
        Else
            'Initialising list most active form
            lfrmListMostActiveByValue = New frmListMostActiveByValue()
            If (gblnMDIChild) Then lfrmListMostActiveByValue.MdiParent = Me
            lfrmListMostActiveByValue.Show()
            lfrmListMostActiveByValue.Activate()

        End If
    End Sub

#End Region

#Region "Top Gainers"

    Private Sub mtnTopGainers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtnTopGainers.Click
        OpenTopGainers(Nothing)
    End Sub

    Private Sub OpenTopGainers(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        Dim lfrmListTopGainers As frmListTopGainers

        ' Same refill-or-create rule as the two most-active lists.
        If IsFormAlreadyOpen(GetType(frmListTopGainers), True, False, False) Then
            lfrmListTopGainers = CType(GetHandleFormAlreadyOpen(GetType(frmListTopGainers)), frmListTopGainers)
            lfrmListTopGainers.FillListView()
        Else
            'Initialising list top gainers form
            lfrmListTopGainers = New frmListTopGainers()
            If (gblnMDIChild) Then lfrmListTopGainers.MdiParent = Me
            lfrmListTopGainers.Show()
            lfrmListTopGainers.Activate()

        End If
    End Sub

#End Region

#Region "Top Losers"

    Private Sub mntTopLosers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntTopLosers.Click
        ' Routes through OpenTopLosers with Nothing, like the other list menu items.
        OpenTopLosers(Nothing)
    End Sub


#End Region


#End Region

#Region "Public Methods"

#Region "MDI Form Events"

    ''' <summary>
    ''' Closes everything in one Try, so the first exception that escapes skips all later steps and
    ''' returns False. Only the popup closes have their own Try and cannot stop the pass.
    ''' </summary>
    Public Function CloseAllForms() As Boolean

        Try
            Dim frmChildForm As Form
            Dim ints As Integer
            Dim intmw As Integer
            If Me.MdiChildren.Length > 0 Then
                ' MdiChildren returns a new array on each call, so closing and disposing children
                ' while looping over it is not disturbed by the children leaving the MDI list.
                For Each frmChildForm In Me.MdiChildren
                    If Not frmChildForm.IsDisposed Then
                        frmChildForm.Close()
                        frmChildForm.Dispose()
                    End If
                    frmChildForm = Nothing
                Next
                ' The market watch and message arrays are cleared only when at least one child was
                ' open; with no children the globals keep their references.
                For intmw = 0 To gintNumberOfMarketWatch - 1
                    gfrmMarketWatch(intmw) = Nothing
                Next
                For ints = 0 To gfrmMessages.Length - 1
                    gfrmMessages(ints) = Nothing
                Next

            End If

            If mobjTmpActiveMW IsNot Nothing Then mobjTmpActiveMW = Nothing

            Dim lstrFormName As String
            If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                ' Each popup is closed in its own Try so one failure does not stop the others. The
                ' collection is cleared only after the loop, since removing keys during For Each
                ' would throw.
                For Each lstrFormName In gfrmPopupWinColl.Keys
                    Try
                        CType(gfrmPopupWinColl(lstrFormName), GUI.cmpForm).Close()
                    Catch ex As Exception

                    End Try
                Next
                gfrmPopupWinColl.Clear()
            End If

            ' The active popup name and tab index are reset to match the now empty popup
            ' collection.
            gstrActivePopupWin = ""
            gstrActivePopUpTabIndex = 0

            If Not gfrmMarketByPrice Is Nothing Then
                gfrmMarketByPrice.Dispose()
                gfrmMarketByPrice = Nothing
            End If

            If Not gfrmOnlineMTMPL Is Nothing Then
                gfrmOnlineMTMPL.Close()
            End If


            If Not gfrmFloatingOrder Is Nothing Then
                ' Size and location are saved while the floating order form is still intact,
                ' before its controls are cleared and it is disposed.
                gfrmFloatingOrder.SaveWinSizenLoc()
                gfrmFloatingOrder.Controls.Clear()
                gfrmFloatingOrder.Dispose()
                gfrmFloatingOrder = Nothing
            End If
            ' The external chart process is closed only when web charts are off.
            If Not gblnShowWebChart Then
                CloseChartExe()
            End If

            If Not gobjFrmLDBSummary Is Nothing Then
                gobjFrmLDBSummary.Close()
            End If

            ' Every connection follows the same steps: close it only when its State is Open, then
            ' clear the global reference, so an already closed connection is released without a
            ' second Close.
            If Not gobjTransactionConn Is Nothing Then
                If gobjTransactionConn.State = ConnectionState.Open Then
                    gobjTransactionConn.Close()
                End If
                gobjTransactionConn = Nothing
            End If

            If Not gobjUserTransConn Is Nothing Then
                If gobjUserTransConn.State = ConnectionState.Open Then
                    gobjUserTransConn.Close()
                End If
                gobjUserTransConn = Nothing
            End If

            If Not gobjLTPUpdConn Is Nothing Then
                If gobjLTPUpdConn.State = ConnectionState.Open Then
                    gobjLTPUpdConn.Close()
                End If
                gobjLTPUpdConn = Nothing
            End If
            If Not gobjOrdTransactionConn Is Nothing Then
                If gobjOrdTransactionConn.State = ConnectionState.Open Then
                    gobjOrdTransactionConn.Close()
                End If
                gobjOrdTransactionConn = Nothing
            End If

            If Not gobjNetTransactionConn Is Nothing Then
                If gobjNetTransactionConn.State = ConnectionState.Open Then
                    gobjNetTransactionConn.Close()
                End If
                gobjNetTransactionConn = Nothing
            End If

            If Not gobjTrdTransactionConn Is Nothing Then
                If gobjTrdTransactionConn.State = ConnectionState.Open Then
                    gobjTrdTransactionConn.Close()
                End If
                gobjTrdTransactionConn = Nothing
            End If
            If Not gobjSQLMastersConn Is Nothing Then
                If gobjSQLMastersConn.State = ConnectionState.Open Then
                    gobjSQLMastersConn.Close()
                End If
                gobjSQLMastersConn = Nothing
            End If
            If Not gobjSQLScreensConn Is Nothing Then
                If gobjSQLScreensConn.State = ConnectionState.Open Then
                    gobjSQLScreensConn.Close()
                End If
                gobjSQLScreensConn = Nothing
            End If
            If Not gobjSQLGlobalUserScreensConn Is Nothing Then
                If gobjSQLGlobalUserScreensConn.State = ConnectionState.Open Then
                    gobjSQLGlobalUserScreensConn.Close()
                End If
                gobjSQLGlobalUserScreensConn = Nothing
            End If
            If Not gobjUserScreenFieldsConn Is Nothing Then
                If gobjUserScreenFieldsConn.State = ConnectionState.Open Then
                    gobjUserScreenFieldsConn.Close()
                End If
                gobjUserScreenFieldsConn = Nothing
            End If

            'Aborting thread mMainMsgThread when application is closing.
            If Not mMainMsgThread Is Nothing Then
                ' Worker threads are stopped before their queues are cleared below, so no thread
                ' is still reading a queue while it is emptied.
                mMainMsgThread.Abort()
                mMainMsgThread = Nothing
            End If

            'Aborting thread mRefreshThread when application is closing.
            If Not mRefreshThread Is Nothing Then
                mRefreshThread.Abort()
                mRefreshThread = Nothing
            End If

            'Aborting thread mNetPositionRefreshThread when application is closing.
            If Not mNetPositionRefreshThread Is Nothing Then
                mNetPositionRefreshThread.Abort()
                mNetPositionRefreshThread = Nothing
            End If

            'Aborting thread mNetPositionInsertThread when application is closing.
            If Not mNetPositionInsertThread Is Nothing Then
                mNetPositionInsertThread.Abort()
                mNetPositionInsertThread = Nothing
            End If

            'Aborting thread mMTMToolBarRefreshThread when application is closing.
            If Not mMTMToolBarRefreshThread Is Nothing Then
                mMTMToolBarRefreshThread.Abort()
                mMTMToolBarRefreshThread = Nothing
            End If

            'Aborting thread mInsertThread when application is closing.
            If Not mInsertThread Is Nothing Then
                mInsertThread.Abort()
                mInsertThread = Nothing
            End If

            'Clearing the Queue mobjMainData when application is closing.
            If Not mobjMainData Is Nothing Then mobjMainData.Clear()

            'Clearing the Queue mstrRefreshData when application is closing.
            If Not mstrRefreshData Is Nothing Then
                mstrRefreshData.Clear()
            End If

            'Clearing the Queue mstrNetPositionInsertData when application is closing.
            If Not mstrNetPositionInsertData Is Nothing Then
                mstrNetPositionInsertData.Clear()
            End If

            'Clearing the Queue mstrNetPositionRefreshData when application is closing.
            If Not mstrNetPositionRefreshData Is Nothing Then
                mstrNetPositionRefreshData.Clear()
            End If

            'Clearing the Queue mstrMTMToolbarRefreshData when application is closing.
            If Not mstrMTMToolbarRefreshData Is Nothing Then
                mstrMTMToolbarRefreshData.Clear()
            End If

            'Clearing the Queue mstrInsertData when application is closing.
            If Not mstrInsertData Is Nothing Then
                mstrInsertData.Clear()
            End If

            'Releasing the memory occupied by gfrmScripAdd
            If Not gfrmScripAdd Is Nothing Then
                ' The scrip add form is closed only if visible, but its size and location are
                ' saved and it is disposed in every case.
                If gfrmScripAdd.Visible Then
                    gfrmScripAdd.Close()
                End If
                'Call saveSizeNLocation() fucntion to update the location and size of form.
                gfrmScripAdd.saveSizeNLocation()
                gfrmScripAdd.Dispose()
                gfrmScripAdd = Nothing
            End If

            'Clearing the Hash CurrentMarketByPrice.mobjLTPDataHash when application is closing.
            If Not LDB.CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                ' The LTP hash is a shared member, so clearing it empties cached prices for all
                ' users of CurrentMarketByPrice.
                LDB.CurrentMarketByPrice.mobjLTPDataHash.Clear()
            End If

            'Releasing the memory occupied by gfrmMarketAlerts
            If Not gfrmMarketAlerts Is Nothing Then
                gfrmMarketAlerts.Dispose()
                gfrmMarketAlerts = Nothing
            End If

            ' True is returned only when every step above ran without an exception escaping.
            CloseAllForms = True
        Catch ex As Exception
            CloseAllForms = False
        End Try
    End Function

    ''' <summary>
    ''' Applies the given state, Minimized by default, to each child that is not disposed, not modal
    ''' and visible; hidden children are left as they are. It returns False only when an exception
    ''' escapes the loop.
    ''' </summary>
    Public Function ToggleWindowState(Optional ByVal pFormWindowState As FormWindowState = FormWindowState.Minimized)

        Dim lfrmMDIChildForm As Form

        Try
            If Me.MdiChildren.Length > 0 Then
                For Each lfrmMDIChildForm In Me.MdiChildren
                    If Not lfrmMDIChildForm.IsDisposed Then
                        If Not lfrmMDIChildForm.Modal Then
                            If lfrmMDIChildForm.Visible Then
                                lfrmMDIChildForm.WindowState = pFormWindowState
                                ' Under Mono a child restored from minimised keeps the minimised size
                                ' until it is shown again.
                                If pFormWindowState = FormWindowState.Normal Then
                                    ' The hide and show pair runs only when restoring to Normal,
                                    ' so minimising and maximising take effect without the extra
                                    ' redraw.
                                    lfrmMDIChildForm.Visible = False
                                    lfrmMDIChildForm.Visible = True
                                End If
                            End If
                        End If
                    End If

                Next
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


#End Region

#End Region

End Class
