' Copies the in-memory user settings into the controls of the user-settings dialog when it loads,
' and wires click and keypress handlers that the closing handler detaches again. The load sequence
' fills the combo boxes first, then runs one of two settings loaders, then assigns each control
' from the globals. This order lets combo Text values match existing items. Colours are kept as
' strings holding signed ARGB integers and shown as label background swatches. mblnLoadComplete is
' set only as the final step, so it stays False while the assignments above it raise change
' events.
#Region "Imports"

Imports Constants.General
Imports GUI
Imports System.ComponentModel
Imports System.Windows.Forms
#End Region


Partial Public Class frmUserSettings
    Inherits cmpForm

#Region "Form Events"

    ''' <summary>
    ''' Handlers are attached here on every load rather than in the designer, so each one must have
    ''' a matching RemoveHandler in frmUserSettings_Closing. Otherwise a second load of the same
    ''' instance would fire it twice.
    ''' </summary>
    Private Sub frmUserSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        'Remove Arbitrage Tab
        tabUserSettings.TabPages.Remove(tapArbitrage)
        ' Removing the page only hides it. Its controls still exist and are filled further down,
        ' so the arbitrage globals keep round-tripping through them.
        tabUserSettings.SelectedTab = tapOrderSettings

        btnScripWise.Visible = gblnIS_USE
        ' Starts hidden. cboArbitrageOrderVolume_SelectedIndexChanged shows it again when the
        ' Fixed volume type is selected.
        lblArbitrageOrderFixedOrder.Visible = False

        'Populate the Default Exchange Combo
        gobjUtilityEMS.FillExchangeCombo(cboDefaultExchnage, False)

        ' Must run before cboOrdRetentionStatus.Text is assigned further down, so the stored value
        ' can match a listed item.
        modMDI.FillEOD(cboOrdRetentionStatus)

        FillArbitrageOrderPrice(cboArbitrageOrderPrice)

        FillArbitrageOrderVolume(cboArbitrageOrderVolume)

        ' Runs before SetFocusToProperControlName, which can only select one of the four items
        ' this call adds.
        FillOrderEntryControls()

        'If LDB is on then avoid reading from file else read from file.

        If gblnLDBAll OrElse gblnLDBSelf Then
            ' Every global read after this branch comes from whichever loader runs here. The
            ' database loader is used when either LDB flag is set.
            GetGlobalSettingsSQL()
        Else
            GetGlobalSettings()
        End If
        ' If the stored control name matches none of the four items, the selection stays at index
        ' 0 ("Quantity") from FillOrderEntryControls.
        SetFocusToProperControlName()
        'Fill the text boxes with the values
        txtMaxOrderQuantity.Text = gstrMaxOrderQuantity
        txtMinOrderQuantity.Text = gstrMinOrderQuantity
        ' The maximum order value is stored multiplied by 100. For example, "150000" becomes
        ' 1500.00, formatted with two decimals and no thousands separator. A non-numeric value
        ' leaves the box as it was.
        If IsNumeric(gstrMaxOrderValue) Then
            txtMaxOrderValue.Text = Format(CDbl(gstrMaxOrderValue) / 100, "###0.00")
        End If
        cboDefaultExchnage.Text = gstrDefaultExchange
        chkBeepOnTrade.Checked = gblnBeepOnTrade

        'T2TI-97
        chkRetainClient.Checked = OrderEntry.BuySellControl.RETAIN_CLIENT

        ' Both prefix options apply only to a login that has at least one sub-user id. Otherwise
        ' the prefix controls are hidden, and any stored prefix is not shown.
        If gobjUtilityLoginDetails.HasSubUsers AndAlso gobjUtilityLoginDetails.SubUserIds.Length > 0 Then

            ' A prefix made only of spaces counts as empty, so the box is unchecked and its text
            ' box is cleared and hidden.
            If gstrRptAccountPrefix.Trim.Length > 0 Then
                chkAccountPrefix.Checked = True
                txtAccountPrefix.Enabled = True
                txtAccountPrefix.Visible = True
                txtAccountPrefix.Text = gstrRptAccountPrefix
            Else
                chkAccountPrefix.Checked = False
                txtAccountPrefix.Enabled = False
                txtAccountPrefix.Visible = False
                txtAccountPrefix.Text = ""
            End If
            ' In the empty case the check box is unchecked, but its visibility is left as it was.
            If gstrAccountPrefix.Trim.Length > 0 Then
                chkOrdAccPrefix.Visible = True
                chkOrdAccPrefix.Checked = True
                txtOrdAccPrefix.Text = gstrAccountPrefix
                txtOrdAccPrefix.Enabled = True
                txtOrdAccPrefix.Visible = True
            Else
                chkOrdAccPrefix.Checked = False
                txtOrdAccPrefix.Text = ""
                txtOrdAccPrefix.Enabled = False
                txtOrdAccPrefix.Visible = False
            End If
        Else
            chkAccountPrefix.Visible = False
            txtAccountPrefix.Visible = False
            chkOrdAccPrefix.Checked = False
            chkOrdAccPrefix.Visible = False
            txtOrdAccPrefix.Visible = False
        End If
        chkImprovePerformace.Checked = gblnUSEColorReports
        chkLockBooks.Checked = gblnFeezeKeyBooks
        chkShowSquareOffButtons.Checked = gblnShowSquareOffInNetPosition
        chkShowAdminPopUp.Checked = gblnShowAdminPopUp
        chkConfirmationPopups.Checked = gblnDisableConfirmationPopUp
        cboOrdRetentionStatus.Text = gstrOrdRetentionStatus
        chkDoNotCloseMWonLock.Checked = gblnDoNotCloseMWonLock
        chkSaveWindowsLocationAndState.Checked = gblnSaveWindowLocationAndState

        chkShowDownloadScriptsWarningOnLogin.Checked = gblnShowDownloadScriptsWarningOnLogin

        chkBlankBackOfficeId.Checked = gblnSetBlankBankOfficeId

        chkRefreshBooksOnBroadcast.Checked = gblnRefreshBooksOnBroadcast

        chkRefreshMTM.Checked = gblnRefreshMTM

        chkOnlineMTM.Checked = gblnOnlineMTMPL

        ' Floating indices show as on only when the visibility flag is also on. The global itself
        ' is overwritten, so turning it off here persists beyond the form.
        If gblnFloatingIndices Then
            gblnFloatingIndices = gblnIsFloatingIndicesVisible
        End If
        chkFloatingIndices.Checked = gblnFloatingIndices
        chkSinglelinebroadcast.Checked = gblnShowSingleLineBroadCast

        ' The assignment relies on Visual Basic's implicit conversion of the number to a string.
        txtHighlightedDecimal.Text = gintHighlightedDecInMBPMW

        chkDisplaySelectedContractInAdd.Checked = gblnDisplaySelectedContractInAdd
        chkControlOnOrderEntry.Checked = gblnControlOnOrderEntry
        chkCustomOrdKeys.Checked = gblnCustomOrderEntryKeys

        ' If only the second key is set, it moves into the first slot so the first box is never
        ' blank beside a filled second one. For example, "" and "F5" become "F5" and "". The
        ' globals themselves change.
        If gstrOrderKey1 = "" And gstrOrderKey2 <> "" Then
            gstrOrderKey1 = gstrOrderKey2
            gstrOrderKey2 = ""
        End If
        txtOrdKey1.Text = gstrOrderKey1
        txtOrdKey2.Text = gstrOrderKey2
        chkShowOrderDetails.Checked = gblnShowOrderDetails

        chkAlwaysUseDefaultEx.Checked = OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE
        chkUseOrderDefaultDQ.Checked = gblnUseDefaultDQ
        chkDQInpercentage.Checked = gblnUseDefaultDQPercent
        chkUseOrderDefaultPrice.Checked = gblnUseDefaultPrice
        chkUseOrderDefaultQuantity.Checked = gblnUseDefaultQuantity
        chkUserDefaultProtectionPercentage.Checked = gblnUseDefaultProtectionPercentage

        ' Each default-value box is enabled and filled only when its flag is on. Otherwise it
        ' keeps its designer state and its text.
        If gblnUseDefaultDQ Then
            txtDefaultDQ.Enabled = True
            txtDefaultDQ.Text = glngDefaultDisclosedQuantity
        End If

        If gblnUseDefaultDQPercent Then
            txtDQPercentage.Enabled = True
            txtDQPercentage.Text = glngDQPercentage
        End If

        If gblnUseDefaultPrice Then
            txtDefaultPrice.Enabled = True
            txtDefaultPrice.Text = glngDefaultPrice
        End If

        If gblnUseDefaultQuantity Then
            txtDefaultQty.Enabled = True
            txtDefaultQty.Text = glngDefaultQuantity
        End If

        If gblnUseDefaultProtectionPercentage Then
            txtDefaultProtectionPrice.Enabled = True
            txtDefaultProtectionPrice.Text = glngDefaultProtectionPercentage
        End If

        chkDefaultSelectProClient.Checked = gblnDefaultSettingOfProClientIfApplicable

        ' These Text values match items only because FillArbitrageOrderPrice and
        ' FillArbitrageOrderVolume ran earlier.
        cboArbitrageOrderPrice.Text = gstrArbitrageOrderPriceType
        cboArbitrageOrderVolume.Text = gstrArbitrageOrderVolumeType
        txtArbitrageOrderFixedVolumeValue.Text = gstrArbitrageOrderVolumeValue

        chkDownloadClientMaster.Checked = gblnDownloadClientMasterOnLogin

        chkShowMWTitleBar.Checked = frmMultiLegMW.SHOW_TITLE_BAR

        chkShowButtonBackColor.Checked = gblnShowButtonBackColor
        chkShowTabBackColor.Checked = gblnShowTabBackColor
        chkShowFormBackColor.Checked = gblnShowFormBackColor

        'Scrip Search Duration slider
        trkScripSearchSpeed.Value = CInt(glngScripSearchTimeDelayInMilliSeconds)
        'Tmp binding
        MultiLegMW.MultiLegMW.ScripSearchDuration = CInt(glngScripSearchTimeDelayInMilliSeconds)

        ' The concise-view and grid-line flags are read from shared members of frmMarketByPrice,
        ' not from the globals.
        chkMBPConsise.Checked = frmMarketByPrice.ShowConciseMBP
        chkHideGridLines.Checked = frmMarketByPrice.HideGridLines

        ' A non-Nothing colour string must hold a number for CInt. For example, "-65536" is
        ' 0xFFFF0000, which gives opaque red. When the value is Nothing, the label keeps its
        ' designer colour.
        If Not gstrBUYConfirmMsgColor Is Nothing Then _
            lblBuyConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrBUYConfirmMsgColor))

        If Not gstrSELLConfirmMsgColor Is Nothing Then _
            lblSellConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrSELLConfirmMsgColor))

        If Not gstrBUYTradeMsgColor Is Nothing Then _
            lblBuyTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrBUYTradeMsgColor))

        If Not gstrSELLTradeMsgColor Is Nothing Then _
            lblSellTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrSELLTradeMsgColor))

        ' The market-by-price fore and back colours are both shown as label background colours, so
        ' every colour label works as a swatch.
        If Not gobjMBPBuyForeColor Is Nothing Then _
            lblMBPBuy.BackColor = System.Drawing.Color.FromArgb(CInt(gobjMBPBuyForeColor))
        If Not gobjMBPSellForeColor Is Nothing Then _
            lblMBPSell.BackColor = System.Drawing.Color.FromArgb(CInt(gobjMBPSellForeColor))
        If Not gobjMBPBuyBackColor Is Nothing Then _
            lblMBPBuyBack.BackColor = System.Drawing.Color.FromArgb(CInt(gobjMBPBuyBackColor))
        If Not gobjMBPSellBackColor Is Nothing Then _
            lblMBPSellBack.BackColor = System.Drawing.Color.FromArgb(CInt(gobjMBPSellBackColor))

        chkShowTradeTicker.Checked = TradeTickerSettings.ShowTradeTicker

        txtTickerNoOfPanels.Text = TradeTickerSettings.NoOfPanels

        ' Unlike the checks above, these test only the length, not Nothing.
        If TradeTickerSettings.BuyColor.Length <> 0 Then _
            lblTickerBuyColor.BackColor = System.Drawing.Color.FromArgb(CInt(TradeTickerSettings.BuyColor))

        If TradeTickerSettings.SellColor.Length <> 0 Then _
           lblTickerSellColor.BackColor = System.Drawing.Color.FromArgb(CInt(TradeTickerSettings.SellColor))

        ' The ticker swatches get their click handlers here. The other ten colour labels get
        ' theirs further down.
        AddHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        AddHandler lblTickerSellColor.Click, AddressOf Color_Label_Click

        chkShowSymbolColor.Checked = MultiLegMW.MultiLegMW.ShowSymbolColor

        ' The font setting is stored as "Name,Size,Style". Style is compared with single FontStyle
        ' values, so "Arial,10,1" gives 10-point bold Arial. A combined value such as 3 matches no
        ' branch and stays Regular. A string without exactly three parts leaves the label font
        ' unchanged.
        If Not gobjInteractiveMessageFont Is Nothing Then
            If gobjInteractiveMessageFont <> "" Then
                Dim strInteractiveFont() As String = gobjInteractiveMessageFont.Split(","c)
                If strInteractiveFont.Length = 3 Then
                    Dim FontCurrentStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
                    If CDbl(strInteractiveFont(2)) = FontStyle.Bold Then
                        FontCurrentStyle += System.Drawing.FontStyle.Bold
                    ElseIf CDbl(strInteractiveFont(2)) = FontStyle.Italic Then
                        FontCurrentStyle += System.Drawing.FontStyle.Italic
                    ElseIf CDbl(strInteractiveFont(2)) = FontStyle.Underline Then
                        FontCurrentStyle += System.Drawing.FontStyle.Underline
                    ElseIf CDbl(strInteractiveFont(2)) = FontStyle.Strikeout Then
                        FontCurrentStyle += System.Drawing.FontStyle.Strikeout
                    End If
                    lblSETInteractiveFont.Font = New Drawing.Font(strInteractiveFont(0), CSng(strInteractiveFont(1)), FontCurrentStyle)
                End If
            End If
        End If

        chkDefaultColorForTime.Checked = gblnTimeInStatusBarDefault

        ' These two colours also need non-blank text after trimming. An all-space string leaves
        ' the swatch unchanged.
        If Not gstrTimeInStatusBarForeColor Is Nothing AndAlso gstrTimeInStatusBarForeColor.Trim.Length > 0 Then
            lblTimeForeColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrTimeInStatusBarForeColor))
        End If

        If Not gstrTimeInStatusBarBackColor Is Nothing AndAlso gstrTimeInStatusBarBackColor.Trim.Length > 0 Then
            lblTimeBackColor.BackColor = System.Drawing.Color.FromArgb(CInt(gstrTimeInStatusBarBackColor))
        End If

        ' These calls run after every global has been copied into the controls above.
        InitializeMWColorSettings_OnLoad()
        FillColorInfoCollection()
        RefreshDisplay()

        AddHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSell.Click, AddressOf Color_Label_Click
        AddHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSellBack.Click, AddressOf Color_Label_Click
        AddHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        AddHandler lblTimeBackColor.Click, AddressOf Color_Label_Click

        ' All eleven numeric boxes share one keypress filter. Each one is detached again in
        ' frmUserSettings_Closing.
        AddHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMinOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTickerNoOfPanels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultDQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDQPercentage.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtectionPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHighlightedDecimal.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress


        ' Focus goes to the first order-limit box, and then the load is marked as complete.
        txtMaxOrderQuantity.Select()
        mblnLoadComplete = True

    End Sub

    ''' <summary>
    ''' Detaches exactly the twelve click handlers and eleven keypress handlers that the load
    ''' handler attached. This keeps a reloaded instance from gaining duplicate subscriptions.
    ''' </summary>
    Private Sub frmUserSettings_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles Me.Closing

        RemoveHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTickerSellColor.Click, AddressOf Color_Label_Click

        RemoveHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSell.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSellBack.Click, AddressOf Color_Label_Click
        RemoveHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTimeBackColor.Click, AddressOf Color_Label_Click

        RemoveHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtMinOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtTickerNoOfPanels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultDQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDQPercentage.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultProtectionPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtHighlightedDecimal.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

#End Region 'Form Events

#Region "SubRoutines"
    ''' <summary>
    ''' Clearing first makes repeated calls yield the same two items, LTP type and best buy/sell
    ''' type, in that order. The method is Shared and touches only the combo box it is given.
    ''' </summary>
    Private Shared Sub FillArbitrageOrderPrice(ByRef pcboArbitrageOrderPrice As ComboBox)
        Dim strTemp As String

        pcboArbitrageOrderPrice.Items.Clear()


        strTemp = ARBITRAGE_ORDERPRICE_TYPE_LTP
        pcboArbitrageOrderPrice.Items.Add(strTemp)

        strTemp = ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL
        pcboArbitrageOrderPrice.Items.Add(strTemp)

    End Sub

    ''' <summary>
    ''' Like FillArbitrageOrderPrice, it clears the combo box and then adds the fixed type and the
    ''' minimum-of-buy-sell type, so repeated calls never duplicate items.
    ''' </summary>
    Private Shared Sub FillArbitrageOrderVolume(ByRef pcboArbitrageOrderVolume As ComboBox)
        Dim strTemp As String

        pcboArbitrageOrderVolume.Items.Clear()

        strTemp = ARBITRAGE_ORDERVOLUME_TYPE_FIXED
        pcboArbitrageOrderVolume.Items.Add(strTemp)

        strTemp = ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL
        pcboArbitrageOrderVolume.Items.Add(strTemp)


    End Sub

    ''' <summary>
    ''' Fixed shows the label and enables the value box. Min-of-buy-sell hides the label and clears
    ''' the value, but leaves the box's Enabled state unchanged. Any other text changes nothing.
    ''' </summary>
    Private Sub cboArbitrageOrderVolume_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboArbitrageOrderVolume.SelectedIndexChanged
        If cboArbitrageOrderVolume.Text = ARBITRAGE_ORDERVOLUME_TYPE_FIXED Then
            lblArbitrageOrderFixedOrder.Visible = True
            Me.txtArbitrageOrderFixedVolumeValue.Enabled = True
        ElseIf cboArbitrageOrderVolume.Text = ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL Then
            lblArbitrageOrderFixedOrder.Visible = False
            txtArbitrageOrderFixedVolumeValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The four names here are the only ones SetFocusToProperControlName can select. Index 0 makes
    ''' "Quantity" the default.
    ''' </summary>
    Private Sub FillOrderEntryControls()
        cboOrderEntryControls.Items.Clear()
        cboOrderEntryControls.Items.Add("Quantity")
        cboOrderEntryControls.Items.Add("Price")
        cboOrderEntryControls.Items.Add("LoginId")
        cboOrderEntryControls.Items.Add("Book Type")

        cboOrderEntryControls.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The comparison trims the stored name and ignores case, so " price " selects "Price". An
    ''' unmatched name leaves the current selection unchanged.
    ''' </summary>
    Private Sub SetFocusToProperControlName()
        If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" Then
            cboOrderEntryControls.Text = "Quantity"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then
            cboOrderEntryControls.Text = "Price"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
            cboOrderEntryControls.Text = "LoginId"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
            cboOrderEntryControls.Text = "Book Type"
        End If
    End Sub

    ''' <summary>
    ''' The dialog is seeded with the label's current font, measured in points. After OK, the name,
    ''' size, bold and italic choices are passed to SetFont. Cancel changes nothing.
    ''' </summary>
    Private Sub lblSETInteractiveFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles lblSETInteractiveFont.Click

        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = True
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        fdlgFontDialog.Font = New Drawing.Font(lblSETInteractiveFont.Font.FontFamily, lblSETInteractiveFont.Font.Size, lblSETInteractiveFont.Font.Style, Drawing.GraphicsUnit.Point)

        If Windows.Forms.DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then

            SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, True)

        End If
    End Sub

#End Region 'SubRoutines

End Class
