' Shows a user deposit's free balance and its remaining-deposit calculation, fetched from the
' server as two requests keyed by the deposit id. It also lets the user open a transfer or payout
' dialog. Load and Refresh both run the two fetches in order, and the second reads the free
' balance from the list the first one filled to enable or disable the transfer and payout buttons.
' When a dialog reports completion, the form raises its own event and reloads both lists.
' UserDepositId must be set before the form loads, because both requests send it.
Imports Constants.UserDepositBean
Imports Constants.UserConstants
Imports RecordSplitter

Public Class frmDepositDetails

#Region "Delegates and Events"
    Public Delegate Sub OnTransferCompleteEventHandler(ByVal pblnSuccess As Boolean)
    Public Event OnTransferComplete As OnTransferCompleteEventHandler
#End Region

    Private mstrBackOfficeId As String      ' Needed for UserControl(GetColumns)
    ''' <summary>
    ''' Holds the deposit id as a Long even though its property is string-typed; it is zero until
    ''' UserDepositId is set.
    ''' </summary>
    Private mstrUserDepositId As Long

    Public Enum DEPOSIT_LEVEL
        USER = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum
#Region "Properties"
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string, so the getter never returns Nothing.
            If value Is Nothing Then
                value = ""
            End If
            mstrBackOfficeId = value
        End Set
    End Property

    Public Property UserDepositId() As String
        Get
            Return CStr(mstrUserDepositId)
        End Get
        Set(ByVal Value As String)
            ' CLng throws on non-numeric text such as "12a", and rounds "12.5" to 12 by banker's
            ' rounding.
            mstrUserDepositId = CLng(Value)
        End Set
    End Property
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDepositDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists load before the payout setting is read, so a button the fetch enabled can
        ' still be hidden below.
        Call ListUserDepositDetails()

        Dim AppSettings As New System.Configuration.AppSettingsReader
        Dim PayOut As Boolean
        Try
            ' If the key is missing or not a boolean, GetValue throws, the Catch only logs, and
            ' btnPayout keeps its designer visibility.
            PayOut = CBool(AppSettings.GetValue("PayOut", GetType(System.Boolean)))

            If PayOut = False Then
                Me.btnPayout.Visible = False
            Else
                Me.btnPayout.Visible = True
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in fetching PayOut from config file.")
        End Try
    End Sub

    Private Sub GetFreeBalanceFromServer()
        Dim oRecordHelper As RecordHelper
        Dim astrFields(3) As String
        Dim astrValues(3) As String

        ' Only the first two slots are filled: the deposit id and the detail type that selects the
        ' free-balance rows.
        astrFields(0) = f_Id
        astrFields(1) = PARAMDEPOSITDETAILTYPE
        astrValues(0) = CStr(mstrUserDepositId)
        astrValues(1) = PARAMVALUEDEPOSITDETAILTYPEFREE
        Try
            Dim strResponse As String = GetDataFromServer(URL_LIST_USER_DEPOSIT_DETAILS, astrFields, astrValues, False, Nothing, False, "")
            ' Clearing happens after the request returns, so a request that throws leaves the
            ' previous rows on screen.
            ctlFreeBalance.Clear()
            oRecordHelper = New RecordHelper(strResponse)
            ' Field 0 of record 0 is a status code and field 1 its message; a non-numeric code
            ' makes ToInt16 throw into the Catch.
            If Convert.ToInt16(oRecordHelper.getField(0, 0)) > 0 Then  'error or no record
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' This setting is provisional, because GetDepositRemainingCalculation sets the
                ' button again from the balance when it succeeds.
                Me.btnTransferDeposit.Enabled = False
                MessageBox.Show(oRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Me.btnTransferDeposit.Enabled = True
                ctlFreeBalance.SetMessage(strResponse)
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListUserDepositDetails()
        ' The order is required: GetDepositRemainingCalculation reads this list through
        ' GetFreeBalance.
        Call GetFreeBalanceFromServer()
        Call GetDepositRemainingCalculation()
    End Sub

    Private Sub GetDepositRemainingCalculation()
        Dim oRecordHelper As RecordHelper
        Dim astrFields(3) As String
        Dim astrValues(3) As String

        astrFields(0) = f_Id
        astrFields(1) = PARAMDEPOSITDETAILTYPE
        astrValues(0) = CStr(mstrUserDepositId)
        astrValues(1) = PARAMVALUEDEPOSITDETAILTYPEREMAINING
        Try
            Dim strResponse As String = GetDataFromServer(URL_LIST_USER_DEPOSIT_DETAILS, astrFields, astrValues, False, Nothing, False, "")
            ctlDepositCalculation.Clear()
            oRecordHelper = New RecordHelper(strResponse)
            If Convert.ToInt16(oRecordHelper.getField(0, 0)) > 0 Then  'error or no record
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MessageBox.Show(oRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlDepositCalculation.SetMessage(strResponse)
                ' For example, a last row showing "250.00" gives 250 and enables both buttons,
                ' while "0" or any read failure gives 0 and disables them.
                Dim FreeBalance As Double = GetFreeBalance()
                If FreeBalance > 0 Then
                    Me.btnTransferDeposit.Enabled = True
                    Me.btnPayout.Enabled = True
                Else
                    Me.btnTransferDeposit.Enabled = False
                    Me.btnPayout.Enabled = False
                End If
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTransferDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferDeposit.Click
        Dim objfrmTransferDeposit As New frmTransferDeposit
        Try
            objfrmTransferDeposit.UserDepositId = CStr(mstrUserDepositId)
            objfrmTransferDeposit.TransactionType = TRANSACTION_TYPE_TRANSFER
            ' Each click creates a fresh dialog and attaches the handler to it, and Finally
            ' disposes that dialog.
            AddHandler objfrmTransferDeposit.OnTransferComplete, AddressOf TransferComplete
            ' ShowDialog blocks until the dialog closes, so TransferComplete runs while it is
            ' still open if the dialog raises its event.
            objfrmTransferDeposit.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            objfrmTransferDeposit.Dispose()
        End Try
    End Sub

    Private Sub TransferComplete(ByVal pblnSuccess As Boolean)
        ' Listeners are notified before the lists are reloaded.
        RaiseEvent OnTransferComplete(pblnSuccess)
        Call ListUserDepositDetails()
    End Sub

    ''' <summary>
    ''' Returns the second column of the last row of the free-balance list, or 0 on any failure.
    ''' With no rows, intRows stays 0 and Items(0) throws, so the Catch returns 0.
    ''' </summary>
    Private Function GetFreeBalance() As Double

        Dim intRows As Integer = 0
        Dim strfreebalance As String = ""

        Try
            If ctlFreeBalance.Items.Count > 0 Then
                intRows = ctlFreeBalance.Items.Count - 1
            End If
            strfreebalance = ctlFreeBalance.Items(intRows).SubItems(1).Text
            If strfreebalance.Trim = "" And IsNumeric(strfreebalance) = True Then
                Return 0
            Else
                Return Convert.ToDouble(strfreebalance)
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in frmDepositDetails.GetFreeBalance : " & ex.Message)
            Return 0
        End Try
    End Function

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call ListUserDepositDetails()
    End Sub

    Private Sub btnPayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayout.Click
        Dim objfrmTransferDeposit As New frmTransferDeposit
        Try
            objfrmTransferDeposit.UserDepositId = CStr(mstrUserDepositId)
            ' This follows the same flow as btnTransferDeposit_Click and differs only in the
            ' TransactionType passed to the dialog.
            objfrmTransferDeposit.TransactionType = TRANSACTION_TYPE_PAYOUT
            AddHandler objfrmTransferDeposit.OnTransferComplete, AddressOf TransferComplete
            objfrmTransferDeposit.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            objfrmTransferDeposit.Dispose()
        End Try
    End Sub

End Class
