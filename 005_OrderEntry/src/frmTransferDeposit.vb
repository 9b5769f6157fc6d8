' Dialog that moves money out of a user deposit, either as a transfer to another deposit or as a
' payout, depending on TransactionType. The caller sets UserDepositId and TransactionType before
' the form loads. Load asks the server for the free balance and the list of target deposits and
' keeps the parsed reply in mobjRecordHelper. The transfer button validates the inputs, reads the
' chosen target's fields back from that same reply, posts the request, and reports the outcome
' through OnTransferComplete before closing.
Option Strict On
Option Explicit On
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Constants.FormConstants
Imports Constants.UserConstants
Imports Utilities.UtilityKeyEvents

Public Class frmTransferDeposit

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Variables... "

    ''' <summary>
    ''' Id of the source deposit, sent as the id parameter both when loading the balance and when
    ''' posting the transfer.
    ''' </summary>
    Private mstrUserDepositId As String
    ''' <summary>
    ''' Compared with TRANSACTION_TYPE_TRANSFER; any other value makes the form act as a payout,
    ''' with the target combo hidden and never checked.
    ''' </summary>
    Private mstrTransactionType As String
    ''' <summary>
    ''' Parsed reply from Load: record 0 holds status and message, record 1 the free balance, and
    ''' records 2 onward the target deposits. btnTransfer_Click reads target fields from it, so its
    ''' record order must keep matching the combo items.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper

#End Region

#Region " Events... "

    ''' <summary>
    ''' Raised with True when the server reports status 0 and with False for any other status; it is
    ''' not raised when the request throws.
    ''' </summary>
    Public Delegate Sub OnTransferCompleteEventHandler(ByVal pblnSuccess As Boolean)
    Public Event OnTransferComplete As OnTransferCompleteEventHandler

#End Region

#Region " Properties... "

    Public Property UserDepositId() As String
        Get
            Return mstrUserDepositId
        End Get
        Set(ByVal pValue As String)
            mstrUserDepositId = pValue
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            Return mstrTransactionType
        End Get
        Set(ByVal pValue As String)
            mstrTransactionType = pValue
        End Set
    End Property

#End Region

#Region " Methods... "

    ''' <summary>
    ''' Returns the message of the first failed check, or Nothing when all checks pass. Nothing
    ''' compares equal to an empty string, so the caller treats it as success. A non-numeric amount
    ''' makes CDbl throw, and the exception message is returned as the error.
    ''' </summary>
    Private Function ValidateTransfer() As String
        Dim lstrErrorMessage As String
        Try

            If (txtMaxAmount.Text.Trim() = "") Then
                lstrErrorMessage = "No Free Balance"
                Return lstrErrorMessage

            ElseIf (txtTransferAmount.Text.Trim() = "") Then
                lstrErrorMessage = "Amount missing"
                Return lstrErrorMessage

            ElseIf (CDbl(txtTransferAmount.Text) > CDbl(txtMaxAmount.Text)) Then
                lstrErrorMessage = "Amount cannot be greater than the free balance"
                Return lstrErrorMessage

            ElseIf (CDbl(txtTransferAmount.Text) <= 0) Then
                lstrErrorMessage = "Amount cannot be less than zero"
                Return lstrErrorMessage

            ElseIf ((mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER) _
            And (cboTransferTo.SelectedIndex < 0)) Then
                lstrErrorMessage = "Transfer to missing"
                Return lstrErrorMessage
            End If

            Return lstrErrorMessage
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function


#End Region

#Region " Controls ... "

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim lobjRecordHelper As RecordHelper
        Dim lstrResponse As String
        ' Ten slots are allocated, but only indices 0 to 2 are filled, plus 3 to 6 for transfers;
        ' the rest stay Nothing.
        Dim lstrKeys(9) As String
        Dim lstrValues(9) As String
        Dim lintCounter As Short

        lstrResponse = ValidateTransfer()

        If lstrResponse = "" Then

        Else
            MessageBox.Show(lstrResponse, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        lstrKeys(0) = Constants.UserDepositBean.f_Id
        lstrValues(0) = mstrUserDepositId

        lstrKeys(1) = PARAMTRANSACTIONTYPE
        lstrValues(1) = mstrTransactionType

        lstrKeys(2) = PARAMUSERDEPOSITTRANSFERAMOUNT
        ' Passing the text through CDbl normalises it, so an entry of 250.50 is sent as 250.5.
        lstrValues(2) = CStr(CDbl(txtTransferAmount.Text))
        If (mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER) Then
            ' Combo index i maps to reply record i + 2 because Load filled the combo from record 2
            ' onward in order, so choosing the first entry reads record 2. Fields 0 to 3 of that
            ' record supply category, exchange, market and segment.
            lintCounter = CShort(cboTransferTo.SelectedIndex)

            lstrKeys(3) = PARAMUSERDEPOSITTOCATEGORY
            lstrValues(3) = mobjRecordHelper.getField(lintCounter + 2, 0)

            lstrKeys(4) = PARAMUSERDEPOSITTOEXCHANGE
            lstrValues(4) = mobjRecordHelper.getField(lintCounter + 2, 1)

            lstrKeys(5) = PARAMUSERDEPOSITTOMARKET
            lstrValues(5) = mobjRecordHelper.getField(lintCounter + 2, 2)

            lstrKeys(6) = PARAMUSERDEPOSITTOSEGMENT
            lstrValues(6) = mobjRecordHelper.getField(lintCounter + 2, 3)

        End If

        ' Disabling the button before the request blocks a second click from posting again. The
        ' form closes on any server reply, but on an exception it stays open with the button still
        ' disabled.
        btnTransfer.Enabled = False
        Try
            lstrResponse = modMDI.GetDataFromServer(URL_TRANSFER_USER_DEPOSIT, lstrKeys, lstrValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordHelper(lstrResponse)

            ' Field 0 of record 0 is "0" on success, and field 1 carries the server message shown
            ' in either case.
            If lobjRecordHelper.getField(0, 0) = "0" Then
                MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                RaiseEvent OnTransferComplete(True)
            Else
                MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                RaiseEvent OnTransferComplete(False)
            End If
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the caption and labels for a transfer or a payout, adds numeric-only key filtering to
    ''' the amount box, makes the balance box read-only, then fetches the balance and the target
    ''' list.
    ''' </summary>
    Private Sub frmTransferDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtTransferAmount.KeyPress, AddressOf TextBox_Numeric_KeyPress

        Dim lstrResult As String
        Dim lstrQueryString(4) As String
        Dim lstrValues(4) As String
        Dim lintCounter As Short

        If (mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER) Then

            lblTranferTo.Visible = True
            cboTransferTo.Visible = True
            Me.MyText = "Transfer Deposit"
            lblTransferAmt.Text = "Transfer Amt"

        Else
            lblTranferTo.Visible = False
            cboTransferTo.Visible = False
            Me.MyText = "Payout"
            lblTransferAmt.Text = "Payout Amt"

        End If

        txtMaxAmount.Enabled = False
        lstrQueryString(0) = Constants.UserDepositBean.f_Id
        lstrValues(0) = mstrUserDepositId

        Try
            lstrResult = modMDI.GetDataFromServer(URL_PRE_TRANSFER_USER_DEPOSIT, lstrQueryString, lstrValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordHelper(lstrResult)

            ' On a nonzero status the balance box stays empty, so ValidateTransfer later rejects
            ' any submission with No Free Balance.
            If mobjRecordHelper.getField(0, 0) = "0" Then
                txtMaxAmount.Text = mobjRecordHelper.getField(1, 0)
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Target deposits start at record 2, so more than two records means at least one
            ' target, and column 4 is the text shown in the combo. The list is filled even after a
            ' nonzero status and for payouts, where the combo is hidden.
            If mobjRecordHelper.getRecords.Length > 2 Then
                For lintCounter = 2 To CShort(mobjRecordHelper.getRecords.Length - 1)

                    cboTransferTo.Items.Add(mobjRecordHelper.getField(lintCounter, 4))

                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

End Class
