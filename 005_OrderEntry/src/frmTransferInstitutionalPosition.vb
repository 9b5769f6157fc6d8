''' <summary>
''' Moves one side (buy or sell, fixed by the caller) of an institutional client's position to
''' another account on the server.
''' </summary>
Public Class frmTransferInstitutionalPosition

    ''' <summary>
    ''' The caller's buy/sell integer as text. It picks the window title and is sent unchanged as
    ''' the buy/sell parameter.
    ''' </summary>
    Private mstrBuySellIndicator As String

    Public Sub New(ByVal pintBuySellIndicator As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mstrBuySellIndicator = CStr(pintBuySellIndicator)
        ' Any value other than BUY_VALUE is treated as sell for the title.
        If mstrBuySellIndicator = Constants.General.BUY_VALUE Then
            Me.MyText = "Transfer Buy Positions"
        Else
            Me.MyText = "Transfer Sell Positions"
        End If
    End Sub

    Private Sub frmTransferInstitutionalPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlFromBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' Only the source picker is limited to institutional clients; the target can be any
        ' account its picker allows.
        ctlFromBackOffice.SearchInstitutionalClientsOnly = True
        ctlToBackOffice.LoginDetails = gobjUtilityLoginDetails
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim strParameters(4) As String
        Dim strValues(4) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper

        If ctlFromBackOffice.SubUserBackOfficeId.Trim.Length = 0 OrElse ctlToBackOffice.SubUserBackOfficeId.Trim.Length = 0 Then
            MessageBox.Show("Please specify both accounts", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The compare is trimmed and case-insensitive, so "ab12" and " AB12" count as the same
        ' account and are rejected.
        If ctlFromBackOffice.SubUserBackOfficeId.Trim.ToUpper = ctlToBackOffice.SubUserBackOfficeId.Trim.ToUpper Then
            MessageBox.Show("The positions cannot be transferred to the same account", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Values are sent trimmed, matching the checks above.
        strParameters(0) = Constants.SearchConstants.PARAMACCOUNT
        strValues(0) = ctlFromBackOffice.SubUserBackOfficeId.Trim
        strParameters(1) = "ToAccount"
        strValues(1) = ctlToBackOffice.SubUserBackOfficeId.Trim
        strParameters(2) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        strValues(2) = mstrBuySellIndicator

        Me.Cursor = Cursors.WaitCursor
        Try
            ' The reply's first record holds the success flag in field 0 and the message to show
            ' in field 1.
            objRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_TRANSFER_INSTITUTIONAL_POSITION, strParameters, strValues, False, Nothing, False, ""))
            Me.Cursor = Cursors.Default
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(objRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Closes only on success. On failure the form stays open so the accounts can be
                ' changed and the transfer retried.
                Me.Close()
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Exceptions from the request are not caught here, but Finally still restores the
            ' cursor before they propagate.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
