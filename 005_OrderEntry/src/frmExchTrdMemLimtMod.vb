' Shows and sets a trading member's exchange limit. Member codes and names come from the shared
' table `mobjClientDtls`, which must be filled before `FillClientCodes` runs. View posts member
' type "TM", group "1", the member code and a lakh flag to the fetch endpoint, passing
' `DisplayRecords` as the callback that fills used, total and remaining limits. Set posts the new
' limit and reads the returned string; when the global member type is "C" it sends a second
' request as type "T". The lakh checkbox rescales the shown values by 100000 and toggles the unit
' labels.
Imports System.ComponentModel
Imports GUI
Imports Microsoft.mshtml
Imports RecordSplitter.RecordHelper
Imports HTTPRequestHelper.HTTPHelper
Imports Constants.FunctionKeys
Imports Constants.FormControlID
Imports Constants.CurrentTradingSystem

Public Class frmExchTrdMemLimtMod

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each value indexes the limit name/value arrays. `TOTAL` (5) is filled only in the clearing
    ''' member's second request, where it carries TMCODEFORAUTOGROUPLIMIT.
    ''' </summary>
    Public Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL
    End Enum

    ''' <summary>
    ''' Each value indexes the view name/value arrays; `RefreshTrdMemLimits` fills indexes 0 to 3
    ''' and leaves `TOTAL` unset.
    ''' </summary>
    Public Enum View_Param
        MEMTYPE
        GROUPCODE
        TMCODE
        VALUES_IN_LAKHS
        TOTAL
    End Enum

    Private mstrViewNameParam(8) As String
    Private mstrViewValueParam(8) As String
    ''' <summary>
    ''' Created on the first View click and reused after that; a call to `RefreshTrdMemLimits`
    ''' before any View click passes Nothing here.
    ''' </summary>
    Private mobjDelegate As ResponseReturned

    Private mstrLimitNameParam(9) As String
    Private mstrLimitValueParam(9) As String
    Private mobjFrmCMExchLimt As frmCMExchangeLimit
    Private mstrClientCode As String
    ''' <summary>
    ''' Shared by every instance of the form: keys are member codes and values are their names, as
    ''' read by `FillClientCodes` and the combo selection handler.
    ''' </summary>
    Public Shared mobjClientDtls As Hashtable

    Public WriteOnly Property setParentForm() As frmCMExchangeLimit
        Set(ByVal Value As frmCMExchangeLimit)
            mobjFrmCMExchLimt = Value
        End Set
    End Property
    Public WriteOnly Property setClientCode() As String
        Set(ByVal Value As String)
            cboClientCode.Text = Value
        End Set
    End Property
    Public WriteOnly Property setClientName() As String
        Set(ByVal Value As String)
            txtClientName.Text = Value
        End Set
    End Property
    Public WriteOnly Property setTotalLimit() As String
        Set(ByVal Value As String)
            txtTotalLimit.Text = Value
        End Set
    End Property
    Public WriteOnly Property setUsedLimit() As String
        Set(ByVal Value As String)
            txtUsedLimit.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting `Checked` raises `CheckedChanged` when the value changes, which rescales any limits
    ''' already shown. Setting this after the total and used setters therefore divides those values
    ''' by 100000.
    ''' </summary>
    Public WriteOnly Property IsInLakhs() As Boolean
        Set(ByVal Value As Boolean)
            chkLimitsInLacs.Checked = Value
        End Set
    End Property
    'Calculates the remaining limit and shows it.
    Public Sub setRemLimit(ByVal pstrTotalLimit As String, ByVal pstrUsedLimit As String)
        ' For example, total "500000" and used "125000.5" give 374999.5, formatted with four
        ' decimals and a leading digit as "374999.5000". Any grouping commas are stripped so the
        ' text stays convertible by `CDbl`. Input that is not numeric makes `CDbl` throw.
        txtRemLimt.Text = FormatNumber(CDbl(pstrTotalLimit) - CDbl(pstrUsedLimit), 4, -1, -2, -2).Replace(",", "")
    End Sub
    'Binds the member codes to the combo box.
    Public Sub FillClientCodes()
        Dim lstrClientCodes As ArrayList
        Dim lstrClientCode As String
        ' Any exception ends the fill quietly and keeps the items added so far. Items are appended
        ' without clearing, so a second call adds duplicates.
        Try
            If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
                lstrClientCodes = New ArrayList(mobjClientDtls.Keys)
                ' With no comparer given, the default comparer is used, so the keys must be
                ' mutually comparable.
                lstrClientCodes.Sort(0, lstrClientCodes.Count, Nothing)
                For Each lstrClientCode In lstrClientCodes
                    cboClientCode.Items.Add(lstrClientCode)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmExchTrdMemLimtMod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnViewLimits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewLimits.Click
        If mobjDelegate Is Nothing Then
            mobjDelegate = New ResponseReturned(AddressOf DisplayRecords)
        End If
        ' Passing True keeps the lakh checkbox, so the request asks for values in the unit already
        ' on screen.
        ClearValues(True)
        RefreshTrdMemLimits()
    End Sub
    'Fetches the member limits from the server.
    Public Sub RefreshTrdMemLimits()
        mstrViewNameParam = New String(8) {}
        mstrViewValueParam = New String(8) {}
        mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
        mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
        mstrViewNameParam(View_Param.TMCODE) = "tmcode"
        mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
        mstrViewValueParam(View_Param.MEMTYPE) = "TM"
        mstrViewValueParam(View_Param.GROUPCODE) = "1"
        ' The code is sent as typed, not trimmed or upper-cased as the set path does.
        mstrViewValueParam(View_Param.TMCODE) = cboClientCode.Text
        ' The server returns values in the requested unit, so `DisplayRecords` shows them without
        ' rescaling.
        If chkLimitsInLacs.Checked = True Then
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
        Else
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
        End If
        GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, _
                                     False, mobjDelegate, False, "")
    End Sub
    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim lustrResponse As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
            ' Field 0 of record 0 is a status; a value above zero means failure, with its message
            ' in field 1.
            If CInt(lustrResponse.getField(0, 0)) > 0 Then
                MessageBox.Show(lustrResponse.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Limits sit in the sixth record (index 5): field 3 is the used limit and field 4
                ' the total. With fewer records the fields stay empty, as the View click cleared
                ' them first.
                If lustrResponse.numberOfRecords >= 6 Then
                    txtUsedLimit.Text = lustrResponse.getField(5, 3).Trim
                    txtTotalLimit.Text = lustrResponse.getField(5, 4).Trim
                    txtRemLimt.Text = FormatNumber(CDbl(txtTotalLimit.Text) - CDbl(txtUsedLimit.Text), 4, -1, -2, -2).Replace(",", "")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnNewLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLimit.Click
        ' The button stays disabled during the synchronous calls. Finally re-enables it, including
        ' after the validation `Exit Sub`s inside the Try.
        btnNewLimit.Enabled = False
        Try
            If cboClientCode.Text.Length = 0 Then
                MessageBox.Show("Select Client", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboClientCode.Focus()
                Exit Sub
            End If
            If txtNewLimit.Text.Length = 0 Then
                MessageBox.Show("Enter Limit value", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtNewLimit.Select()
                Exit Sub
            End If
            ' Eleven slots are allocated; slot 5 (`TOTAL`) stays empty unless a second request is
            ' sent.
            mstrLimitNameParam = New String(10) {}
            mstrLimitValueParam = New String(10) {}
            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
            If chkLimitsInLacs.Checked Then
                ' A value entered in lakhs is converted to rupees, for example 2.5 becomes 250000.
                ' Text that is not numeric makes `CDbl` throw, and the Catch shows the message.
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtNewLimit.Text.Trim()) * 100000 'value entered in lacs
            Else
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtNewLimit.Text.Trim())
            End If
            mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(cboClientCode.Text.Trim())
            mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

            Dim lstrResponse As String = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, _
                                              False, Nothing, False, "")
            ' For a clearing member, a failing first request is reported and ends the click. On
            ' success the same arrays are re-sent with group code 1, member type "T" and the
            ' member code as the extra parameter, reusing the limit value and margin flag.
            If gstrExchLimitMemType = "C" Then
                Dim lstrFirstResponse As New RecordSplitter.RecordHelper(lstrResponse)
                If CInt(lstrFirstResponse.getField(0, 0)) > 0 Then
                    MessageBox.Show(lstrFirstResponse.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = 1
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = "T"

                mstrLimitNameParam(SetLimit_Param.TOTAL) = "TMCODEFORAUTOGROUPLIMIT"
                mstrLimitValueParam(SetLimit_Param.TOTAL) = UCase(cboClientCode.Text.Trim())

                lstrResponse = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, _
                                              False, Nothing, False, "")

            End If
            ' Only the last response is shown; for a clearing member a successful first request's
            ' message is replaced.
            Dim lstrMemberLimitResponse As New RecordSplitter.RecordHelper(lstrResponse)
            Me.Cursor = Cursors.Default
            MessageBox.Show(lstrMemberLimitResponse.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnNewLimit.Enabled = True
        End Try
    End Sub

    Private Sub frmExchTrdMemLimtMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This shared numeric filter and `txtNewLimit_KeyPress` both handle each key press in the
        ' new-limit box.
        AddHandler Me.txtNewLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub cboClientCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClientCode.SelectedIndexChanged
        If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
            ' A code with no table entry yields Nothing from the Hashtable, which leaves the name
            ' box empty.
            txtClientName.Text = CStr(mobjClientDtls.Item(cboClientCode.Text))
        End If
        ' The default argument also unchecks the lakh box, unless the call comes from the
        ' double-click handler that `ClearValues` detects.
        ClearValues()
    End Sub

    Private Sub ClearValues(Optional ByVal pblnLeaveLimitInLacs As Boolean = False)
        ' Fields are emptied before the checkbox may change, so `CheckedChanged` finds nothing to
        ' rescale; empty fields are skipped there.
        txtNewLimit.Text = ""
        txtTotalLimit.Text = ""
        txtUsedLimit.Text = ""
        txtRemLimt.Text = ""
        Dim stCurrStack As New System.Diagnostics.StackTrace
        Dim blnIsCalledByDoubleClick As Boolean
        ' The caller is found by matching a method name in the stack trace text, so renaming that
        ' handler changes whether the lakh setting is kept.
        If stCurrStack.ToString.Trim.IndexOf("CtlTrdMemLimits_DoubleClick") >= 0 Then
            blnIsCalledByDoubleClick = True
        End If
        If Not pblnLeaveLimitInLacs AndAlso Not blnIsCalledByDoubleClick Then
            chkLimitsInLacs.Checked = False
        End If
    End Sub

    Private Sub chkLimitsInLacs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitsInLacs.CheckedChanged
        displayLimitValuesInLacs(chkLimitsInLacs.Checked)
    End Sub

    Private Sub displayLimitValuesInLacs(ByVal pblnValue As Boolean)
        ' Entering lakh mode divides by 100000, for example 250000 becomes 2.5. `Decimal`
        ' arithmetic avoids binary rounding in the shown text.
        If pblnValue Then
            lbllacs1.Visible = True
            lblLacs2.Visible = True
            lbllacs3.Visible = True
            lbllacs4.Visible = True
            ' Total and used are rescaled only above zero, the remaining limit whenever non-zero;
            ' empty fields are skipped.
            If txtTotalLimit.Text.Trim.Length > 0 Then
                If CDbl(txtTotalLimit.Text.Trim) > 0 Then
                    txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) / 100000
                End If
            End If
            If txtUsedLimit.Text.Trim.Length > 0 Then
                If CDbl(txtUsedLimit.Text.Trim) > 0 Then
                    txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) / 100000
                End If
            End If
            If txtRemLimt.Text.Trim.Length > 0 Then
                If CDbl(txtRemLimt.Text.Trim) <> 0 Then
                    txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) / 100000
                End If
            End If
        Else
            ' Leaving lakh mode multiplies back, for example 2.5 becomes 250000. After a round
            ' trip the text can differ in format from the server's, such as dropped trailing
            ' zeros.
            lbllacs4.Visible = False
            If txtTotalLimit.Text.Trim.Length > 0 Then
                If CDbl(txtTotalLimit.Text.Trim) > 0 Then
                    txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) * 100000
                End If
            End If
            lbllacs1.Visible = False
            If txtUsedLimit.Text.Trim.Length > 0 Then
                If CDbl(txtUsedLimit.Text.Trim) > 0 Then
                    txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) * 100000
                End If
            End If
            lblLacs2.Visible = False
            If txtRemLimt.Text.Trim.Length > 0 Then
                If CDbl(txtRemLimt.Text.Trim) <> 0 Then
                    txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) * 100000
                End If
            End If
            lbllacs3.Visible = False
        End If
    End Sub

    Private Sub txtNewLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewLimit.KeyPress
        ' In rupee mode the decimal point is blocked, so only whole rupees can be typed. In lakh
        ' mode fractions are allowed, for example 0.5 lakh sends 50000.
        If chkLimitsInLacs.Checked = False Then
            If e.KeyChar = Convert.ToChar(".") Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
