' Loads a saved user alert's price-type rows into the form's check boxes, text boxes, combo boxes
' and radio buttons, validates the user's price-type choices, and enables or clears the inputs
' that belong to each price-type check box. Controls are paired by name: the part after the
' three-character prefix of a check box name is the start of the same part in its related inputs'
' names. FillControlsWithPriceTypeDetails fills mobjAssignedPriceTypes and mobjControlNames, keyed
' by detail-row index, and its second pass reads them back to locate the row for each input. The
' alert panel in use is chosen by whether rbnUASecurity or rbnUAIndex is checked.
Imports GUI
Imports Constants.General
Imports Constants.UserAlertDetailBean
Imports Constants.UserAlertBean

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region " Private Variables "

#End Region

#Region " Ui Controls "

#End Region

#Region "Private Methods"

#Region "PriceType Details Fill"

    ''' <summary>
    ''' Fills a panel in two passes. The first pass finds, for each detail row, the check box whose
    ''' Tag matches that row's price type name, and checks it. The second pass walks the panel's
    ''' inputs and copies that row's value, type and value-type fields into the inputs whose names
    ''' share the check box's prefix.
    ''' </summary>
    Private Sub FillControlsWithPriceTypeDetails(ByVal pobjControl As Control)
        ' Row ROW_DATA_START + 1, column 0 holds the number of detail rows that follow.
        Dim intControlCount As Integer = CInt(mobjRecordHelper.getField(ROW_DATA_START + 1, 0))

        ' Both tables are rebuilt on every call, so rows from an earlier alert do not carry over;
        ' the key is the zero-based detail-row index.
        mobjControlNames = New Hashtable
        mobjAssignedPriceTypes = New Hashtable
        Dim stPriceType As String
        Dim stValue As String
        Dim stCount As String
        Dim intCount As Integer
        Dim objControl As Control
        For intCount = 0 To intControlCount - 1
            ' Detail rows start at ROW_DATA_START + 3, and each field is looked up by column name
            ' through the header row at ROW_DATA_START + 2.
            stPriceType = mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount, Constants.UserAlertDetailBean.f_PriceType, ROW_DATA_START + 2)
            stCount = mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount, Constants.UserAlertDetailBean.f_Count, ROW_DATA_START + 2)
            ' Every row is added here, even one with no matching check box, so Count in the second
            ' pass covers all rows.
            mobjAssignedPriceTypes.Add(intCount, GetPriceTypeName(CInt(stPriceType)))
            For Each objControl In pobjControl.Controls
                Try
                    If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                        If Not objControl.Tag Is Nothing Then
                            ' Tag and price type name are compared case-insensitively.
                            If objControl.Tag.ToString.ToUpper.Equals(GetPriceTypeName(CInt(stPriceType)).ToUpper) Then
                                CType(objControl, CheckBox).Checked = True
                                ' Only the name after the three-character prefix is kept; for a
                                ' check box named chkAbc, "Abc" is stored and later matches inputs
                                ' such as txtAbcValue.
                                mobjControlNames.Add(intCount, CType(objControl, CheckBox).Name.Substring(3))

                                If stCount <> "" Then
                                    If CDbl(stCount) > 0 Then

                                    End If
                                End If

                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failure on one control, for example a price type that CInt cannot convert,
                    ' is written to the debug output and the loop moves on to the next control.
                    Debug.WriteLine(ex.Message)
                End Try
            Next
        Next
        'Display the existing values into the panel 
        Dim objPanelControl As Control
        Dim intCount1 As Integer
        For Each objPanelControl In pobjControl.Controls
            ' Row indices whose price type matched no check box are skipped by the ContainsKey
            ' test.
            For intCount1 = 0 To mobjAssignedPriceTypes.Count - 1
                If mobjControlNames.ContainsKey(intCount1) Then
                    ' This prefix comparison is case-sensitive, unlike the Tag comparison in the
                    ' first pass.
                    If objPanelControl.Name.Substring(3).StartsWith(CStr(mobjControlNames(intCount1))) Then
                        If objPanelControl.GetType.ToString = TYPE_TEXT_BOX Then
                            ' The value comes from the same detail row that produced the matched
                            ' check box name.
                            stValue = mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount1, Constants.UserAlertDetailBean.f_Value, ROW_DATA_START + 2)

                            If Not stValue Is Nothing AndAlso stValue <> "" Then
                                If Not CType(objPanelControl, TextBox).Tag Is Nothing Then
                                    ' Stored amounts and percentages are divided by AMOUNT_FACTOR
                                    ' or PERCENTAGE_FACTOR for display; a text box with any other
                                    ' Tag shows the raw value.
                                    If CType(objPanelControl, TextBox).Tag = AMOUNT_TAG Then
                                        stValue = CDbl(stValue) / AMOUNT_FACTOR
                                    ElseIf CType(objPanelControl, TextBox).Tag = PERCENTAGE_TAG Then
                                        stValue = CDbl(stValue) / PERCENTAGE_FACTOR
                                    End If
                                End If
                            Else
                                ' A missing or empty value clears the text box instead of leaving
                                ' the text from an earlier load.
                                stValue = ""
                            End If
                            CType(objPanelControl, TextBox).Text = stValue
                        End If
                        If objPanelControl.GetType.ToString = TYPE_COMBO_BOX Then
                            ' The stored type code is turned into display text by GetTypeValue and
                            ' set as the combo's text.
                            CType(objPanelControl, ComboBox).Text = GetTypeValue(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount1, Constants.UserAlertDetailBean.f_Type, ROW_DATA_START + 2)))
                        End If
                        If objPanelControl.GetType.ToString = TYPE_RADIO_BUTTON Then
                            stValue = mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount1, Constants.UserAlertDetailBean.f_ValueType, ROW_DATA_START + 2)
                            ' A radio button is checked when its Tag equals the row's value type
                            ' name, ignoring case.
                            If CType(objPanelControl, RadioButton).Tag.ToString.ToUpper = GetValueType(CInt(stValue)).ToString.ToUpper Then
                                CType(objPanelControl, RadioButton).Checked = True
                            End If
                        End If

                        ' Radio buttons grouped inside a nested panel are handled the same way,
                        ' one level deep.
                        If objPanelControl.GetType.ToString = TYPE_PANEL Then
                            Dim objPanelControl1 As Control
                            For Each objPanelControl1 In objPanelControl.Controls
                                If objPanelControl1.GetType.ToString = TYPE_RADIO_BUTTON Then
                                    stValue = mobjRecordHelper.getFieldByName(ROW_DATA_START + 3 + intCount1, Constants.UserAlertDetailBean.f_ValueType, ROW_DATA_START + 2)
                                    If CType(objPanelControl1, RadioButton).Tag.ToString.ToUpper = GetValueType(CInt(stValue)).ToString.ToUpper Then
                                        CType(objPanelControl1, RadioButton).Checked = True
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns an empty string when the selection is valid, or else the first error message found,
    ''' after moving focus to the input at fault.
    ''' </summary>
    Public Function ValidatePriceTypeDetails(ByVal pobjControl As Control) As String
        GetSelectedPriceItems(pobjControl)
        Dim objPanelControl As Control
        Dim intCount1 As Integer
        ' An empty mobjControlNames at this point, after GetSelectedPriceItems has run, means no
        ' price type is selected.
        If mobjControlNames.Count = 0 Then
            Return "Please Select Any PriceType"
        End If
        For Each objPanelControl In pobjControl.Controls
            ' Keys are read as 0 to Count - 1, so this loop relies on the table's keys being those
            ' consecutive indices.
            For intCount1 = 0 To mobjControlNames.Count - 1
                If objPanelControl.Name.Substring(3).StartsWith(mobjControlNames(intCount1).ToString) Then
                    If objPanelControl.GetType.ToString = TYPE_TEXT_BOX Then
                        ' Only inputs whose names start with a selected price type's name are
                        ' checked; inputs of unselected price types may stay blank.
                        If CType(objPanelControl, TextBox).Text = "" Then
                            CType(objPanelControl, TextBox).Focus()
                            Return "Please Enter a value for the Selected PriceType"
                        End If
                    End If
                    If objPanelControl.GetType.ToString = TYPE_COMBO_BOX Then
                        ' A combo fails when nothing is selected or when its text is empty.
                        If CType(objPanelControl, ComboBox).SelectedIndex = -1 OrElse CType(objPanelControl, ComboBox).Text = "" Then
                            CType(objPanelControl, ComboBox).Focus()
                            Return "Please Select the Type for the Selected PriceType "
                        End If
                    End If
                End If
            Next
        Next
        Return ""
    End Function

#End Region

    ''' <summary>
    ''' Fills the general alert fields from row ROW_DATA_START. Each control's field name is its
    ''' name after the three-character prefix, and the method recurses into nested panels.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjControlCollection As Control.ControlCollection)
        Dim stFieldValue As String
        Dim objControl As Control
        For Each objControl In pobjControlCollection
            Try
                If objControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                    ' Auto-complete boxes take the raw field text with no scaling.
                    stFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                    objControl.Text = stFieldValue
                ElseIf objControl.GetType.ToString = TYPE_TEXT_BOX Then
                    stFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                    If Not stFieldValue Is Nothing AndAlso stFieldValue <> "" Then
                        ' As in the price-type fill, an AMOUNT_TAG or PERCENTAGE_TAG text box
                        ' shows the stored number divided by its factor, after trimming.
                        If CType(objControl, TextBox).Tag = AMOUNT_TAG Then
                            stFieldValue = CDbl(stFieldValue.Trim) / AMOUNT_FACTOR
                        ElseIf CType(objControl, TextBox).Tag = PERCENTAGE_TAG Then
                            stFieldValue = CDbl(stFieldValue.Trim) / PERCENTAGE_FACTOR
                        End If
                    Else
                        stFieldValue = ""
                    End If
                    objControl.Text = stFieldValue
                End If
                If objControl.GetType.ToString.ToUpper = "System.Windows.Forms.RichTextBox".ToString.ToUpper Then
                    stFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                    objControl.Text = stFieldValue
                End If
                If objControl.GetType.ToString = TYPE_COMBO_BOX Then
                    stFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                    ' The segment and exchange combos are set through gobjUtilityEMS using the
                    ' stored id.
                    If objControl.Name.ToUpper.ToString = "CBOUASEGMENTID" Then
                        gobjUtilityEMS.SetMarketId(cboUASegmentId, stFieldValue)
                    End If
                    If objControl.Name.ToUpper.ToString = "CBOUAEXID" Then
                        gobjUtilityEMS.SetExchangeId(cboUAEXID, stFieldValue)
                    End If
                    ' Handled only the Index name combobox of the index panel, handled here as this is
                    ' dependent on the marketid and the exid
                    If objControl.Name.ToUpper.ToString = "CBOUAINDEXNAME" Then
                        stFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                        ' The index-name combo is shown and set only when a name is stored; the
                        ' matching IndexItem is found by a case-insensitive name comparison.
                        If stFieldValue <> "" Then
                            objControl.Visible = True
                            For Each objItem As IndexItem In cboUAIndexName.Items
                                If objItem.IndexName.ToUpper = stFieldValue.ToString.ToUpper Then
                                    cboUAIndexName.SelectedItem = objItem
                                    CType(cboUAIndexName, ComboBox).Text = stFieldValue
                                End If
                            Next
                        Else
                            cboUAIndexName.Text = ""
                        End If
                    End If
                End If
                If objControl.GetType.ToString = TYPE_PANEL Then
                    ' The two alert panels are skipped; their inputs are keyed by detail row, not
                    ' by row ROW_DATA_START.
                    If objControl.Name.ToUpper <> "PNLINDEXALERT" AndAlso objControl.Name.ToUpper <> "PNLSECURITYALERT" Then
                        FillControlsWithValues(objControl.Controls)
                    End If
                End If
            Catch ex As Exception
                ' An exception on one control is logged, and the remaining controls are still
                ' filled.
                Debug.WriteLine(ex.Message)
            End Try
        Next
        ' With no index name, the alert is taken to be on a contract, and for markets whose id is
        ' above MKT_EQUITY_VALUE the contract selector is filled from the same row.
        If cboUAIndexName.Text = "" Then
            If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) > MKT_EQUITY_VALUE Then
                ctlContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
                ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_InstrumentName)
                ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Symbol)
                ' The stored expiry is a number that GetStringExpiryDate converts to display text
                ' using the exchange and market ids.
                ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(CInt(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text)), CLng(mobjRecordHelper.getFieldByName(ROW_DATA_START, f_ExpiryDate)), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
                ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_StrikePrice)
                ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_OptionType)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Enables the inputs tied to the toggled check box in the active alert panel, or disables them
    ''' and clears their values when it is unchecked.
    ''' </summary>
    Private Sub chkPriceType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.GetType.ToString.ToUpper = TYPE_CHECK_BOX.ToUpper Then
            Dim blnChecked As Boolean = CType(sender, CheckBox).Checked
            Dim objPanel As Control
            ' The panel follows the alert kind: rbnUASecurity selects pnlSecurityAlert and
            ' rbnUAIndex selects pnlIndexAlert.
            If CType(rbnUASecurity, RadioButton).Checked = True Then
                objPanel = pnlSecurityAlert
            ElseIf CType(rbnUAIndex, RadioButton).Checked = True Then
                objPanel = pnlIndexAlert
            End If

            For Each objPanelControl As Control In objPanel.Controls

                ' Both names are upper-cased before the prefix comparison, so the match ignores
                ' case here.
                If objPanelControl.Name.ToUpper.Substring(3).StartsWith(CType(sender, CheckBox).Name.Substring(3).ToUpper) = True Then
                    If objPanelControl.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                        ' Clearing the selection and text on uncheck means a later validation or
                        ' save cannot pick up a stale value for an unselected price type.
                        If blnChecked = False Then
                            CType(objPanelControl, ComboBox).SelectedIndex = -1
                        End If

                        objPanelControl.Enabled = blnChecked
                    ElseIf objPanelControl.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                        If blnChecked = False Then objPanelControl.Text = ""
                        objPanelControl.Enabled = blnChecked
                    ElseIf objPanelControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                        objPanelControl.Enabled = blnChecked
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets every direct combo and text box in the panel and disables them along with any nested
    ''' panels; check boxes are left enabled so a price type can still be turned on.
    ''' </summary>
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As Panel)
        For Each objControl As Control In pobjControl.Controls
            If objControl.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                CType(objControl, ComboBox).SelectedIndex = -1
                objControl.Enabled = False
            ElseIf objControl.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                objControl.Text = ""
                objControl.Enabled = False
            ElseIf objControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                objControl.Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Performs the same reset for price-type inputs placed in a GroupBox instead of a Panel.
    ''' </summary>
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As GroupBox)
        For Each objControl As Control In pobjControl.Controls
            If objControl.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                CType(objControl, ComboBox).SelectedIndex = -1
                objControl.Enabled = False
            ElseIf objControl.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                objControl.Text = ""
                objControl.Enabled = False
            ElseIf objControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                objControl.Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wires each direct check box of the panel to chkPriceType_CheckedChanged; AddHandler adds a
    ''' new subscription every time it runs, so one call per panel keeps one handler call per
    ''' change.
    ''' </summary>
    Private Sub SetEventHandler(ByVal pAlertPanel As Panel)
        For Each objControl As Control In pAlertPanel.Controls
            If objControl.GetType.ToString.ToUpper = TYPE_CHECK_BOX.ToUpper Then
                AddHandler CType(objControl, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does the same wiring for check boxes held in a GroupBox.
    ''' </summary>
    Private Sub SetEventHandler(ByVal pAlertPanel As GroupBox)
        For Each objControl As Control In pAlertPanel.Controls
            If objControl.GetType.ToString.ToUpper = TYPE_CHECK_BOX.ToUpper Then
                AddHandler CType(objControl, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like chkPriceType_CheckedChanged, but the enabled state is passed in instead of being
    ''' read from a check box, and pobjControl only provides the name prefix.
    ''' </summary>
    Private Sub DisableNonEditableRecords(ByVal pobjControl As Control, ByVal pblnEnabled As Boolean)
        Dim objPanel As Control
        If CType(rbnUASecurity, RadioButton).Checked = True Then
            objPanel = pnlSecurityAlert
        ElseIf CType(rbnUAIndex, RadioButton).Checked = True Then
            objPanel = pnlIndexAlert
        End If

        For Each objPanelControl As Control In objPanel.Controls
            ' A false pblnEnabled clears the matching combos and text boxes as it disables them,
            ' just as unchecking a price type does.
            If objPanelControl.Name.ToUpper.Substring(3).StartsWith(pobjControl.Name.Substring(3).ToUpper) = True Then
                If objPanelControl.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                    If pblnEnabled = False Then
                        CType(objPanelControl, ComboBox).SelectedIndex = -1
                    End If
                    objPanelControl.Enabled = pblnEnabled
                ElseIf objPanelControl.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                    If pblnEnabled = False Then objPanelControl.Text = ""
                    objPanelControl.Enabled = pblnEnabled
                ElseIf objPanelControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                    objPanelControl.Enabled = pblnEnabled
                End If
            End If
        Next
    End Sub

#End Region

End Class
