' Saves a user alert from the form. The Save handler checks the exchange, user, market, security
' or contract, index and trade volume, then sends an add or edit request depending on mlngId. The
' record is built in two passes: MakeDataString lays out column names with empty values for each
' input control, contract field and price-type row, and FillValuesFromControls then writes control
' values into that template through mobjRecordHelper. MakeDataString and FillValuesFromControls
' both call GetSelectedPriceItems, which rebuilds the shared tables of checked price types, so the
' row count and the per-row columns agree. The server reply is read back into mobjRecordHelper,
' and its first field decides between error and success.
Imports ContractSelector
Imports RecordSplitter
Imports Utilities

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Private event declaration"

#End Region

#Region "Form variables declared"

#End Region

#Region "Controls declared to get handle"

#End Region

#Region "Save Click Method"

    ''' <summary>
    ''' validates all the controls and makes the data string for the alert record.
    '''     if every thing worked out as expected
    ''' sends the record to the server
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim arrColumn() As String
        Dim arrValues() As String
        Dim strTradeVolume As String

        ' Each check shows one message and stops at the first failure, so nothing is sent until
        ' every required choice is made.
        If cboUAEXID.Text = "" Then
            MessageBox.Show("Please Select an Exchange", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf txtUserID.Visible = True AndAlso txtUserID.Text.Length = 0 Then
            MessageBox.Show("Please Select User", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf cboUASegmentId.Text = "" Then
            MessageBox.Show("Please Select A Market", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If rbnUASecurity.Checked Then
            Dim strErrorMsg As String
            If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = Constants.General.MKT_EQUITY_VALUE Then
                ' The security is refused only when both symbol and series are blank; either one
                ' alone lets the lookup run.
                If txtUASymbol.Text.Trim() = "" AndAlso txtUASeries.Text.Trim() = "" Then
                    MessageBox.Show("Please select a valid Security", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objSymbol As Utilities.Security = gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper)), CInt(gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper)), txtUASymbol.Text, txtUASeries.Text)
                ' The token boxes are cleared before they are filled, so a lookup that returns
                ' Nothing leaves them empty rather than holding an earlier security's tokens.
                txtUAToken.Text = ""
                txtUANSEToken.Text = ""
                txtUABSEToken.Text = ""
                If Not objSymbol Is Nothing Then
                    txtUAToken.Text = objSymbol.Token
                    ' Only the token of the selected exchange, BSE or NORVEVO, is filled.
                    If gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper()) = Constants.General.EX_BSE_VALUE Then
                        txtUABSEToken.Text = objSymbol.BSEToken
                    ElseIf gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper()) = Constants.General.EX_NORVEVO_VALUE Then
                        txtUANSEToken.Text = objSymbol.NORVEVOToken
                    End If
                End If
            End If

            If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = Constants.General.MKT_DERIVATIVE_VALUE OrElse _
            gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = Constants.General.MKT_CURRENCY_VALUE OrElse _
            gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = Constants.General.MKT_COMMODITIES_VALUE Then
                ' For derivative, currency and commodities markets, at least one part of the
                ' contract must be filled, and the contract must then pass the selector's own
                ' validation.
                If ctlContractSelector.InstrumentName = "" AndAlso _
                ctlContractSelector.Symbol = "" AndAlso _
                ctlContractSelector.ExpiryDate = "" AndAlso _
                ctlContractSelector.DisplayStrikePrice = "" AndAlso _
                ctlContractSelector.OptionType = "" Then

                    MessageBox.Show("Please Select a contract", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' IsValidContract returns an empty string when the contract is acceptable; any
                ' other text is shown as the error.
                strErrorMsg = ctlContractSelector.IsValidContract()
                If strErrorMsg <> "" Then
                    MessageBox.Show(strErrorMsg, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        If rbnUAIndex.Checked Then
            ' SelectedIndex of -1 means no index is chosen in the list.
            If cboUAIndexName.SelectedIndex = -1 Then
                MessageBox.Show("Please select an Index", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        If txtTradeVolume.Text.Trim() <> "" Then
            ' ValidateVolume returns the literal "Success" when the text passes and otherwise
            ' returns the message to show; the upper limit passed here is 9999999999. A blank
            ' volume skips this check entirely.
            strTradeVolume = UtilityValidateChar.ValidateVolume(txtTradeVolume.Text, 9999999999L, 0L, 0, True)
            If strTradeVolume <> "Success" Then
                MessageBox.Show(strTradeVolume, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTradeVolume.Focus()
                Exit Sub
            End If
        End If
        ' SetDefaultValues overwrites the value, count, valid-until, interval and circuit controls
        ' before the record is read from the controls, so those fields are sent with these
        ' defaults.
        SetDefaultValues()
        txtUpperCircuit.Text = -1
        txtLowerCircuit.Text = -1
        Dim strMsg As String = ""
        If rbnUASecurity.Checked Then
            ' ValidatePriceTypeDetails returns a blank string when the price rows on the chosen
            ' panel are acceptable; a request is sent only in that case.
            strMsg = ValidatePriceTypeDetails(pnlSecurityAlert)
        ElseIf rbnUAIndex.Checked Then
            strMsg = ValidatePriceTypeDetails(pnlIndexAlert)
        End If
        If strMsg.Trim() <> "" Then
            MessageBox.Show(strMsg, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.Cursor = Cursors.WaitCursor
            ' The template from MakeDataString gives RecordHelper the column names with empty
            ' values, and FillValuesFromControls sets those values by column name, so the template
            ' must exist first.
            mobjRecordHelper = New RecordHelper(MakeDataString())
            FillValuesFromControls()
            arrColumn = mobjRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
            arrValues = mobjRecordHelper.getRecord(Constants.General.ROW_DATA_START)
            ' ReDim with an upper bound of Length + 2 grows each array by three slots; for
            ' example, 20 columns become indices 0 to 22, and the three new entries hold Nothing.
            ReDim Preserve arrColumn(arrColumn.Length + 2)
            ReDim Preserve arrValues(arrValues.Length + 2)
            Dim strData As String
            Try
                ' An mlngId equal to ADD_MODE selects the add servlet; any other value sends the
                ' record as an edit.
                If mlngId = Constants.General.ADD_MODE Then
                    strData = GetDataFromServer(Constants.UserAlertBean.SERVLET_ADD_USERALERT, arrColumn, arrValues, False, Nothing, False, "")
                Else
                    strData = GetDataFromServer(Constants.UserAlertBean.SERVLET_EDIT_USERALERT, arrColumn, arrValues, False, Nothing, False, "")
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            mobjRecordHelper = New RecordHelper(strData)

            ' Field (0,0) of the reply is the status: non-zero is shown as an error and zero as
            ' success; field (0,1) holds the message in both cases.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form closes before AlertSaved is raised, so handlers run after this dialog
                ' is gone.
                Me.Close()
                RaiseEvent AlertSaved()
            End If
        End If

    End Sub
#End Region

#Region "Validate Alert Fields"
    ''' <summary>
    '''  builds the column and data string for the alert record
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeDataString() As String
        Dim Ctrl As Control
        Dim CtrlPanel As Control
        Dim objPriceTypeCount As Integer
        Dim strColumnName As String
        Dim strDataVal As String
        Dim intCount As Integer
        Dim intRowCount As Integer
        Dim i, j As Integer
        Dim IsPriceTypeAvailable As Boolean

        ' Only direct children of the form are scanned; nested controls are reached only through
        ' the panel branch below.
        For Each Ctrl In Me.Controls

            If Ctrl.GetType.ToString = Constants.General.TYPE_TEXT_BOX OrElse _
            Ctrl.GetType.ToString = "System.Windows.Forms.RichTextBox" OrElse _
            Ctrl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER OrElse _
            Ctrl.GetType.ToString = Constants.General.TYPE_COMBO_BOX OrElse _
            Ctrl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX OrElse _
            Ctrl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                If Ctrl.Name <> "txtUserID" Then
                    ' The first three characters of the control name are dropped to form the
                    ' column name, so "txtUAValue" becomes "UAValue". Each column adds a bare "|"
                    ' to the value row, which keeps both rows the same length.
                    strColumnName += Ctrl.Name.ToString.Substring(3) & "|"

                    strDataVal += "|"
                End If
            End If

            If Ctrl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                ' The two price-type panels are skipped here because their rows are added
                ' separately below, numbered per selected price type.
                If Ctrl.Name.ToUpper() <> "PNLINDEXALERT" AndAlso Ctrl.Name.ToUpper() <> "PNLSECURITYALERT" Then
                    For Each CtrlPanel In Ctrl.Controls
                        If CtrlPanel.GetType.ToString = Constants.General.TYPE_TEXT_BOX OrElse _
                        CtrlPanel.GetType.ToString = "System.Windows.Forms.RichTextBox" OrElse _
                        CtrlPanel.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX OrElse _
                        CtrlPanel.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                            If Ctrl.Name <> "txtUserID" Then
                                strColumnName += CtrlPanel.Name.ToString.Substring(3) & "|"

                                strDataVal += "|"
                            End If
                        End If
                    Next
                End If
            End If

            ' The contract selector adds four fixed columns: instrument, strike price, expiry and
            ' option type.
            If Ctrl.GetType().ToString() = "ContractSelector.ContractSelector" Then

                strColumnName += Constants.UserAlertBean.f_InstrumentName & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertBean.f_StrikePrice & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertBean.f_ExpiryDate & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertBean.f_OptionType & "|"
                strDataVal += "|"

            End If

        Next

        ' This call also refills mobjControlNames and mobjSelectedPriceTypes, which
        ' FillPriceTypeDetailsFromControls later reads.
        If rbnUAIndex.Checked Then
            objPriceTypeCount = GetSelectedPriceItems(pnlIndexAlert)
        ElseIf rbnUASecurity.Checked Then
            objPriceTypeCount = GetSelectedPriceItems(pnlSecurityAlert)
        End If
        strColumnName += Constants.AlertsConstants.PARAMROWCOUNT & "|"
        strDataVal += "|"

        ' In edit mode the detail layout comes from mobjRH: record 5 supplies the detail column
        ' names, and each assigned price type's current values come from record 6 plus its
        ' position in mobjAssignedPriceTypes.
        If mlngId <> Constants.General.ADD_MODE Then

            ' When mobjRH has five or fewer records, or record 5 has no fields, no detail columns
            ' are added in edit mode.
            If mobjRH.numberOfRecords() > 5 Then
                If mobjRH.numberOfFields(5) > 0 Then
                    For intRowCount = 0 To objPriceTypeCount - 1

                        IsPriceTypeAvailable = False

                        For i = 0 To mobjAssignedPriceTypes.Count - 1
                            ' Matching ignores case, and j keeps the index of the matched assigned
                            ' type; for example, a selected type found at position 2 takes its
                            ' values from record 8.
                            If mobjSelectedPriceTypes(intRowCount).ToString().ToUpper() = mobjAssignedPriceTypes(i).ToString().ToUpper() Then
                                IsPriceTypeAvailable = True
                                j = i
                                Exit For
                            End If
                        Next

                        For intCount = 0 To mobjRH.numberOfFields(5) - 1
                            ' Each column name is suffixed with the row number, so the second
                            ' selected type gets names ending in "1".
                            strColumnName += mobjRH.getField(5, intCount) & intRowCount & "|"

                            If IsPriceTypeAvailable Then
                                strDataVal += mobjRH.getField(6 + j, intCount) & "|"
                            Else
                                ' A selected type with no assigned match gets empty values in
                                ' every column.
                                strDataVal += "|"
                            End If
                        Next
                    Next
                End If
            End If
        Else
            ' In add mode each selected price type gets four empty columns, PriceType, Type,
            ' ValueType and Value, each suffixed with its row number starting at 0.
            For intRowCount = 0 To objPriceTypeCount - 1
                strColumnName += Constants.UserAlertDetailBean.f_PriceType & intRowCount & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertDetailBean.f_Type & intRowCount & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertDetailBean.f_ValueType & intRowCount & "|"
                strDataVal += "|"

                strColumnName += Constants.UserAlertDetailBean.f_Value & intRowCount & "|"
                strDataVal += "|"
            Next
        End If

        ' Records are joined with "~" and each field ends in "|"; the column-name row and the
        ' empty value row follow the fixed leading records.
        Return "0||~1|~" & strColumnName & "~" & strDataVal

    End Function

    ''' <summary>
    '''     fills the selected Price Type details from controls to string array
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillPriceTypeDetailsFromControls(ByVal pobjControl As Control)

        Dim objContrl As Control
        Dim intcount As Integer
        Dim strControlValue As String

        ' Every child of the panel is compared with every checked price type; a child belongs to
        ' row n when its name, minus the three-character prefix, starts with the name stored for
        ' row n.
        For Each objContrl In pobjControl.Controls

            For intcount = 0 To mobjControlNames.Count - 1
                If objContrl.Name.Substring(3).StartsWith(mobjControlNames(intcount).ToString()) Then

                    If objContrl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then

                        strControlValue = CType(objContrl, TextBox).Text

                        ' Blank text is stored unchanged. Non-blank text tagged as an amount or
                        ' percentage is multiplied by the matching factor, and text with any other
                        ' tag is kept as typed.
                        If CType(objContrl, TextBox).Text.Trim <> "" Then
                            If CType(objContrl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                                strControlValue = CDbl(CType(objContrl, TextBox).Text) * Constants.General.AMOUNT_FACTOR
                            ElseIf CType(objContrl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                                strControlValue = CDbl(CType(objContrl, TextBox).Text) * Constants.General.PERCENTAGE_FACTOR
                            End If
                        End If
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Value & intcount, strControlValue)
                        ' The value type is derived from the text box Tag, so it is written even
                        ' when the value is blank.
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_ValueType & intcount, GetValueTypeId(CType(objContrl, TextBox).Tag))
                    End If

                    If objContrl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then

                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Type & intcount, GetTypeId(CType(objContrl, ComboBox).Text))

                    End If

                    If objContrl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then

                        ' The price type ID comes from the check box Tag, which is the same value
                        ' GetSelectedPriceItems stored for this row.
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_PriceType & intcount, GetPriceTypeId(CType(objContrl, CheckBox).Tag))

                        ' Lower and upper circuit price types force the row's Type field to "-1".
                        If objContrl.Tag = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT OrElse objContrl.Tag = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT Then
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Type & intcount, "-1")
                        End If

                    End If

                End If
            Next
        Next

    End Sub


    ''' <summary>
    ''' function is used to set the default values, 
    '''                    if user dont provide the values in controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDefaultValues()
        ' Value and both circuits become -1, count becomes 0, interval becomes 1 and valid-until
        ' becomes the current time; the numbers reach Text through implicit conversion to string.
        txtLowerCircuit.Text = -1
        txtUpperCircuit.Text = -1
        txtUAValue.Text = -1
        txtUACount.Text = 0
        dtpUAValidUpto.Value = Now
        txtUAInterval.Text = 1
    End Sub

    ''' <summary>
    ''' 	get the total No of selected Price Types
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSelectedPriceItems(ByVal pobjControl As Control) As Integer
        Dim IntItemCheckedCount As Integer
        Dim objControl As Control

        ' Both tables are replaced on every call, so each call discards the previous selection.
        mobjControlNames = New Hashtable
        mobjSelectedPriceTypes = New Hashtable

        For Each objControl In pobjControl.Controls

            If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                If CType(objControl, CheckBox).Checked Then

                    ' Keys are 0-based and follow the order of the checked boxes in the panel's
                    ' Controls collection, so the third checked box gets key 2; the returned count
                    ' equals the number of entries.
                    mobjControlNames.Add(IntItemCheckedCount, CStr(objControl.Name.Substring(3)))
                    mobjSelectedPriceTypes.Add(IntItemCheckedCount, objControl.Tag)
                    IntItemCheckedCount = IntItemCheckedCount + 1

                End If

            End If

        Next

        Return IntItemCheckedCount
    End Function


    ''' <summary>
    ''' Fill the values to save from the form controls to the array
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillValuesFromControls()
        Dim objPriceTypesCount As Integer

        ' FillValues fills the general columns from the form's controls, and the price-type rows
        ' are then filled from the panel matching the chosen alert kind.
        FillValues(Me.Controls)

        If rbnUASecurity.Checked Then
            objPriceTypesCount = GetSelectedPriceItems(pnlSecurityAlert)
            ' This row count comes from a fresh count; it matches the rows in the template as long
            ' as the check boxes have not changed since MakeDataString ran.
            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.AlertsConstants.PARAMROWCOUNT, objPriceTypesCount)
            FillPriceTypeDetailsFromControls(pnlSecurityAlert)
        ElseIf rbnUAIndex.Checked Then
            objPriceTypesCount = GetSelectedPriceItems(pnlIndexAlert)
            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.AlertsConstants.PARAMROWCOUNT, objPriceTypesCount)
            FillPriceTypeDetailsFromControls(pnlIndexAlert)
        End If

        ' Derivative, currency and commodities take the symbol from the contract selector.
        If cboUASegmentId.Text = Constants.General.MKT_DERIVATIVE OrElse cboUASegmentId.Text = Constants.General.MKT_COMMODITIES OrElse _
        gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = Constants.General.MKT_CURRENCY_VALUE Then
            ' Derivative and commodities are matched by the segment text, and currency by its
            ' market ID.
            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_Symbol, ctlContractSelector.Symbol)
        End If

    End Sub
#End Region

End Class
