' Adds or edits one broker record stored on a server. On load, an Id other than ADD_MODE fetches
' that record and copies it into the controls. With ADD_MODE, an empty record is built whose field
' names come from the form's own controls. Saving checks the required inputs, writes control
' values back into the record helper, and posts its column-name row and data row to the add or
' edit servlet. Id, and optionally the listing form, must be set before the form loads; on close
' that listing form is refreshed and shown again.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports RecordSplitter
Imports Constants
Imports Constants.General
Imports System.ComponentModel
Public Class frmBroker
	Inherits GUI.cmpForm

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Call InitializeComponent_Custom()
    End Sub

#End Region

    Private Sub InitializeComponent_Custom()
        Dim strArr() As String = {"BSE", "NORVEVO", "NCDEX"}
        Dim strArr2() As String = {"Equity", "Derivative", "Commodities"}
        cmbBREXID.Items.AddRange(strArr)
        cmbBRMarket.Items.AddRange(strArr2)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)

        cmbBREXID.Text = "NCDEX"
        cmbBRMarket.Text = "Commodities"
        Me.cmbBREXID.Enabled = False
        Me.cmbBRMarket.Enabled = False
    End Sub
    Private mlngId As Integer
	Private mobjRecordHelper As RecordHelper
	Private mobjFrmListBroker As frmListBrokers

	''' <summary>
	''' Set before showing the form; under Option Strict Off the value is converted to Integer, and
	''' ADD_MODE selects adding instead of editing.
	''' </summary>
	Public WriteOnly Property Id() As Object
		Set(ByVal Value As Object)
			mlngId = Value
		End Set
	End Property

    Public WriteOnly Property GetFrmListBroker() As Object


        Set(ByVal Value As Object)
            mobjFrmListBroker = Value
        End Set
    End Property
    ''' <summary>
    ''' Field names are control names without their three-letter prefix, each followed by "|", and
    ''' each such control adds one empty "|" value. Example: txtBRNAME and cmbBREXID give
    ''' "0||~1|~BRNAME|BREXID|~||".
    ''' </summary>
    Private Function MakeDataString() As String

        Dim strAdd As String
        Dim ctlControl As Control
        For Each ctlControl In Me.Controls
            If ctlControl.GetType.ToString = TYPE_TEXT_BOX Or ctlControl.GetType.ToString = TYPE_DATE_TIME_PICKER Or ctlControl.GetType.ToString = TYPE_GROUP_BOX Or ctlControl.GetType.ToString = TYPE_COMBO_BOX Then
                strAdd = strAdd & ctlControl.Name.ToString.Substring(3) & "|"
                MakeDataString = MakeDataString & "|"
            End If
        Next ctlControl
        MakeDataString = "0||~1|~" + strAdd + "~" + MakeDataString
    End Function

    ''' <summary>
    ''' Text boxes take the record field with their prefix-stripped name; of the combo boxes, only
    ''' cmbBREXID is filled from the record.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim ctlControl As Control
        For Each ctlControl In Me.Controls

            If ctlControl.GetType.ToString = TYPE_TEXT_BOX Then
                ctlControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, ctlControl.Name.Substring(3))
            End If

            ' This runs on every pass, so the market combo always shows Commodities whatever the
            ' record holds.
            cmbBRMarket.Text = "Commodities"
            If ctlControl.GetType.ToString = TYPE_COMBO_BOX Then
                If ctlControl.Name.ToString = "cmbBREXID" Then gobjUtilityEMS.SetExchangeId(cmbBREXID, mobjRecordHelper.getFieldByName(ROW_DATA_START, ctlControl.Name.Substring(3)))
            End If
        Next ctlControl
    End Sub

    ''' <summary>
    ''' Combo boxes store ids from gobjUtilityEMS rather than their displayed text; text is trimmed
    ''' before being stored.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim ctlControl As Control

        For Each ctlControl In Me.Controls

            If ctlControl.GetType.ToString = TYPE_TEXT_BOX Then mobjRecordHelper.setFieldByName(ROW_DATA_START, ctlControl.Name.ToString.Substring(3), ctlControl.Text.Trim)

            If ctlControl.GetType.ToString = TYPE_COMBO_BOX Then
                If ctlControl.Name.ToString = "cmbBRMarket" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, ctlControl.Name.ToString.Substring(3), gobjUtilityEMS.GetMarketId(cmbBRMarket))
                If ctlControl.Name.ToString = "cmbBREXID" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, ctlControl.Name.ToString.Substring(3), gobjUtilityEMS.GetExchangeId(cmbBREXID))
            End If
        Next ctlControl
    End Sub

    ''' <summary>
    ''' Returns the first missing input in this fixed order, or an empty string when all are
    ''' present, which the caller treats as valid.
    ''' </summary>
    Private Function ValidateValues() As String
        If txtBRNAME.Text.Trim = "" Then Return "Please enter  Broker name"
        If txtBRBrokerId.Text.Trim = "" Then Return "Please enter Broker Id"
        If txtBRBranchId.Text.Trim = "" Then Return "Please enter Branch Id"
        If txtBRTraderId.Text.Trim = "" Then Return "Please enter Trader id"
        If cmbBREXID.SelectedIndex = -1 Then Return "Please select Exchange"
        If cmbBRMarket.SelectedIndex = -1 Then Return "Please select Market"
        Return ""
    End Function

    Private Sub frmBroker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim strResponce As String
        Dim strArrColumnHeaders(2) As String
        Dim strArrColumnValues(2) As String
        Dim strMarket As String
        ' If the server call fails, the error is shown and mobjRecordHelper stays Nothing.
        If mlngId <> ADD_MODE Then
            '--- Editing or Deleting a record
            strArrColumnHeaders(0) = BrokerBean.f_Id
            strArrColumnValues(0) = CStr(mlngId)
            Try
                strResponce = GetDataFromServer(Brokers.SERVLET_NAME_PREEDIT_BROKERS, strArrColumnHeaders, strArrColumnValues, False, Nothing, False, "")
            Catch excPtn As Exception
                MessageBox.Show(excPtn.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResponce)
            FillControlsWithValues()

            strMarket = mobjRecordHelper.getFieldByName(ROW_DATA_START, BrokerBean.f_Market)

        Else
            mobjRecordHelper = New RecordHelper(MakeDataString)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim strArray As String
        Dim strKeys() As String
        Dim strData() As String
        Dim strRePly() As String
        Try
            Dim strAns As String
            strAns = ValidateValues()
            If strAns <> "" Then
                MessageBox.Show(strAns, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            FillValuesFromControls()
            ' Keys and values come from two rows of the same record, so they line up by position
            ' when passed to the server.
            strKeys = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
            strData = mobjRecordHelper.getRecord(ROW_DATA_START)
        Catch exc As Exception
            ExceptionHandler(Me.Text, "btnSave_Click", exc)
            Exit Sub
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

        ' The new upper bound is the old length plus two, so each array gains three empty slots; a
        ' five-element array becomes eight.
        ReDim Preserve strKeys(strKeys.Length + 2)
        ReDim Preserve strData(strData.Length + 2)

        Try
            If mlngId = ADD_MODE Then
                strArray = GetDataFromServer(Brokers.SERVLET_NAME_ADD_BROKERS, strKeys, strData, False, Nothing, False, "")
            Else
                strArray = GetDataFromServer(Brokers.SERVLET_NAME_EDIT_BROKERS, strKeys, strData, False, Nothing, False, "")
            End If
            ' The reply's first field is the status and its second is the message shown on
            ' failure.
            strRePly = strArray.Split("|"c)
            If strRePly(0) <> SUCCESS_FLAG Then
                MessageBox.Show(strRePly(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If mlngId = ADD_MODE Then
                    MessageBox.Show("Successfully Added", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Successfully Updated", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The form closes only on success, which raises Closing and refreshes the listing
                ' form.
                Me.Close()
            End If
        Catch exc As Exception
            ExceptionHandler(Me.Text, "btnSave_Click", exc)
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Runs on any close, including cancel, so the listing is reloaded and shown again whenever
    ''' this form was opened from it.
    ''' </summary>
    Private Sub frmBroker_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If Not mobjFrmListBroker Is Nothing Then
            mobjFrmListBroker.RefreshMe()
            mobjFrmListBroker.Show()
        End If

    End Sub
End Class
