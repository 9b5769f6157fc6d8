' Opens the MDI parent's child windows, mostly from menu Click handlers that pass Nothing as the
' key event argument. Most Open routines call IsFormAlreadyOpen first and then either return,
' reuse the open window, or build a new form. A new form is parented to this MDI form when
' gblnMDIChild is set, and a few routines show modal dialogs instead. Auction lists are tracked
' per exchange by scanning the open frmListAuction windows. OpenArbitrageOrder reads prices from
' the active market watch. OpenDownloadsMasters closes the local databases, downloads, reconnects,
' and calls CopyDataBases to mirror SQLite data into SQL Express.
Imports Microsoft.Win32
Imports System.IO

Imports System.Security.Permissions
Imports SocketConnection.Snapshotdatarequester
Imports Utilities.ConvertStringArrayToString
Imports System.Text
Imports Utilities
Imports Constants
Imports Constants.General
Imports System.Net.Mail
Imports Search
Imports LDB

Imports ExportData
Imports System.Data.SqlClient

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Open Routines"

#Region "Combined Segment"

#Region "MCX currency search"

    ''' <summary>
    ''' Shows the MCX currency contract search without making a duplicate. If one is already open,
    ''' the existing window is fetched and its search panel reset. Otherwise a new one is created
    ''' with IS_MWLinked False, made an MDI child when gblnMDIChild is set, and shown. The key event
    ''' argument is not read, so callers can pass Nothing.
    ''' </summary>
    Private Sub OpenMCXCurrencyContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim objfrmSearch As frmContractMCXCurrency
        If IsFormAlreadyOpen(GetType(frmContractMCXCurrency), True, False, True) Then
            objfrmSearch = GetHandleFormAlreadyOpen(GetType(frmContractMCXCurrency))
            objfrmSearch.ResetSearchPanel()
        Else
            objfrmSearch = New frmContractMCXCurrency
            objfrmSearch.IS_MWLinked = False
            If gblnMDIChild Then
                objfrmSearch.MdiParent = Me
            End If
            objfrmSearch.Show()
        End If
    End Sub


#End Region


#Region "GBOT"

    Private Sub mntGBOTContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntGBOTContracts.Click
        OpenGBOTContracts(Nothing)
    End Sub

    ''' <summary>
    ''' Follows the same reuse-or-create pattern for GBOT contracts. A repeat request resets the
    ''' open window's search panel instead of creating a second instance.
    ''' </summary>
    Private Sub OpenGBOTContracts(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim objfrmSearch As frmContractGBOT
        If IsFormAlreadyOpen(GetType(frmContractGBOT), True, False, True) Then
            objfrmSearch = GetHandleFormAlreadyOpen(GetType(frmContractGBOT))
            objfrmSearch.ResetSearchPanel()
        Else
            objfrmSearch = New frmContractGBOT
            objfrmSearch.IS_MWLinked = False
            If gblnMDIChild Then
                objfrmSearch.MdiParent = Me
            End If
            objfrmSearch.Show()
        End If

    End Sub

#End Region

#End Region

#Region "NCDEX"

#Region "Exercise_Delivery "

    Private Sub mntExerciseNCDEX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExerciseNCDEX.Click
        OpenNcdexExercise(Nothing)
    End Sub


    Private Sub OpenNcdexExercise(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' An equity selection is rejected before the instrument check, with the same warning, so
        ' the user sees one message for either case.
        If gintCurrentSegment = SGT_EQUITY_VALUE Then
            MessageBox.Show("Please select a valid  Contract to Exercise/Delivery .", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' gstrFNOInstrumentName must equal an entry of NCDEX_INSTRUMENT_TYPES exactly, including
        ' case. Any other instrument stops here with a warning.
        If isNCDEXContract(gstrFNOInstrumentName) = False Then
            MessageBox.Show("Please select a valid  Contract to Exercise/Delivery .", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim objfrm As frmExerciseNCDEX
        Dim strExerciseType As String


        ' The instrument prefix picks the order type: a name starting with "OPT" opens the form
        ' for exercise, and one starting with "FUT" opens it for delivery. An NCDEX instrument
        ' with neither prefix returns silently, with no message.
        If gstrFNOInstrumentName.StartsWith("OPT") Then
            strExerciseType = ORDER_TYPE_EXERCISE
        ElseIf gstrFNOInstrumentName.StartsWith("FUT") Then
            strExerciseType = ORDER_TYPE_DELIVERY
        Else
            Exit Sub
        End If


        ' An exercise window that is already open is closed and replaced, not reused, so the new
        ' one starts with the status and token of the current selection.
        objfrm = GetHandleFormAlreadyOpen(GetType(frmExerciseNCDEX))
        If Not objfrm Is Nothing Then
            objfrm.Close()
            objfrm = Nothing
        End If

        Me.Cursor = Cursors.WaitCursor
        objfrm = New frmExerciseNCDEX
        If gblnMDIChild Then
            objfrm.MdiParent = Me
        End If

        ' Status and Token are set before Show, so the values are in place when the form's Load
        ' event runs on first display.
        objfrm.Status = strExerciseType
        objfrm.Token = glngFNOToken

        objfrm.Show()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Linear search that returns True when instrument equals any entry of NORVEVO_INSTRUMENT_TYPES
    ''' using String.Equals, so case and spacing must match. An empty list gives False, and a
    ''' Nothing instrument raises NullReferenceException as soon as the list has an entry. blnFound
    ''' is reset on each miss, so only a match that exits the loop leaves it True.
    ''' </summary>
    Private Shared Function isNORVEVOContract(ByVal instrument As String) As Boolean
        Dim intCount As Integer
        Dim blnFound As Boolean

        For intCount = 0 To NORVEVO_INSTRUMENT_TYPES.Length - 1
            If instrument.Equals(NORVEVO_INSTRUMENT_TYPES(intCount).ToString()) Then
                blnFound = True
                Exit For
            End If
            blnFound = False
        Next
        Return blnFound
    End Function

    ''' <summary>
    ''' Same search against NCDEX_INSTRUMENT_TYPES. For example, if the list held "X" and "Y", then
    ''' "Y" would match on the second pass and return True, while "y" would run the loop out and
    ''' return False.
    ''' </summary>
    Private Shared Function isNCDEXContract(ByVal instrument As String) As Boolean
        Dim intCount As Integer
        Dim blnFound As Boolean

        For intCount = 0 To NCDEX_INSTRUMENT_TYPES.Length - 1
            If instrument.Equals(NCDEX_INSTRUMENT_TYPES(intCount).ToString()) Then
                blnFound = True
                Exit For
            End If
            blnFound = False
        Next
        Return blnFound
    End Function

#End Region

#End Region

#Region "NCDEX Warehouse Details"
    Private Sub mntWarehouseDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntWarehouseDetails.Click
        OpenWarehouseDetails(Nothing)
    End Sub


    Private Sub OpenWarehouseDetails(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' A repeat request leaves the open warehouse window as it is; only the first call creates
        ' one.
        If IsFormAlreadyOpen(GetType(frmWareHouseNCDEX), True, False, False) Then Exit Sub
        Dim objfrm As New frmWareHouseNCDEX
        If gblnMDIChild Then
            objfrm.MdiParent = Me
        End If
        objfrm.Show()
    End Sub

#End Region

#Region "Limit Details"

    Private Sub mntEmpLimitsSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntEmpLimitsSummary.Click
        OpenLimitsSummary(Nothing)
    End Sub

#End Region

#Region "Margin Details"

    Private Sub mntEmpMarginSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntEmpMarginSummary.Click
        OpenMarginSummary(Nothing)
    End Sub
#End Region


#Region "Orgarnisation Structure"
    Private Sub mntOrderTradeMessages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOrderTradeMessages.Click
        OpenOrderTradeMessages(Nothing)
    End Sub
    'Moving order trade messages from client to admin window
    Private Sub OpenOrderTradeMessages(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        ' If the message list is already open, it is looked up in gfrmPopupWinColl by its type
        ' name, reloaded through FillListView and activated, so a second call works as a refresh.
        Dim objfrm As frmListOrderTradeMessages
        If IsFormAlreadyOpen(GetType(frmListOrderTradeMessages), True, False, False) Then
            objfrm = gfrmPopupWinColl.Item("frmListOrderTradeMessages")
            objfrm.FillListView()
            objfrm.Activate()
        Else
            objfrm = New frmListOrderTradeMessages
            If gblnMDIChild Then
                objfrm.MdiParent = Me
            End If
            objfrm.Visible = True
            ' Any exception raised by Show is caught and discarded, so opening this window never
            ' passes an error back to the menu click.
            Try
                objfrm.Show()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub mntLDBSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntLDBSummary.Click
        OpenLDBSummary(Nothing)
    End Sub
    ''To create the admin LDB statistics
    Private Sub OpenLDBSummary(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' No already-open check is made. Each call builds a new summary from the current
        ' connections, LDB self flag, server date, user id, startup path and instance name, and
        ' ShowDialog blocks this form until the summary closes.
        Dim objfrmSummary As New frmLDBSummary(gobjTransactionConn, gobjUserTransConn, gblnLDBSelf, gdteServerDate, gobjUtilityLoginDetails.UserId, Application.StartupPath, gstrLDBInstanceName)
        ' Both handlers are attached before showStatistics and ShowDialog. Events raised while the
        ' statistics load, or while the dialog is open, therefore reach the login flag handler and
        ' InitializeAdminJunior.
        AddHandler objfrmSummary.LDBSelfChanged, AddressOf frmLogin.HandleLDBFlag
        AddHandler objfrmSummary.InitializeAdminJuniors, AddressOf InitializeAdminJunior
        objfrmSummary.showStatistics()
        objfrmSummary.ShowDialog()

    End Sub
    ''To create the website window
    Public Sub OpenWebSite()
        ' Public entry point. A second call returns at once if the site window already exists, and
        ' the wait cursor only covers building and showing a new one.
        If IsFormAlreadyOpen(GetType(frmWebSite), True, False, False) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim objForm As New frmWebSite
        If gblnMDIChild Then
            objForm.MdiParent = Me
        End If
        objForm.Show()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub mntOtherServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOtherServices.Click
        OpenOtherServices(Nothing)
    End Sub

    Private Sub OpenOtherServices(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmReportOtherServices), True, False, False) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' This report form is shown without an MdiParent, so it opens as a top-level window
        ' whatever gblnMDIChild holds.
        Dim objFORM As New frmReportOtherServices
        objFORM.Show()
        Me.Cursor = Cursors.Default
    End Sub

#End Region


#Region "Download Bank Transactions"

    Private Sub mntDownloadBankTransation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloadBankTransation.Click
        OpenDownloadBankTransaction(Nothing)
    End Sub

    ''To download bank transaction

    Private Sub OpenDownloadBankTransaction(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' Single-instance window: only the first request creates the download form, and later
        ' requests return without activating or refreshing it.
        If IsFormAlreadyOpen(GetType(frmDownloadBankTransaction), True, False, False) Then
            Exit Sub
        End If
        Dim objfrmAdminReport As New frmDownloadBankTransaction
        If gblnMDIChild Then
            objfrmAdminReport.MdiParent = Me
        End If
        objfrmAdminReport.Show()
    End Sub
#End Region

#Region "List Blocked MTM Users"
    Private Sub mntListBlockedMTMUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntListBlockedMTMUsers.Click
        OpenListBlockedMTMUsers(Nothing)
    End Sub
    Private Sub OpenListBlockedMTMUsers(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(FrmMTMBlockedUser), True, False, False) Then
            Exit Sub
        End If
        Dim objfrm As New FrmMTMBlockedUser
        ' The blocked-user list is modal and is never parented to this form. Control returns here
        ' only after it closes.
        objfrm.ShowDialog()
    End Sub
#End Region

#Region "MTM to OverNight"
    Private Sub mntMarkToMarket_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMarkToMarket.Click
        OpenListMTM(Nothing)
    End Sub
    Private Sub OpenListMTM(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' Single-instance MTM list, made an MDI child when gblnMDIChild is set.
        If IsFormAlreadyOpen(GetType(frmListMTM), True, False, False) Then Exit Sub
        Dim objfrmForm As New frmListMTM()
        If gblnMDIChild Then
            objfrmForm.MdiParent = Me
        End If
        objfrmForm.Show()
    End Sub
#End Region


    ''To download deposit / withdrawal transaction data
    Private Sub mntDownloadDepositTransactions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloadDepositTransactions.Click
        OpenDownloadDepositTransactions(Nothing)
    End Sub

    Private Sub OpenDownloadDepositTransactions(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmDownloadDepositTransaction), True, False, False) Then
            Exit Sub
        End If
        Dim objfrmAdminReport As New frmDownloadDepositTransaction
        If gblnMDIChild Then
            objfrmAdminReport.MdiParent = Me
        End If
        objfrmAdminReport.Show()
    End Sub

#Region "Bank Details and Contact Us page"
    ''To open the user bank details page
    Private Sub mntUserBankDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntUserBankDetails.Click
        OpenUserBankDetails(Nothing)
    End Sub
    Private Sub OpenUserBankDetails(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' The bank details page, the contact page, the unsent-order page, user alerts, security
        ' groups and status below all follow the same single-instance pattern.
        If IsFormAlreadyOpen(GetType(frmAddUserBankDetails), True, False, False) Then Exit Sub
        Dim objFrmUserBank As New frmAddUserBankDetails
        If gblnMDIChild Then
            objFrmUserBank.MdiParent = Me
        End If
        objFrmUserBank.Show()
    End Sub


    Private Sub mntContactUs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntContactUs.Click
        OpenContactUs(Nothing)
    End Sub
    ''To open the contact us page
    Private Sub OpenContactUs(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmContactUs), True, False, False) Then Exit Sub
        Dim objFrmContactUs As New frmContactUs
        If gblnMDIChild Then
            objFrmContactUs.MdiParent = Me
        End If
        objFrmContactUs.Show()
    End Sub

#End Region

    ''To cancel AMO orders after market hours (in back office)
    Private Sub mnuCancelUnsentOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCancelUnsentOrders.Click
        OpenUnsentOrders(Nothing)
    End Sub

    ''To open the cancel unsent orders page
    Private Sub OpenUnsentOrders(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmCancelUnsentOrders), True, False, False) Then Exit Sub
        Dim objFrmCancelUnSentOrder As New frmCancelUnsentOrders
        If gblnMDIChild Then
            objFrmCancelUnSentOrder.MdiParent = Me
        End If
        objFrmCancelUnSentOrder.Show()
    End Sub


    ''To open the BSE auction list window
    Private Sub mntBSEAuctions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntBSEAuctions.Click
        OpenAuctionListBSE(Nothing)
    End Sub

    Private Sub OpenAuctionListBSE(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' GetHandleFormsAlreadyOpen may return Nothing or an empty list, and both fall through to
        ' creating a new window. Open lists are matched on ExchangeId, and the first BSE one is
        ' surfaced through AddTabPage with True before returning.
        Dim arrOpenAuction As ArrayList = GetHandleFormsAlreadyOpen(GetType(frmListAuction))
        If Not arrOpenAuction Is Nothing Then
            If arrOpenAuction.Count > 0 Then
                For Each objfrmAuction As frmListAuction In arrOpenAuction
                    If objfrmAuction.ExchangeId = EX_BSE_VALUE Then
                        AddTabPage(objfrmAuction, True)
                        Exit Sub
                    End If
                Next
            End If
        End If

        Dim objfrm As frmListAuction
        objfrm = New frmListAuction
        ' ExchangeId is set before Show, so the scan on the next call recognises this window as
        ' the BSE list and does not open another.
        objfrm.ExchangeId = EX_BSE_VALUE
        If gblnMDIChild Then
            objfrm.MdiParent = Me
        End If
        objfrm.Show()
    End Sub

    Private Sub mntNORVEVOAuctions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntNorvevoAuctions.Click
        OpenAuctionListNORVEVO(Nothing)
    End Sub

    Private Sub OpenAuctionListNORVEVO(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' There is one auction list per exchange. An open list for NORVEVO is shown through its tab
        ' page, while a list for another exchange does not stop a new NORVEVO list.
        Dim arrOpenAuction As ArrayList = GetHandleFormsAlreadyOpen(GetType(frmListAuction))
        If Not arrOpenAuction Is Nothing Then
            If arrOpenAuction.Count > 0 Then
                For Each objfrmAuction As frmListAuction In arrOpenAuction
                    If objfrmAuction.ExchangeId = EX_NORVEVO_VALUE Then
                        AddTabPage(objfrmAuction, True)
                        Exit Sub
                    End If
                Next
            End If
        End If

        Dim objfrm As frmListAuction
        objfrm = New frmListAuction
        objfrm.ExchangeId = EX_NORVEVO_VALUE
        If gblnMDIChild Then
            objfrm.MdiParent = Me
        End If
        objfrm.Show()
    End Sub

#Region "User Alert Details"
    Private Sub mntUserAlertDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntUserAlertDetails.Click
        OpenUserAlertDetails(Nothing)
    End Sub
    Private Sub OpenUserAlertDetails(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        ' A repeat request returns without touching the open alert list.
        If IsFormAlreadyOpen(GetType(frmListUserAlerts), True, False, False) Then

            Exit Sub
        End If
        Dim objfrmListUserAlerts As New frmListUserAlerts
        If gblnMDIChild Then
            objfrmListUserAlerts.MdiParent = Me
        End If
        objfrmListUserAlerts.Show()
    End Sub
#End Region


#Region "Security Group Details"

    Private Sub mntSecurityGroupDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSecurityGroupDetails.Click
        OpenSecurityGroupDetails(Nothing)
    End Sub

    Private Sub OpenSecurityGroupDetails(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmSecurityGroupDetails), True, False, False) Then Exit Sub
        Dim objFrmSecurityGroupDetails As New frmSecurityGroupDetails
        If gblnMDIChild Then
            objFrmSecurityGroupDetails.MdiParent = Me
        End If
        objFrmSecurityGroupDetails.Show()
    End Sub
#End Region

#Region "BackOffice Status"
    Private Sub mntStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntStatus.Click
        OpenStatus(Nothing)
    End Sub

    Private Sub OpenStatus(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmStatus), True, False, False) Then Exit Sub
        Dim objfrmStatus As New frmStatus
        If gblnMDIChild Then
            objfrmStatus.MdiParent = Me
        End If
        objfrmStatus.Show()
    End Sub
#End Region

    Private Sub mntOptionsCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOptionsCalculator.Click
        OpenOptionsCalculator(Nothing)
    End Sub

    Private Sub OpenOptionsCalculator(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        ' Each call creates a fresh calculator and shows it modally with no already-open check.
        ' Because ShowDialog blocks, this path never has two open at once.
        Dim objfrmCalculator As New frmCalculator

        objfrmCalculator.ShowDialog()

    End Sub
#Region "Admin Reports"
    Private Sub OpenAdminReport(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' The admin report window is single-instance and is never given an MdiParent, so it is
        ' always top-level.
        If IsFormAlreadyOpen(GetType(frmReportsAdmin), True, False, False) Then
            Exit Sub
        End If
        Dim objfrmAdminReport As New frmReportsAdmin
        objfrmAdminReport.Show()
    End Sub
#End Region

#Region "Client Reports"
    Private Sub OpenClientReport(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' The client report follows the same rule: one instance, top-level, never an MDI child.
        If IsFormAlreadyOpen(GetType(frmReportsClient), True, False, False) Then
            Exit Sub
        End If
        Dim objfrmClientreport As New frmReportsClient
        objfrmClientreport.Show()
    End Sub
#End Region

#Region "Admin Report"

    Private Sub mntAdminReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAdminReport.Click
        OpenAdminReport(Nothing)
    End Sub
    Private Sub mntClientReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntClientReport.Click
        OpenClientReport(Nothing)
    End Sub

#End Region

#Region "Download Orders"
    Private Sub mntDownloadOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloadOrders.Click
        OpenDownloadOrders(Nothing)
    End Sub


    Private Sub OpenDownloadOrders(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)

        ' Modal order download with no already-open check. A new instance is built on every call
        ' and released from this method when the dialog closes.
        Dim objfrmDownloader As New frmDownloadOrders
        objfrmDownloader.ShowDialog()
    End Sub

#End Region

    ' Quote positions (MultiLegMW.BROADCAST_MSG_NEW) that OpenArbitrageOrder reads. SEL_PRICE and
    ' BUY_PRICE give the exchanges of the best sell and buy, whose prices and quantities are then
    ' read for those exchanges. A fixed-row watch takes its exchanges from its legs instead.
    Private Const SEL_PRICE As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.SellExchange
    Private Const BUY_PRICE As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.BuyExchange
    ''' <summary>
    ''' CPrice, BEST_BUY_PRICE and BEST_SELL_PRICE are the positions read by the three price modes.
    ''' Volume and SEL_QUANTITY are the buy and sell quantities compared when the volume is the
    ''' smaller of the two.
    ''' </summary>
    Private Const CPrice As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.LastTradePrice
    Private Const BEST_BUY_PRICE As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.BuyPrice
    Private Const BEST_SELL_PRICE As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.SellPrice
    Private Const Volume As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.BuyQuantity
    Private Const SEL_QUANTITY As Integer = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW.SellQuantity
    ''' <summary>
    ''' Used when no market watch is active: prices become "0", while volume and quantity become
    ''' empty strings. Empty strings fail the length test in the minimum step, so no volume is
    ''' chosen.
    ''' </summary>
    Private Const DEFAULT_VALUE As String = "0"
    Private Const DEFAULT_STRING_VALUE As String = ""
    ''' <summary>
    ''' A watch of this type makes OpenArbitrageOrder return before anything else happens, including
    ''' showing pnlOrders.
    ''' </summary>
    Private Const JACKBOX_NONARRAY_MW As Long = MultiLegMW.MultilegMarketWatchType.FixedRowMarketWatch

    Private Sub OpenArbitrageOrder(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)


        Dim objSecurityEquity As Utilities.Security
        Dim strSellPrice As String
        Dim strBuyPrice As String
        Dim strVolume As String
        Dim strDisclosed As String
        Dim strBuyExchange As String
        Dim strSellExchange As String
        Dim strDonotRepeat As String
        Dim strQuantity As String = ""

        ' Only a fixed-row watch stops the method here; a missing active watch continues to the
        ' panel and the equity checks.
        If Not gfrmActiveMarketWatch Is Nothing Then
            If gfrmActiveMarketWatch.MarketWatchType = JACKBOX_NONARRAY_MW Then
                Exit Sub
            End If
        End If

        ' The orders panel is shown for every segment once past the fixed-row check. Pricing below
        ' runs only in the equity segment, with a cash-market token above zero.
        pnlOrders.Visible = True

        'Lot validation and arbitrage order validation
        If gintCurrentSegment = SGT_EQUITY_VALUE Then
            If glngCMToken > 0 Then
                If Not gfrmActiveMarketWatch Is Nothing Then
                    ' These first lookups pass -1 as the exchange argument. Both results must be
                    ' non-blank before any price or quantity is read.
                    strSellPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(SEL_PRICE, gstrCMKey, -1)
                    strBuyPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(BUY_PRICE, gstrCMKey, -1)
                    If Not strSellPrice Is Nothing AndAlso strSellPrice.Trim.Length > 0 AndAlso Not strBuyPrice Is Nothing AndAlso strBuyPrice.Trim.Length > 0 Then
                        ' The price mode comes from gstrArbitrageOrderPriceType. LTP reads the
                        ' last traded price for each exchange. Best buy/best sell prices the sell
                        ' leg at the best buy price and the buy leg at the best sell price. Any
                        ' other mode asks GetPrice for the SELL and BUY sides. CInt needs the
                        ' exchange strings to be numeric and throws InvalidCastException
                        ' otherwise.
                        If gstrArbitrageOrderPriceType = ARBITRAGE_ORDERPRICE_TYPE_LTP Then
                            ''By default the order price is the ltp.
                            strSellPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(CPrice, gstrCMKey, CInt(strSellPrice))
                            strBuyPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(CPrice, gstrCMKey, CInt(strBuyPrice))
                        ElseIf gstrArbitrageOrderPriceType = ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL Then
                            strSellPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(BEST_BUY_PRICE, gstrCMKey, CInt(strSellPrice))
                            strBuyPrice = gfrmActiveMarketWatch.GetValueFromBroadcast(BEST_SELL_PRICE, gstrCMKey, CInt(strBuyPrice))
                        Else
                            strSellPrice = gfrmActiveMarketWatch.GetPrice(SELL, strSellPrice, "")
                            strBuyPrice = gfrmActiveMarketWatch.GetPrice(BUY, strBuyPrice, "")
                        End If

                        ' Quantities are read only when the volume mode takes the minimum of buy
                        ' and sell. In other modes strVolume stays Nothing and strQuantity stays
                        ' "".
                        If gstrArbitrageOrderVolumeType = ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL Then
                            strVolume = gfrmActiveMarketWatch.GetValueFromBroadcast(Volume, gstrCMKey, CInt(strBuyPrice))
                            strQuantity = gfrmActiveMarketWatch.GetValueFromBroadcast(SEL_QUANTITY, gstrCMKey, CInt(strSellPrice))
                        End If
                    End If
                    ' This conversion runs whether or not prices were read, so when the blank
                    ' check above fails it is applied to the raw values from the first lookups.
                    strSellPrice = gobjUtilityEMS.GetExchangeString(strSellPrice)
                    strBuyPrice = gobjUtilityEMS.GetExchangeString(strBuyPrice)
                    objSecurityEquity = gobjUtilityScript.GetScript(0, glngCMToken, MKT_EQUITY_VALUE)

                Else
                    strSellPrice = DEFAULT_VALUE
                    strBuyPrice = DEFAULT_VALUE
                    strVolume = DEFAULT_STRING_VALUE
                    strQuantity = DEFAULT_STRING_VALUE

                End If

                ' A fixed volume mode takes the configured gstrArbitrageOrderVolumeValue. The
                ' minimum mode needs both quantities non-blank and keeps the smaller one.
                If gstrArbitrageOrderVolumeType = ARBITRAGE_ORDERVOLUME_TYPE_FIXED Then
                    strDonotRepeat = gstrArbitrageOrderVolumeValue
                ElseIf gstrArbitrageOrderVolumeType = ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL Then
                    If Not strQuantity Is Nothing AndAlso Not strVolume Is Nothing AndAlso strQuantity.Trim.Length > 0 AndAlso strVolume.Trim.Length > 0 Then
                        ' Equal quantities take the first branch. For example, a sell quantity of
                        ' "300" against a buy quantity of "500" gives 300, and "700" against "500"
                        ' gives 500. Integer.Parse throws FormatException on non-numeric text and
                        ' OverflowException on values beyond Int32.
                        If Integer.Parse(strQuantity) <= Integer.Parse(strVolume) Then
                            'TO DISPLAY TOTAL QUANTIATY IN ARB
                            strDonotRepeat = strQuantity
                        ElseIf Integer.Parse(strQuantity) >= Integer.Parse(strVolume) Then

                            strDonotRepeat = strVolume
                        End If

                    End If
                End If
            End If

        End If
    End Sub
#End Region

#Region "Download Masters"
    Private Sub mntDownloadSecuritiesContracts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloadSecuritiesContracts.Click
        OpenDownloadsMasters(Nothing)
    End Sub

    Private Sub OpenDownloadsMasters(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' Order matters here. The SQLite masters and screens connections, plus the Express masters
        ' connection when either local database flag is set, are closed before DownloadScripts
        ' runs and reopened after it. Only then is the data copied into SQL Express, which reads
        ' from those SQLite connections.
        Dim objDownloader As New Downloads.Downloader
        DisConnectSQLLiteMasters()
        DisConnectSQLLiteScreens()
        If gblnLDBAll OrElse gblnLDBSelf Then
            DisConnectSQLExpressMasters()
        End If

        objDownloader.SetDownloadParameters(gstrFtpMastersFileName, gstrFtpScreensFileName, gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword, gstrHttpScriptFileLocation, gobjUtilityConnParameters.PROXYPASSWORD, gobjUtilityConnParameters.PROXYUSER)
        objDownloader.DownloadScripts(gobjGetDataForStocks)

        ConnectToSQLLiteMasters()
        ConnectToSQLLiteScreens()

        If gblnLDBAll OrElse gblnLDBSelf Then
            'Copy the masters and screens databases to the Express DB and connect to them
            CopyDataBases("Masters_Express", "Masters", gobjSQLMastersConn, True)
            CopyDataBases("Screens_Express", "Screens", gobjSQLScreensConn, False)
            ConnectToSQLExpressMasters()
            ConnectToSQLExpressScreens()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Mirrors one SQLite database into a SQL Express database of the given name: creates missing
    ''' tables and views, then replaces their rows. It returns True only when the copy ran and every
    ''' non-index object succeeded. A skipped copy, an empty object list, any failed object, or a
    ''' failed database check all give False.
    ''' </summary>
    Public Function CopyDataBases(ByVal pstrDataBaseName As String, ByVal pstrDBFileName As String, ByRef pobjConnection As SqlClient.SqlConnection, ByVal pblnIncreasedDatabaseSize As Boolean, Optional ByVal pintUserID As Integer = -1, Optional ByVal pblnCopyIFExisting As Boolean = True) As Boolean
        Dim strInsertQuery As String
        Dim blnDataBaseCreated As Boolean
        Dim blnDeleted As Boolean
        Dim objMemConnection As Finisar.SQLite.SQLiteConnection
        Dim intCount As Integer
        Dim strFileInfo As String
        Dim blnFileSize As Long
        Dim alDbDetails As ArrayList
        Dim objCreationDate As DateTime
        Dim objSQLCmd As SqlClient.SqlCommand

        ' checkNCreateDataBase must succeed before anything is copied. blnDeleted, which is handed
        ' to it, later combines with the file details to decide whether copying can be skipped.
        If LocalDbUtilitySQL.checkNCreateDataBase(pstrDataBaseName, pintUserID, Application.StartupPath, blnDeleted, pblnIncreasedDatabaseSize) Then
            Dim strDetails As New Text.StringBuilder()
            Dim objArlObjects As ArrayList
            Dim intCurCount As Integer = 100

            objSQLCmd = New SqlClient.SqlCommand()

            ' The file name picks the SQLite source: "MASTERS", "SCREENS" or "USERSCREENFIELDS",
            ' ignoring case and surrounding spaces. Any other name leaves objMemConnection as
            ' Nothing.
            If pstrDBFileName.Trim.ToUpper = "MASTERS" Then
                objMemConnection = UtilitiesHelper.UtilityScript.MastersConnection
            ElseIf pstrDBFileName.Trim.ToUpper = "SCREENS" Then
                objMemConnection = gobjSQLLiteScreensCon
            ElseIf pstrDBFileName.Trim.ToUpper = "USERSCREENFIELDS" Then
                objMemConnection = gobjGlobalUserScreeFieldsConnection
            End If
            ' A user id of -1 means the shared database; any other value opens that user's own
            ' database.
            If pintUserID = -1 Then
                LocalDbUtilitySQL.OpenDatabase(pobjConnection, pstrDataBaseName, True)
            Else
                LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, pintUserID, pstrDataBaseName, "", "")
            End If
            objSQLCmd.CommandType = CommandType.Text
            objSQLCmd.Connection = pobjConnection

            Dim objFileInfo As FileInfo

            ' The file path follows the same split. For example, pstrDBFileName " Masters " with
            ' user 12 gives StartupPath\12\Masters.db, and with -1 gives StartupPath\Masters.db.
            If pintUserID = -1 Then
                objFileInfo = New FileInfo(Application.StartupPath & "\" & pstrDBFileName.Trim & ".db")
            Else
                objFileInfo = New FileInfo(Application.StartupPath & "\" & pintUserID & "\" & pstrDBFileName.Trim & ".db")
            End If
            ' FileInfo.Length throws FileNotFoundException when the SQLite file is absent. Size
            ' and creation time are the pair checked by IsCurrentDBNew and stored by
            ' SaveDBDetails.
            blnFileSize = objFileInfo.Length
            objCreationDate = objFileInfo.CreationTime

            'The databases are copied if they were deleted or have changed
            If Not blnDeleted AndAlso Not IsCurrentDBNew(pstrDBFileName, blnFileSize, objCreationDate, objSQLCmd) Then
                If pintUserID <> -1 Then
                    IsTableCountMatch(pobjConnection, objMemConnection)
                    GoTo 1
                End If

                GoTo 1
            End If
            ' Each detail string is split on "-" into name, create query and type, in that order.
            ' The name and query must not contain "-" for the type to land in the third part.
            alDbDetails = LocalDbUtility.GetDataBaseDetails(objMemConnection)
            If Not alDbDetails Is Nothing Then
                If alDbDetails.Count > 0 Then
                    Dim strArr() As String
                    Dim strObjectName, strObjectQuery, strObjectType As String
                    Dim blnObjectExists As Boolean

                    ' Starts True and is cleared by any failing object. An empty details list
                    ' never reaches here, so it stays False.
                    blnDataBaseCreated = True
                    For intCount = 0 To alDbDetails.Count - 1
                        strFileInfo = CStr(alDbDetails(intCount))
                        strArr = strFileInfo.Split(New Char() {"-"c})
                        strObjectName = strArr(0)
                        strObjectQuery = strArr(1)
                        strObjectType = strArr(2)
                        blnObjectExists = False
                        ' Index entries are skipped entirely; only tables and views are created
                        ' and filled.
                        If strObjectType.Trim.ToUpper = "INDEX" Then

                        Else
                            Try
                                'code added to avoid creating duplicate objects in the database file
                                If strObjectType.Trim.ToUpper = "TABLE" Then
                                    If LocalDbUtilitySQL.DoesTableExist(strObjectName, pobjConnection) Then
                                        blnObjectExists = True
                                    End If
                                ElseIf strObjectType.Trim.ToUpper = "VIEW" Then
                                    If LocalDbUtilitySQL.DoesViewExist(strObjectName, pobjConnection) Then
                                        blnObjectExists = True
                                    End If
                                End If
                                If Not blnObjectExists Then
                                    LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, LocalDbUtilitySQL.ModifiedCreateQuery(strObjectQuery), objSQLCmd, False)
                                End If
                                Dim arrStruct() As String
                                ' The column layout parsed from the create query drives
                                ' FetchNInsertAllRecords. The table is truncated first, so rows
                                ' are replaced rather than appended.
                                arrStruct = LocalDbUtilitySQL.GetTableStructure(strObjectQuery)
                                strInsertQuery = "Truncate Table " & strObjectName
                                LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strInsertQuery, objSQLCmd, False)

                                FetchNInsertAllRecords(strObjectName, objMemConnection, pobjConnection, arrStruct)
                            Catch objE As Exception
                                ' A failure is written to debug output and marks the copy failed,
                                ' but the loop carries on with the remaining objects.
                                Debug.WriteLine("Error while copying database. " & objE.Message)
                                blnDataBaseCreated = False
                            End Try
                        End If

                    Next

                    ' Details are recorded only when pblnCopyIFExisting is set and every object
                    ' copied. After a partial copy the stored fingerprint is left as it was.
                    If pblnCopyIFExisting AndAlso blnDataBaseCreated Then
                        SaveDBDetails(pstrDBFileName, blnFileSize, objCreationDate, pobjConnection)
                    End If

                End If
            End If

        Else
            ' If the Express database cannot be checked or created, the user is told and LogOut
            ' runs with AFTER_LOGIN_EXIT. blnDataBaseCreated stays False for the return.
            MessageBox.Show("Failed to copy DataBase Files. Possible cause you dont have SQL Express properlly installed. ", " Masters Copy Failed ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            'for master if Copy Masters failed Then Exit Application
            LogOut(LOG_OUT.AFTER_LOGIN_EXIT, "", True)
        End If
        ' Reached after a full copy attempt or after the failure branch, never from the skip path.
        CopyDataBases = blnDataBaseCreated
1:

    End Function

End Class
