' Handles the Save and Cancel buttons of the user settings window. Save runs a chain of checks on
' the entered values, and each failing check shows a message, moves focus to the offending control
' and leaves the window open. Accepted values are copied into application-wide variables and into
' shared settings on other classes such as BuySellControl, TradeTickerSettings, MultiLegMW and
' frmMarketByPrice. Colors are kept as the decimal text of their ARGB integers. After the
' connection settings are saved, the gblnLDBAll and gblnLDBSelf flags choose between the SQL and
' non-SQL save routines; Cancel just closes the window.
Imports GUI
Imports Utilities.Utility
Imports Utilities.UtilityDates
Imports Utilities.UtilityValidateChar

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

#End Region

#Region "EventHandlers"

#Region "Button Events"

    ''' <summary>
    ''' Checks and assignments are interleaved, so a check that exits early leaves earlier globals,
    ''' such as gstrDefaultExchange or the default DQ values, already holding the new values even
    ''' though nothing was persisted.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Any exception in this block, such as non-numeric text reaching CType, CInt, CDbl or
        ' Int64.Parse, lands in the Catch: its message is shown and the window stays open.
        Try
            ' Set before any check runs, so it stays True even when a check below makes the
            ' handler exit without saving.
            gblnIsSettingsChanged = True
            If txtMaxOrderQuantity.Text.Length > 0 Then
                ' Only the string returned by ValidateVolume is examined; any result other than
                ' "Success" is shown after the field label, so that text must read as the rest of
                ' a sentence.
                Dim strRetVal As String = ValidateVolume(txtMaxOrderQuantity.Text, CLng("99999999"), CLng("-1"), 0, False)
                If strRetVal <> "Success" Then
                    MessageBox.Show("Max Order Quantity " & strRetVal, gstrMyTitle)
                    txtMaxOrderQuantity.Focus()
                    Exit Sub
                End If
            End If
            If txtMaxOrderValue.Text.Length > 0 Then
                ' Same pattern as the quantity check, but it goes through ValidatePrice with
                ' Double bounds and 2 passed where the quantity call passes 0.
                Dim strRetVal As String = ValidatePrice(txtMaxOrderValue.Text, CDbl("9999999999.99"), CDbl("-1"), 2, False)
                If strRetVal <> "Success" Then
                    MessageBox.Show("Max Order Value " & strRetVal, gstrMyTitle)
                    txtMaxOrderValue.Focus()
                    Exit Sub
                End If
            End If
            ' The text is trimmed only for this test, so a prefix of spaces alone is rejected,
            ' while a value that passes is stored untrimmed further down.
            If chkAccountPrefix.Checked AndAlso txtAccountPrefix.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter value for AccountPrefix", gstrMyTitle)
                txtAccountPrefix.Focus()
                Exit Sub
            End If
            '-------------------Order Entry AccountPrefix validation---------------------------
            If chkOrdAccPrefix.Checked AndAlso txtOrdAccPrefix.Text.Trim() = "" Then
                MessageBox.Show("Please enter value for AccountPrefix ", gstrMyTitle)
                txtOrdAccPrefix.Focus()
                Exit Sub
            End If
            ' The panel count is range-checked only while its box is visible; "0" and "11" are
            ' rejected, "1" to "10" accepted. NoOfPanels is assigned from the same text further
            ' down whether or not it was checked.
            If txtTickerNoOfPanels.Visible() Then
                If CType(txtTickerNoOfPanels.Text, Integer) < 1 OrElse CType(txtTickerNoOfPanels.Text, Integer) > 10 Then
                    MessageBox.Show("No.of TradeTicker Panels Should be Greater than 0 and Less than " & CStr(10), gstrMyTitle)
                    txtTickerNoOfPanels.Focus()
                    Exit Sub
                End If
            End If
            gstrDefaultExchange = cboDefaultExchnage.Text

            gblnUseDefaultDQ = chkUseOrderDefaultDQ.Checked
            If gblnUseDefaultDQ = True Then
                If txtDefaultDQ.Text.Length > 0 Then
                    ' Int64.Parse accepts whole numbers only, so "12.5" throws, while the price
                    ' fields below go through CDbl and accept "12.5".
                    glngDefaultDisclosedQuantity = Int64.Parse(txtDefaultDQ.Text)
                Else
                    MessageBox.Show("Enter Value DefaultDQ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDefaultDQ.Select()
                    Exit Sub
                End If
            End If
            gblnUseDefaultDQPercent = chkDQInpercentage.Checked
            If gblnUseDefaultDQPercent = True Then
                If txtDQPercentage.Text.Length > 0 Then
                    glngDQPercentage = Int64.Parse(txtDQPercentage.Text)
                Else
                    MessageBox.Show("Enter DefaultDQ % age", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDQPercentage.Select()
                    Exit Sub
                End If
            End If

            gblnUseDefaultPrice = chkUseOrderDefaultPrice.Checked
            If gblnUseDefaultPrice = True Then
                If txtDefaultPrice.Text.Length > 0 Then
                    glngDefaultPrice = CDbl(txtDefaultPrice.Text)
                Else
                    MessageBox.Show("Enter DefaultPrice", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDefaultPrice.Select()
                    Exit Sub
                End If
            End If

            gblnUseDefaultQuantity = chkUseOrderDefaultQuantity.Checked
            If gblnUseDefaultQuantity = True Then
                If txtDefaultQty.Text.Length > 0 Then
                    glngDefaultQuantity = Int64.Parse(txtDefaultQty.Text)
                Else
                    MessageBox.Show("Enter DefaultQty", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDefaultQty.Select()
                    Exit Sub
                End If
            End If
            gblnUseDefaultProtectionPercentage = chkUserDefaultProtectionPercentage.Checked
            If gblnUseDefaultProtectionPercentage = True Then
                If txtDefaultProtectionPrice.Text.Length > 0 Then
                    glngDefaultProtectionPercentage = CDbl(txtDefaultProtectionPrice.Text)
                Else
                    MessageBox.Show("Enter DefaultProtectionPrice", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDefaultProtectionPrice.Select()
                    Exit Sub
                End If
            End If
            gblnDefaultSettingOfProClientIfApplicable = chkDefaultSelectProClient.Checked

            gstrMaxOrderQuantity = txtMaxOrderQuantity.Text
            gstrMinOrderQuantity = txtMinOrderQuantity.Text
            ' The comparison runs only when both boxes hold numeric text; an empty box fails
            ' IsNumeric, so the pair check is skipped. Example: min 500 and max 100 is rejected.
            If IsNumeric(gstrMaxOrderQuantity) AndAlso IsNumeric(gstrMinOrderQuantity) Then
                If CType(gstrMinOrderQuantity, Int64) > CType(gstrMaxOrderQuantity, Int64) Then
                    MessageBox.Show("Minimum order Quantity should be less than or equal to Maximum order quantity")
                    txtMinOrderQuantity.Focus()
                    Exit Sub
                End If
            End If
            gstrMaxOrderValue = txtMaxOrderValue.Text
            ' gstrMaxOrderValue first gets the raw text and is replaced by the ShiftDecimalInText
            ' result only when the box is not empty, so an empty box stores an empty string.
            If txtMaxOrderValue.Text.Length > 0 Then gstrMaxOrderValue = ShiftDecimalInText(txtMaxOrderValue.Text, 2L)     ' note price is with two decimals 
            gblnShowOrderDetails = chkShowOrderDetails.Checked

            If IsNumeric(gstrMaxOrderQuantity) Then
                ' A maximum of 0 skips this check. Example: max 1000 with default 1500 is
                ' rejected, while max 0 with default 1500 passes.
                If gblnUseDefaultQuantity AndAlso CType(gstrMaxOrderQuantity, Int64) <> 0 AndAlso glngDefaultQuantity > CType(gstrMaxOrderQuantity, Int64) Then
                    MessageBox.Show("Default order Quantity should be less than or equal to Maximum order quantity")
                    txtDefaultQty.Focus()
                    Exit Sub
                End If
            End If
            If IsNumeric(gstrMinOrderQuantity) Then
                ' Mirrors the maximum check from below: with min 100 a default of 50 is rejected,
                ' and a min of 0 skips the check.
                If gblnUseDefaultQuantity AndAlso CType(gstrMinOrderQuantity, Int64) <> 0 AndAlso glngDefaultQuantity < CType(gstrMinOrderQuantity, Int64) Then
                    MessageBox.Show("Default order Quantity should be greater than or equal to Minimum order quantity")
                    txtDefaultQty.Focus()
                    Exit Sub
                End If
            End If
            gblnShowAdminPopUp = chkShowAdminPopUp.Checked
            gblnDisableConfirmationPopUp = chkConfirmationPopups.Checked
            OrderEntry.BuySellControl.RETAIN_CLIENT = Me.chkRetainClient.Checked
            gblnBeepOnTrade = Me.chkBeepOnTrade.Checked
            ' Stored trimmed and upper-cased, so any later comparison against this value has to
            ' use the upper-case form of the combo text.
            gstrSetFocusOnControl = cboOrderEntryControls.Text.Trim.ToUpper
            gstrOrdRetentionStatus = cboOrdRetentionStatus.Text
            gblnDoNotCloseMWonLock = chkDoNotCloseMWonLock.Checked
            gblnSaveWindowLocationAndState = chkSaveWindowsLocationAndState.Checked
            gblnShowDownloadScriptsWarningOnLogin = chkShowDownloadScriptsWarningOnLogin.Checked
            gblnSetBlankBankOfficeId = chkBlankBackOfficeId.Checked
            gblnRefreshBooksOnBroadcast = chkRefreshBooksOnBroadcast.Checked
            gblnRefreshMTM = chkRefreshMTM.Checked
            gblnOnlineMTMPL = chkOnlineMTM.Checked
            gblnFloatingIndices = chkFloatingIndices.Checked
            If txtHighlightedDecimal.Text.Trim() = "" Then
                MessageBox.Show("Highlighted Decimal should not be blank ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHighlightedDecimal.Focus()
                Exit Sub
            ElseIf CInt(txtHighlightedDecimal.Text.Trim()) > 4 Then
                MessageBox.Show("Highlighted Decimal should not be greater than 4 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHighlightedDecimal.Focus()
                Exit Sub
            Else
                gintHighlightedDecInMBPMW = CInt(txtHighlightedDecimal.Text.Trim())
            End If
            gblnIsFloatingIndicesVisible = gblnFloatingIndices
            gblnShowSingleLineBroadCast = chkSinglelinebroadcast.Checked
            gblnDisplaySelectedContractInAdd = chkDisplaySelectedContractInAdd.Checked
            gblnShowTabBackColor = chkShowTabBackColor.Checked
            gblnShowButtonBackColor = chkShowButtonBackColor.Checked
            gblnShowFormBackColor = chkShowFormBackColor.Checked
            gblnFeezeKeyBooks = chkLockBooks.Checked
            gblnShowSquareOffInNetPosition = chkShowSquareOffButtons.Checked
            gblnUSEColorReports = chkImprovePerformace.Checked
            ' The shared InheritedList flag is set from the same checkbox as gblnUSEColorReports,
            ' so both always hold the same value after a save.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            gblnControlOnOrderEntry = chkControlOnOrderEntry.Checked
            gblnCustomOrderEntryKeys = chkCustomOrdKeys.Checked
            ' The custom key check runs only when the option is checked; at least one of the two
            ' key boxes must be non-empty.
            If chkCustomOrdKeys.Checked = True AndAlso (txtOrdKey1.Text = "" AndAlso txtOrdKey2.Text = "") Then
                MessageBox.Show("Enter atleast one key", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtOrdKey1.Focus()
                Exit Sub
            End If
            gstrOrderKey1 = txtOrdKey1.Text()
            gstrOrderKey2 = txtOrdKey2.Text()
            ' Moves a lone second key into the first slot, so a key entered only in box two (key1
            ' "", key2 "X") is stored as key1 "X", key2 "".
            If gstrOrderKey1 = "" And gstrOrderKey2 <> "" Then
                gstrOrderKey1 = gstrOrderKey2
                gstrOrderKey2 = ""
            End If
            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = chkAlwaysUseDefaultEx.Checked
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange
            gstrArbitrageOrderPriceType = cboArbitrageOrderPrice.Text
            gstrArbitrageOrderVolumeType = cboArbitrageOrderVolume.Text
            gstrArbitrageOrderVolumeValue = txtArbitrageOrderFixedVolumeValue.Text.ToString


            Dim intColor As Integer
            Dim objColor As Color
            ' Stored as "family,size,style", where style is the integer value of the FontStyle
            ' flags; for example, bold plus italic gives 3.
            gobjInteractiveMessageFont = lblSETInteractiveFont.Font.FontFamily.Name.ToString & "," & lblSETInteractiveFont.Font.Size.ToString & "," & CStr(CInt(lblSETInteractiveFont.Font.Style))


            'Store Confirmation popup colors
            objColor = lblBuyConfirmMsgColor.BackColor
            ' ToArgb packs alpha, red, green and blue into one signed Integer, so an opaque color
            ' yields a negative number; opaque white is stored as "-1".
            intColor = objColor.ToArgb
            gstrBUYConfirmMsgColor = intColor.ToString
            objColor = lblSellConfirmMsgColor.BackColor
            intColor = objColor.ToArgb
            gstrSELLConfirmMsgColor = intColor.ToString

            'Store Trade Confirmation popup colors
            objColor = lblBuyTradeMsgColor.BackColor
            intColor = objColor.ToArgb
            gstrBUYTradeMsgColor = intColor.ToString
            objColor = lblSellTradeMsgColor.BackColor
            intColor = objColor.ToArgb
            gstrSELLTradeMsgColor = intColor.ToString

            'MBP
            objColor = lblMBPBuy.BackColor
            intColor = objColor.ToArgb
            gobjMBPBuyForeColor = intColor.ToString
            objColor = lblMBPSell.BackColor
            intColor = objColor.ToArgb
            gobjMBPSellForeColor = intColor.ToString
            objColor = lblMBPBuyBack.BackColor
            intColor = objColor.ToArgb
            gobjMBPBuyBackColor = intColor.ToString
            objColor = lblMBPSellBack.BackColor
            intColor = objColor.ToArgb
            gobjMBPSellBackColor = intColor.ToString

            If (Me.chkRetainClient.Checked = False) Then
                ' Clearing the remembered back-office ID when client retention is off keeps an
                ' earlier order's ID from being carried into the next order.
                OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If
            ' Both the report prefix global and the back-office control's prefix are set together,
            ' and both are cleared when the box is unchecked or holds only spaces.
            If Me.chkAccountPrefix.Checked = True AndAlso Me.txtAccountPrefix.Text.Trim.Length > 0 Then
                gstrRptAccountPrefix = Me.txtAccountPrefix.Text
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix
            Else
                gstrRptAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = ""
            End If


            ' The order-entry prefix also drives whether the back-office control shows that
            ' prefix; the show flag is True only when a non-blank prefix is saved.
            If Me.chkOrdAccPrefix.Checked = True AndAlso Me.txtOrdAccPrefix.Text.Trim <> "" Then

                gstrAccountPrefix = Me.txtOrdAccPrefix.Text
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
            Else
                gstrAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
            End If

            gblnTimeInStatusBarDefault = chkDefaultColorForTime.Checked
            glngScripSearchTimeDelayInMilliSeconds = trkScripSearchSpeed.Value
            ' The trackbar value is copied into the global first and then, converted to Integer,
            ' into the MultiLegMW search duration.
            MultiLegMW.MultiLegMW.ScripSearchDuration = CInt(glngScripSearchTimeDelayInMilliSeconds)
            ' With the default color option on, the two status-bar color globals are left as they
            ' were instead of being overwritten.
            If Not gblnTimeInStatusBarDefault Then  ' not default Color 
                objColor = lblTimeForeColor.BackColor
                intColor = objColor.ToArgb
                gstrTimeInStatusBarForeColor = intColor.ToString
                objColor = lblTimeBackColor.BackColor
                intColor = objColor.ToArgb
                gstrTimeInStatusBarBackColor = intColor.ToString
            End If
            gblnDownloadClientMasterOnLogin = chkDownloadClientMaster.Checked
            frmMultiLegMW.SHOW_TITLE_BAR = chkShowMWTitleBar.Checked
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            frmMarketByPrice.ShowConciseMBP = chkMBPConsise.Checked
            frmMarketByPrice.HideGridLines = chkHideGridLines.Checked
            TradeTickerSettings.ShowTradeTicker = chkShowTradeTicker.Checked
            ' The text is assigned without conversion; this line runs even when the panel box was
            ' hidden and skipped by the range check above.
            TradeTickerSettings.NoOfPanels = txtTickerNoOfPanels.Text

            objColor = lblTickerBuyColor.BackColor
            intColor = objColor.ToArgb
            TradeTickerSettings.BuyColor = intColor.ToString
            objColor = lblTickerSellColor.BackColor
            intColor = objColor.ToArgb
            TradeTickerSettings.SellColor = intColor.ToString

            ' The status bar and the trade ticker bar on the main window are set to opposite
            ' visibility, so exactly one of them shows.
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            MultiLegMW.MultiLegMW.ShowSymbolColor = Me.chkShowSymbolColor.Checked

            ' A connection setting that fails its check or its save has shown why; the window
            ' stays open as for the checks above.
            If Not ctlConnectionSettings.SaveConnectionSettings() Then Exit Sub
            ' These two run before the global-level and user-level saves, so their settings are
            ' written even if a later save step throws.
            SaveMWColorSettings()
            SaveListViewSettings()
            ' A new ColorController replaces the shared one on every save; its third argument is
            ' True whenever either LDB flag is set, matching the SQL branch chosen below.
            If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, True)
            Else
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, False)
            End If
            ' The success message is shown only after every save step below has returned.
            If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                SaveOnGlobalLevelSQL()
            Else
                SaveOnGlobalLevel()
            End If
            ' The null check lets the save finish even when no main window is assigned; the
            ' floating indices panel is refreshed only when one is.
            If gfrmMDIMain IsNot Nothing Then
                gfrmMDIMain.ShowFloatingIndicesPnl()
            End If
            ' The same two flags as above pick the user-level save routine, so global and user
            ' settings always go through the same storage path.
            If gblnLDBSelf = True OrElse gblnLDBAll = True Then
                SaveUserSettingsSQL()
            Else
                SaveUserSettings()
            End If
            ' Close is reached only when every check passed, the connection settings were saved
            ' and every save step returned without throwing.
            MessageBox.Show("Successfully saved the record", gstrMyTitle)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the window without running any check or assignment from the Save handler, so the
    ''' settings globals keep their previous values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#End Region

End Class
