' Lets the user view and set exchange limits for the member whose type and code come from the
' globals gstrExchLimitMemType and gstrExchLimitTrdCd, where type "C" means a clearing member and
' shows the extra clearing and collateral panels. Each button fills a pair of parallel name/value
' arrays, indexed by the enums below, and passes them with a callback delegate to
' GetDataFromServer. The callbacks parse the reply with RecordHelper and either fill a list
' control or show the server's message. Buttons are disabled before a request and re-enabled in
' the callbacks' Finally blocks or in the request's Catch.
Imports GUI

Public Class frmExchangeLimit
    ''' <summary>
    ''' Parallel name/value arrays: slot i of the name array is the parameter name for slot i of the
    ''' value array. They are sized beyond the enum counts, so the unused slots stay Nothing.
    ''' </summary>
    Private mstrViewNameParam(6) As String
    Private mstrViewValueParam(6) As String
    Private mstrRefreshNameParam(5) As String
    Private mstrRefreshValueParam(5) As String
    Private mstrLimitNameParam(9) As String
    Private mstrLimitValueParam(9) As String

    ''' <summary>
    ''' TOTAL equals the number of members before it (2 here, 1 in Refresh_Param, 5 in
    ''' SetLimit_Param), but the arrays are ReDimmed to fixed sizes rather than to TOTAL.
    ''' </summary>
    Public Enum View_Param
        MEMTYPE
        GROUPCODE
        TOTAL
    End Enum
    Public Enum Refresh_Param
        COLLATERAL_QUERY_TYPE
        TOTAL
    End Enum
    Public Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG

        TOTAL
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both limit boxes get the shared numeric key filter. For a non-clearing member the code and
    ''' group panels are hidden, and the list is shifted to the left edge to fill the gap.
    ''' </summary>
    Private Sub frmExchangeLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtClearingMemberELM.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' This UCase test, unlike the one in btnView_Click, does not trim, so " C" takes the
        ' trading member branch here.
        If UCase(gstrExchLimitMemType) = "C" Then
            lblMem.Text = "Clearing Member"
            grpColletral.Visible = True
            grpClearingMember.Visible = True

        Else
            pnlTradingMemberCode.Visible = False
            pnlCMGroup.Visible = False
            pnlList.Left = 1
            lblMem.Text = "Trading Member"
            grpClearingMember.Visible = False
            grpColletral.Visible = False

        End If
        txtMemCode.Text = gstrExchLimitTrdCd
    End Sub

    ''' <summary>
    ''' Always asks /RptColateral for trading member rows (membertype "T", groupcode "1"). For a
    ''' clearing member it may send two more requests, so up to three callbacks can later re-enable
    ''' btnView.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            btnView.Enabled = False
            Dim objCallBack As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRecords)
            ' ReDim without Preserve empties the arrays, so no values from an earlier click are
            ' sent.
            ReDim mstrViewNameParam(6)
            ReDim mstrViewValueParam(6)

            mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
            mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"

            mstrViewValueParam(View_Param.MEMTYPE) = "T"
            mstrViewValueParam(View_Param.GROUPCODE) = "1"

            GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objCallBack, False, "")
            If gstrExchLimitMemType.Trim.ToUpper = "C" Then
                ' The extra requests run only when the login ID equals the type followed by the
                ' code; for example type "C" and code "123" require login "C123". The empty string
                ' between them adds nothing.
                If gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType + "" + gstrExchLimitTrdCd Then
                    objCallBack = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayClearingMemberRecords)
                    ReDim mstrViewNameParam(6)
                    ReDim mstrViewValueParam(6)

                    mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
                    mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"

                    mstrViewValueParam(View_Param.MEMTYPE) = "C"
                    mstrViewValueParam(View_Param.GROUPCODE) = "1"
                    GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objCallBack, False, "")
                    objCallBack = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayColletralMemberRecords)

                    ' The two-slot arrays are left holding Nothing, so /RptColateralDetails gets
                    ' no named values from this form.
                    ReDim mstrViewNameParam(1)
                    ReDim mstrViewValueParam(1)

                    GetDataFromServer("/RptColateralDetails", mstrViewNameParam, mstrViewValueParam, False, objCallBack, False, "")
                End If
            End If

        Catch ex As Exception
            btnView.Enabled = True
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Field (0,0) of the reply is a status number: above zero means failure, and field (0,1)
    ''' carries the message. A zero status hands the whole record set to the list. The Finally block
    ''' re-enables btnView and resets the cursor whatever happens.
    ''' </summary>
    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim oRecordBuilder As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(oRecordBuilder.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(oRecordBuilder.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlInheritedList.SetMessage(oRecordBuilder)

            End If
        Catch ex As Exception
        Finally

            btnView.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same status handling as DisplayRecords, but the rows go to the clearing member list.
    ''' </summary>
    Private Sub DisplayClearingMemberRecords(ByVal pstrResponse As String)
        Try
            Dim oRecordBuilder As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(oRecordBuilder.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(oRecordBuilder.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlClearingList.SetMessage(oRecordBuilder)

            End If
        Catch ex As Exception
        Finally

            btnView.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same status handling as DisplayRecords, but the rows go to the collateral list.
    ''' </summary>
    Private Sub DisplayColletralMemberRecords(ByVal pstrResponse As String)
        Try
            Dim oRecordBuilder As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(oRecordBuilder.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(oRecordBuilder.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlColletral.SetMessage(oRecordBuilder)

            End If
        Catch ex As Exception
        Finally

            btnView.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Asks /GetCollaterals to recalculate with CM_LIMITS for a clearing member or GRP_LIMITS
    ''' otherwise. The reply is shown by DisplayRefreshresult.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            btnRefresh.Enabled = False
            Dim objCallBack As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRefreshresult)
            ReDim mstrRefreshNameParam(5)
            ReDim mstrRefreshValueParam(5)

            mstrRefreshNameParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "COLLATERAL_QUERY_TYPE"

            If UCase(gstrExchLimitMemType) = "C" Then
                mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "CM_LIMITS"
            Else
                mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "GRP_LIMITS"
            End If
            GetDataFromServer("/GetCollaterals", mstrRefreshNameParam, mstrRefreshValueParam, False, objCallBack, False, "")

        Catch ex As Exception
            btnRefresh.Enabled = True
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shared by Refresh and by both Set paths. It shows field (0,1) as information without
    ''' checking the status in field (0,0), and re-enables only btnRefresh.
    ''' </summary>
    Private Sub DisplayRefreshresult(ByVal pstrResult As String)
        Try
            Dim oRecordBuilder As New RecordSplitter.RecordHelper(pstrResult)
            Me.Cursor = Cursors.Default
            MessageBox.Show(oRecordBuilder.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        Finally
            btnRefresh.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Validates the inputs before sending. A clearing member must name a trading member code, and
    ''' a limit is always required. Each failed check re-enables the button itself, because
    ''' FetchDataFromServer, whose Finally does that, is not reached.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        btnSet.Enabled = False
        If UCase(gstrExchLimitMemType) = "C" Then
            If txtTrdMemCd.Text.Length = 0 Then
                MessageBox.Show("Enter Trading Member Code", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtTrdMemCd.Select()
                btnSet.Enabled = True
                Exit Sub
            End If
        End If

        If txtLimit.Text.Length = 0 Then
            MessageBox.Show("Enter Limit value", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtLimit.Select()
            btnSet.Enabled = True
            Exit Sub
        End If

        FetchDataFromServer(False)
    End Sub
    ''' <summary>
    ''' Needs only the clearing member value; LIMITVALUE is sent only when txtLimit happens to be
    ''' filled. This button is never disabled.
    ''' </summary>
    Private Sub btnCMGroupLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCMGroupLimit.Click
        If txtClearingMemberELM.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter Limit value", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtClearingMemberELM.Select()
            Exit Sub
        End If

        FetchDataFromServer(True)
    End Sub
    ''' <summary>
    ''' Builds the /AddExchangeLimits request. The flag is "Y" when it comes from the CM group limit
    ''' button and "N" from Set.
    ''' </summary>
    Private Sub FetchDataFromServer(Optional ByVal pblnCMGroupLimitPressed As Boolean = False)
        Try
            Dim objCallBack As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRefreshresult)
            ReDim mstrLimitNameParam(9)
            ReDim mstrLimitValueParam(9)

            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"

            If txtLimit.Text.Trim.Length > 0 Then
                ' CDbl then conversion back into the String array normalises the text; for example
                ' "0500" is sent as "500". Text that cannot be converted raises an exception,
                ' which the Catch below shows.
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtLimit.Text.Trim)
            End If
            If pblnCMGroupLimitPressed Then
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "Y"
            Else
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            End If
            If UCase(gstrExchLimitMemType) = "C" Then
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(txtTrdMemCd.Text.Trim)
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = UCase((txtClearingMemberELM.Text.Trim))
            Else
                ' Trading members always use group "1" with an empty clearing limit, matching the
                ' groupcode sent by btnView_Click.
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = "1"
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            End If
            ' Sent as stored, not uppercased like the comparisons above.
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

            GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, objCallBack, False, "")

            ' Runs only when GetDataFromServer returns without throwing. If it throws, the Catch
            ' skips this line and the user's input is kept.
            ClearControls()

        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            btnSet.Enabled = True
        End Try
    End Sub
    Private Sub ClearControls()
        txtTrdMemCd.Text = ""
        txtLimit.Text = ""
        txtClearingMemberELM.Text = ""
    End Sub

    ''' <summary>
    ''' Copies sub-items 2 and 5 of the first selected row into the member code and limit boxes, so
    ''' that Set can resubmit the row with a new value.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        If ctlInheritedList.SelectedItems.Count > 0 Then
            txtTrdMemCd.Text = ctlInheritedList.SelectedItems(0).SubItems(2).Text
            txtLimit.Text = ctlInheritedList.SelectedItems(0).SubItems(5).Text
        End If
    End Sub
End Class
