' Handles viewing, adding and editing one security on the tapSecurity tab by moving field values
' between the tab's controls and a RecordSplitter.RecordHelper. Each control maps to a record
' field named by the control name minus its first three characters, so txtSCSymbol reads and
' writes field "SCSymbol". Add builds a blank record from the control layout, Edit reuses the
' record already held in mobjRecordHelper (values in record 3, names in record 2), and Save sends
' one of these to the server. The shared flgAdd and flgEdit flags decide what Save and Cancel do,
' and the order Add or Edit, then Save or Cancel, keeps the buttons and tabs consistent.
Imports Constants
Imports Constants.General
Imports Constants.SecurityConstants
Imports Constants.SecurityBean
Imports Utilities

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Properties"

    ''' <summary>
    ''' Backed by mlngSecurityId; FetchAllData returns False without calling the server unless this
    ''' is greater than zero.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngSecurityId
        End Get
        Set(ByVal value As Long)
            mlngSecurityId = value
        End Set
    End Property

    Public Property CallingForm() As Object
        Get
            CallingForm = mobjCallingForm
        End Get
        Set(ByVal value As Object)
            mobjCallingForm = value
        End Set
    End Property

#End Region

#Region "Private Shared  Functions"

    ''' <summary>
    ''' Builds a blank record string from the top-level controls, for example text boxes txtSCSymbol
    ''' and txtSCSeries give "0||~1|~SCSymbol|SCSeries|~||". With no matching controls both parts
    ''' stay Nothing, which &amp; treats as empty, giving "0||~1|~~". Types are matched by exact
    ''' runtime type name, so a control of a derived class is skipped unless its own name is one of
    ''' the constants. Group boxes contribute their own name, and their children are not visited.
    ''' </summary>
    Private Shared Function MakeDataString(ByRef pobjControls As Control.ControlCollection) As String

        Dim objCtl As Control
        Dim strDataString As String
        Dim strHeaderString As String

        strDataString = Nothing
        strHeaderString = Nothing

        For Each objCtl In pobjControls
            If objCtl.GetType().ToString() = TYPE_TEXT_BOX Or _
                objCtl.GetType().ToString() = TYPE_DATE_TIME_PICKER Or _
                objCtl.GetType().ToString() = TYPE_GROUP_BOX Or _
                objCtl.GetType().ToString() = TYPE_COMBO_BOX Then
                strDataString = strDataString & objCtl.Name.Substring(3) & _
                       "|"
                strHeaderString = strHeaderString & "|"
            End If
        Next

        Return "0||~1|~" & strDataString & "~" & _
               strHeaderString

    End Function

    ''' <summary>
    ''' Copies control values into record pintRecordNumber, resolving field names through record
    ''' pintNameRow. Text is trimmed, dates are formatted with CUSTOM_DATE_FORMAT, and check boxes
    ''' become "Y" or "N". Combo boxes and group boxes are not written, and controls inside group
    ''' boxes are not reached because the loop does not recurse.
    ''' </summary>
    Private Shared Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecordHelper As RecordSplitter.RecordHelper, _
        ByVal pintRecordNumber As Int32, ByVal pintNameRow As Int32)

        Dim objCtl As Control
        For Each objCtl In pobjControls
            If objCtl.GetType().ToString() = TYPE_TEXT_BOX Then
                pobjRecordHelper.setFieldByName(pintRecordNumber, _
                   objCtl.Name.Substring(3), objCtl.Text.Trim, pintNameRow)
            End If

            If objCtl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                pobjRecordHelper.setFieldByName(pintRecordNumber, objCtl.Name.Substring(3), _
                                     Format(CType(objCtl, DateTimePicker).Value, CUSTOM_DATE_FORMAT), pintNameRow)
            End If

            If objCtl.GetType().ToString() = TYPE_CHECK_BOX Then
                If CType(objCtl, CheckBox).Checked Then
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objCtl.Name.Substring(3), _
                                          "Y", pintNameRow)
                Else
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objCtl.Name.Substring(3), _
                                          "N", pintNameRow)
                End If
            End If
        Next

    End Sub
#End Region

#Region "Private Functions"

#Region "Control Functions"

    ''' <summary>
    ''' Reverse of FillValuesFromControl: reads each field from the form's mobjRecordHelper, not
    ''' from a parameter, so that helper must already hold the record at pintRecordNumber. Dates and
    ''' check boxes go through SetDateControlValue and SetCheckControlValue; like the writer, it
    ''' only walks the top level.
    ''' </summary>
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Int32, ByVal pintNameRow As Int32)

        Dim objCtl As Control
        For Each objCtl In pobjControls
            If objCtl.GetType().ToString() = TYPE_TEXT_BOX Then
                objCtl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber, objCtl.Name.Substring(3), pintNameRow)
            End If
            If objCtl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                Dim objTempDateTimePicker As DateTimePicker
                objTempDateTimePicker = CType(objCtl, DateTimePicker)
                SetDateControlValue(objTempDateTimePicker, mobjRecordHelper.getFieldByName( _
                                    pintRecordNumber, objCtl.Name.Substring(3), pintNameRow))
                objCtl = objTempDateTimePicker
            End If
            If objCtl.GetType().ToString() = TYPE_CHECK_BOX Then
                Dim objTempCheckBox As CheckBox
                objTempCheckBox = CType(objCtl, CheckBox)
                SetCheckControlValue(objTempCheckBox, mobjRecordHelper.getFieldByName(pintRecordNumber, _
                                     objCtl.Name.Substring(3), pintNameRow))
                objCtl = objTempCheckBox
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the fill methods, this recurses into group boxes, so nested controls are cleared too.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)

        Dim objCtl As Control
        For Each objCtl In pobjControls
            If objCtl.GetType().ToString() = TYPE_TEXT_BOX Then
                objCtl.Text = ""
            End If
            If objCtl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' A picker showing a check box is reset to unchecked and keeps its date; any other
                ' picker is set to the current time.
                If CType(objCtl, DateTimePicker).ShowCheckBox Then
                    CType(objCtl, DateTimePicker).Checked = False
                Else
                    CType(objCtl, DateTimePicker).Value = Now
                End If
            End If
            If objCtl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(objCtl, CheckBox).Checked = False
            End If
            If objCtl.GetType().ToString() = TYPE_GROUP_BOX Then
                ResetControls(objCtl.Controls)
            End If
        Next objCtl
    End Sub

    ''' <summary>
    ''' Clears all three tabs, including exchange tabs that Load may have removed from tabSecurity,
    ''' since the controls still exist as fields.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapSecurity.Controls)
        ResetControls(tapNORVEVOSecurity.Controls)
        ResetControls(tapBSESecurity.Controls)
    End Sub

    ''' <summary>
    ''' Depends on mobjUtilityScrip, which Load assigns, so it must not run before the form has
    ''' loaded. Symbol choices are reloaded for exchange 0 and the equity market, the same call Load
    ''' makes.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetAllControls()
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(0, CInt(MKT_EQUITY_VALUE), "", "")
        lvwSecurity.Columns.Clear()
        lvwSecurity.Items.Clear()
        txtCompanyName.Text = ""
        txtSeries.Text = ""
        dockmanger.ShowAllContents()
        dockmanger.Contents(0).Docked = True
    End Sub

    ''' <summary>
    ''' The parameter arrays hold five slots but only the first three are filled; the rest stay
    ''' Nothing when passed to the server call.
    ''' </summary>
    Private Function FetchAllData(ByVal pstrISIN As String, ByVal pstrExchangeId As String) As Boolean

        Dim strParameterName(4) As String
        Dim strParameterValue(4) As String

        If mlngSecurityId <= 0 Then
            Return (False)
        End If

        ' The wait cursor is restored on each of the three exits below, because there is no
        ' Finally block.
        Me.Cursor = Cursors.WaitCursor

        strParameterName(0) = f_Id
        strParameterValue(0) = CStr(mlngSecurityId)
        strParameterName(1) = "ISIN"
        strParameterValue(1) = pstrISIN
        strParameterName(2) = "EXCHANGE"
        strParameterValue(2) = pstrExchangeId

        Dim strResult As String
        Try
            strResult = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_GET_SECURITY_DETAIL, strParameterName, strParameterValue, False, Nothing)
        Catch objException As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, _
                   MessageBoxIcon.Error)
            Return (False)
        End Try
        ' A reply starting with "1" carries an error message after that character. Any other reply
        ' replaces mobjRecordHelper, which the Edit, Save and Cancel paths then read at records 2
        ' and 3.
        If strResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(strResult.Substring(1), Me.Text, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Return (False)
        Else
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            Me.Cursor = Cursors.Default
            Return (True)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Add is left out so it can be switched separately by the callers.
    ''' </summary>
    Private Sub EnableDisableButttons(ByVal pblnEnableDisable As Boolean)
        btnEditSecurity.Enabled = pblnEnableDisable
        btnSaveSecurity.Enabled = pblnEnableDisable
        btnCancelSecurity.Enabled = pblnEnableDisable
    End Sub

    ''' <summary>
    ''' Only the top level is switched; children of a group box follow it because a disabled
    ''' container disables its contents in Windows Forms.
    ''' </summary>
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnable As Boolean)

        Dim objCtl As Control
        For Each objCtl In pobjControls
            If objCtl.GetType().ToString() = TYPE_TEXT_BOX Or _
                    objCtl.GetType().ToString() = TYPE_DATE_TIME_PICKER Or _
                    objCtl.GetType().ToString() = TYPE_COMBO_BOX Or _
                    objCtl.GetType().ToString() = TYPE_GROUP_BOX Or _
                    objCtl.GetType().ToString() = TYPE_CHECK_BOX Then
                objCtl.Enabled = pblnEnable
            End If
        Next objCtl
    End Sub

    ''' <summary>
    ''' Whitespace-only text counts as empty. Or is not short-circuiting, so all four boxes are read
    ''' every time.
    ''' </summary>
    Private Function validatesecurity() As Boolean

        If ((txtSCSymbol.Text.Trim() = "") Or _
            (txtSCSeries.Text.Trim() = "") Or _
            (txtSCCompanyName.Text.Trim() = "") Or _
            (txtSCBuyBack.Text.Trim() = "")) Then

            Return (False)
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Unpacks a bit mask: 1 buy, 2 sell, 4 square off, 8 modification, 16 cancellation. All boxes
    ''' are cleared first, so 11 (1+2+8) leaves exactly buy, sell and modification checked; bits
    ''' above 16 are ignored.
    ''' </summary>
    Private Sub SetPermissionsControls(ByVal pintPermission As Integer)

        chkBuyAllowed.Checked = False
        chkSellAllowed.Checked = False
        chkSquareOffAllowed.Checked = False
        chkModificationAllowed.Checked = False
        chkCancellationAllowed.Checked = False

        If (pintPermission And 1) <> 0 Then
            chkBuyAllowed.Checked = True
        End If
        If (pintPermission And 2) <> 0 Then
            chkSellAllowed.Checked = True
        End If
        If (pintPermission And 4) <> 0 Then
            chkSquareOffAllowed.Checked = True
        End If
        If (pintPermission And 8) <> 0 Then
            chkModificationAllowed.Checked = True
        End If
        If (pintPermission And 16) <> 0 Then
            chkCancellationAllowed.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Inverse of SetPermissionsControls, giving 0 to 31; for example buy plus cancellation yields
    ''' 17.
    ''' </summary>
    Private Function GetPermissionFromControls() As Integer

        Dim intPermission As Integer = 0
        If chkBuyAllowed.Checked Then
            intPermission = intPermission + 1
        End If
        If chkSellAllowed.Checked Then
            intPermission = intPermission + 2
        End If
        If chkSquareOffAllowed.Checked Then
            intPermission = intPermission + 4
        End If
        If chkModificationAllowed.Checked Then
            intPermission = intPermission + 8
        End If
        If chkCancellationAllowed.Checked Then
            intPermission = intPermission + 16
        End If
        Return (intPermission)
    End Function

#End Region

#Region "Initialize"
    ''' <summary>
    ''' Leaves the form read-only until Add or Edit is pressed. Each call adds another
    ''' SelectionFinished handler, so calling it twice would run ReceiveSelectedSecurity twice per
    ''' selection.
    ''' </summary>
    Private Sub InitializeSecurity()

        txtSCSymbol.MaxLength = 10
        txtSCCorporateAction.MaxLength = 62
        dtpSCCAStartDate.Format = DateTimePickerFormat.Custom
        dtpSCCAStartDate.CustomFormat = CUSTOM_DATE_FORMAT
        dtpSCCAEndDate.Format = DateTimePickerFormat.Custom
        dtpSCCAEndDate.CustomFormat = CUSTOM_DATE_FORMAT
        txtSCCompanyName.MaxLength = 126
        txtSCBuyBack.MaxLength = 1
        txtSCSeries.MaxLength = 2
        lvwSecurity.View = View.Details
        lvwSecurity.HideSelection = False
        lvwSecurity.FullRowSelect = True
        lvwSecurity.AllowColumnReorder = True

        EnableDisableControls(tapSecurity.Controls, False)
        EnableDisableButttons(False)

        tapNORVEVOSecurity.Enabled = False
        tapBSESecurity.Enabled = False
        btnFindSymbol.Enabled = False
        btnGetSelectedSecurity.Enabled = False
        flgAdd = False
        flgEdit = False

        AddHandler mobjFrmSecuritySearch.SelectionFinished, AddressOf ReceiveSelectedSecurity

    End Sub

#End Region

#Region "Event Handlers"


    ''' <summary>
    ''' Does nothing unless Add or Edit set a flag. An empty txtSCID means a new security: values go
    ''' into the template record made by Add at ROW_DATA_START, with names in ROW_COLUMN_NAME.
    ''' Otherwise the fetched record 3 is updated, with names in record 2. The names record becomes
    ''' the parameter names and the values record the parameter values of the server call.
    ''' </summary>
    Private Sub btnSaveSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSecurity.Click
        If flgAdd Or flgEdit Then

            ' If user has not entered a required field prompt him
            If validatesecurity() = False Then
                MessageBox.Show("Please fill requirements properly", Me.Text, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim strParts() As String
            Dim strData As String
            Dim strCopyTypes, strCopyVals As String()
            If txtSCID.Text.Trim() = "" Then
                FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, ROW_DATA_START, ROW_COLUMN_NAME)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Now fill in the permissions
                mobjRecordHelper.setFieldByName(ROW_DATA_START, f_Permissions, _
                            CStr(GetPermissionFromControls()), ROW_COLUMN_NAME)
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                strCopyTypes = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
                strCopyVals = mobjRecordHelper.getRecord(ROW_DATA_START)
            Else

                FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, 3, 2)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Now fill in the permissions
                mobjRecordHelper.setFieldByName(3, f_Permissions, _
                            CStr(GetPermissionFromControls()), 2)
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                strCopyTypes = mobjRecordHelper.getRecord(2)
                strCopyVals = mobjRecordHelper.getRecord(3)
            End If


            ' ReDim Preserve with upper bound Length + 2 grows each array by three, so 10 entries
            ' become 13 with indexes 10 to 12 left Nothing.
            ReDim Preserve strCopyTypes(strCopyTypes.Length + 2)
            ReDim Preserve strCopyVals(strCopyVals.Length + 2)

            Try
                If txtSCID.Text.Trim() = "" Then
                    strData = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_ADD_SECURITY, strCopyTypes, strCopyVals, False, Nothing)
                Else
                    strData = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_EDIT_SECURITY, strCopyTypes, strCopyVals, False, Nothing)
                End If

            Catch pobjException As Exception
                ' The flags stay set, so the controls remain editable and Save can be tried again.
                MessageBox.Show(pobjException.Message, Me.Text, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                Exit Sub
            End Try
            ' The reply is split on "|" and its first part is checked against SUCCESS_FLAG, with
            ' the message in the second part. On failure the form stays in add or edit mode.
            mobjRecordHelper1 = New RecordSplitter.RecordHelper(strData)
            strParts = strData.Split("|"c)
            If strParts(0) <> SUCCESS_FLAG Then
                MessageBox.Show(strParts(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' For an add, the server's record 1 field 0 is taken as the new ID. Once txtSCID is
            ' filled, later saves of this security take the edit path.
            If txtSCID.Text.Trim() = "" Then
                MessageBox.Show("Sucessfully Added Security", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSCID.Text = mobjRecordHelper1.getField(1, 0)
                txtSCROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
            Else

                MessageBox.Show("Sucessfully Updated Securiy", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSCROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
            End If
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            ' The exchange tabs open only after a save, since they need a stored security.
            tapNORVEVOSecurity.Enabled = True
            tapBSESecurity.Enabled = True
            btnGetSelectedSecurity.Enabled = True
            btnFindSymbol.Enabled = False
            flgAdd = False
            flgEdit = False
            EnableDisableControls(tapSecurity.Controls, False)

        End If
    End Sub

    ''' <summary>
    ''' Puts the form in add mode on a blank record built from the control layout, which Save later
    ''' fills. The exchange tabs stay disabled until the security has been saved.
    ''' </summary>
    Private Sub btnAddSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddSecurity.Click
        Try
            ' Make A New Security String
            Dim strNewSecurity As String

            ResetAllControls()
            tapNORVEVOSecurity.Enabled = False
            tapBSESecurity.Enabled = False
            EnableDisableControls(tapSecurity.Controls, True)

            btnAddSecurity.Enabled = False
            btnEditSecurity.Enabled = False
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False
            flgAdd = True

            strNewSecurity = MakeDataString(tapSecurity.Controls)

            mobjRecordHelper = New RecordSplitter.RecordHelper(strNewSecurity)


        Catch pobjException As Exception

            Me.Cursor = Cursors.Default

            MessageBox.Show(pobjException.Message, Me.Text, MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Only works once a security is loaded (txtSCID not empty). The record in mobjRecordHelper is
    ''' kept, so Save writes into its record 3 and Cancel restores from it.
    ''' </summary>
    Private Sub btnEditSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditSecurity.Click

        If txtSCID.Text.Trim() <> "" Then

            EnableDisableControls(tapSecurity.Controls, True)
            btnFindSymbol.Enabled = True

            flgEdit = True
            btnAddSecurity.Enabled = False
            btnEditSecurity.Enabled = False
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False
        End If
    End Sub

    Private Sub btnCancelSecurity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelSecurity.Click

        ' Cancelling an add clears the controls and leaves the blank template in mobjRecordHelper.
        If flgAdd Then

            ResetAllControls()
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            flgAdd = False
            btnGetSelectedSecurity.Enabled = True
            EnableDisableControls(tapSecurity.Controls, False)
            btnFindSymbol.Enabled = False
            ResetControls(tapSecurity.Controls)
        ElseIf flgEdit Then
            ' With no list selection, the edit is not undone and flgEdit stays set, so the
            ' controls remain editable.
            If lvwSecurity.SelectedItems.Count > 0 AndAlso Not lvwSecurity.SelectedItems(0) Is Nothing Then
                ' Restores the fetched values from record 3 with names in record 2, discarding the
                ' typed changes.
                FillConrolsWithValues(tapSecurity.Controls, 3, 2)
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                flgEdit = False
                btnGetSelectedSecurity.Enabled = True
                EnableDisableControls(tapSecurity.Controls, False)
                btnFindSymbol.Enabled = False
            End If
        End If
        ' Runs on every path, including an edit cancel that returned early.
        btnFindSymbol.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnFindSymbol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        Try
            ' The search form made and subscribed in the constructor serves every click; it is
            ' only hidden after a selection.
            mobjFrmSecuritySearch.ExchangeId = CInt(EX_BSE_VALUE)
            mobjFrmSecuritySearch.MarketId = CInt(MKT_EQUITY_VALUE)
            mobjFrmSecuritySearch.FindScrip("", "", "", "", "", True)
            ' Shown modeless; the chosen symbol comes back through ReceiveSelectedSecurity, which
            ' InitializeSecurity subscribed.
            Call mobjFrmSecuritySearch.Show()
        Catch ex As Exception
            ' Failures here are written to debug output and shown to the user.
            Debug.WriteLine(" Error while searching scrip .")
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Takes only the first script of the selection. The cast to Security throws if that script is
    ''' another IScript type.
    ''' </summary>
    Private Sub ReceiveSelectedSecurity(ByVal sender As Object, ByVal e As ISearchEventArgs)
        If (Not e Is Nothing) AndAlso (Not e.Script Is Nothing) Then
            Dim scripts As ScriptCollection = e.Script
            Dim i As IScript
            If scripts.Count > 0 Then
                i = scripts.Item(0)
                txtSCSymbol.Text = i.Symbol
                txtSCSeries.Text = CType(i, Security).Series
            End If
        End If

        If Not sender Is Nothing Then
            ' Hide is called late-bound on the Object sender.
            sender.Hide()
        End If

        ' Brings this form back after the search form closes.
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Assigns the singletons that the rest of the form uses, so calls that need them, such as
    ''' ResetSearchPanel, FetchAllData or Save, depend on Load having run.
    ''' </summary>
    Private Sub frmSecurity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUitlityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(0, CInt(MKT_EQUITY_VALUE), "", "")
        Dim strTapText As String

        ShowDockableMsgPnl(Me, pnlFindSecurity, "Security Search.", DISPLAY_PANEL_FIND, pnlAllControls, dockmanger)

        ' If the tab is not enabled for a particular exchange do not show the tab
        If Not mobjUitlityEMS.IsValidExchange(EX_NORVEVO_VALUE) Then
            If tabSecurity.Controls.Contains(tapNORVEVOSecurity) = True Then
                tabSecurity.Controls.Remove(tapNORVEVOSecurity)
                Me.Invalidate()
                Application.DoEvents()
            End If
        Else
            strTapText = mobjUitlityEMS.GetExchangeString(EX_NORVEVO_VALUE) & "  Security "
            tapNORVEVOSecurity.MyText = strTapText
            tapNORVEVOSecurity.Text = strTapText
        End If

        If Not mobjUitlityEMS.IsValidExchange(EX_BSE_VALUE) Then
            If tabSecurity.Controls.Contains(tapBSESecurity) = True Then
                tabSecurity.Controls.Remove(tapBSESecurity)
                Me.Invalidate()
                Application.DoEvents()
            End If
        Else
            strTapText = mobjUitlityEMS.GetExchangeString(EX_BSE_VALUE) & "  Security "
            tapBSESecurity.MyText = strTapText
            tapBSESecurity.Text = strTapText
        End If
    End Sub

    ''' <summary>
    ''' Lists every record from ROW_DATA_START to the last one, so a helper holding ROW_DATA_START +
    ''' 2 records adds two items, and one holding ROW_DATA_START or fewer adds none after the header
    ''' is rebuilt. Fields are looked up with the two-argument getFieldByName, unlike the
    ''' three-argument calls used by the editing methods.
    ''' </summary>
    Private Sub FillSecurityListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        lvwSecurity.SuspendLayout()
        lvwSecurity.Items.Clear()
        FillSecurityHeader()

        If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then
            Dim intIndex As Integer

            For intIndex = ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1
                Dim strId As String = pobjRecordHelper.getFieldByName(intIndex, f_Id)
                Dim strSymbol As String = pobjRecordHelper.getFieldByName(intIndex, f_Symbol)
                Dim strName As String = pobjRecordHelper.getFieldByName(intIndex, f_CompanyName)
                Dim strSeries As String = pobjRecordHelper.getFieldByName(intIndex, f_Series)
                Dim strNORVEVOId As String = pobjRecordHelper.getFieldByName(intIndex, NORVEVOSecurityBean.f_Id)
                Dim strBSEId As String = pobjRecordHelper.getFieldByName(intIndex, BSESecurityBean.f_Id)
                lvwSecurity.Items.Add(New SecurityItem(strId, strSymbol, strSeries, strName, strNORVEVOId, strBSEId))
            Next
        End If
        lvwSecurity.ResumeLayout()
    End Sub

#End Region

End Class
