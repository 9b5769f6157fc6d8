' Loads and saves a chosen sub-user's mail and SMS alert settings, shown as check boxes. The
' refresh handler sends the login key and the sub-user's back-office id to the server and decodes
' the reply. The reply holds a success flag, an end-of-day mail flag, a mail mode code, the user's
' login, email and mobile number, and an SMS mode code. The save handler packs the boxes back into
' the same 0–3 mode codes. The load handler must first hand the shared login details to the
' back-office id control.
Partial Public Class frmSMSMailUserAlert

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears every alert box so that codes 2 and 3 on refresh, which tick only one box, leave the
    ''' others unticked rather than keeping earlier state.
    ''' </summary>
    Private Sub InitializeControls()
        chkEndOfDayMail.Checked = False
        chkEveryTransactionMail.Checked = False
        chkOrderTransactionMail.Checked = False
        chkTradeTransactionMail.Checked = False
        chkEveryTransactionSMS.Checked = False
        chkOrderTransactionSMS.Checked = False
        chkTraderTransactionSMS.Checked = False
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Both handlers need a sub-user; a blank or whitespace-only id stops here with a message
        ' and no server call.
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim oRecordHelper As RecordSplitter.RecordHelper
            Dim sParameterNameList(4) As String
            Dim sParameterValueList(4) As String

            ' Boxes are cleared before the request, so on a failed reply they stay unticked.
            InitializeControls()

            sParameterNameList(0) = "LoginKey"
            sParameterNameList(1) = "USBackOfficeId"

            sParameterValueList(0) = gobjUtilityLoginDetails.LoginKeyValue
            sParameterValueList(1) = ctlBackofficeIdControl.SubUserBackOfficeId


            ' Only the first two slots of each parameter array are filled; the rest stay Nothing.
            Dim ReceivedString As String = GetDataFromServer("SetMailTime", sParameterNameList, sParameterValueList, False, Nothing, False, "")
            oRecordHelper = New RecordSplitter.RecordHelper(ReceivedString)

            ' Row 0 holds the whole reply: column 0 is the status, and on failure column 1 is the
            ' error text.
            If oRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' Any nonzero end-of-day value ticks the box, for example 1 or 2.
                If CDbl(oRecordHelper.getField(0, 1)) = 0 Then
                    chkEndOfDayMail.Checked = False
                Else
                    chkEndOfDayMail.Checked = True
                End If

                ' Mail mode codes: 0 means no mail alerts, 1 ticks all three boxes, 2 ticks the
                ' order box only, and 3 ticks the trade box only. Other values leave all boxes
                ' cleared.
                If CDbl(oRecordHelper.getField(0, 2)) = 0 Then
                    chkEveryTransactionMail.Checked = False
                    chkTradeTransactionMail.Checked = False
                    chkOrderTransactionMail.Checked = False
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 1 Then
                    chkEveryTransactionMail.Checked = True
                    chkTradeTransactionMail.Checked = True
                    chkOrderTransactionMail.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 2 Then
                    chkOrderTransactionMail.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 3 Then
                    chkTradeTransactionMail.Checked = True
                End If

                ' Columns 5 to 7 are shown as read-only labels; columns 3 and 4 are not read here.
                lblLoginID.Text = oRecordHelper.getField(0, 5)
                lblDisplayEmail.Text = oRecordHelper.getField(0, 6)
                lblDisplayMobileNumber.Text = oRecordHelper.getField(0, 7)

                ' Column 8 is the SMS mode code, decoded the same way as the mail code in column
                ' 2.
                If CDbl(oRecordHelper.getField(0, 8)) = 0 Then
                    chkEveryTransactionSMS.Checked = False
                    chkOrderTransactionSMS.Checked = False
                    chkTraderTransactionSMS.Checked = False
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 1 Then
                    chkEveryTransactionSMS.Checked = True
                    chkOrderTransactionSMS.Checked = True
                    chkTraderTransactionSMS.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 2 Then
                    chkOrderTransactionSMS.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 3 Then
                    chkTraderTransactionSMS.Checked = True
                End If

            Else
                ' The server's message in column 1 is shown as the error.
                MessageBox.Show(oRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Please specify the User to view Alerts.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim oRecordHelper As RecordSplitter.RecordHelper
            Dim sParameterNameList(8) As String
            Dim sParameterValueList(8) As String


            sParameterNameList(0) = "LoginKey"
            sParameterNameList(1) = "USBackOfficeId"
            sParameterNameList(2) = "dailyMail"
            sParameterNameList(3) = "everyTransactionSMS"
            sParameterNameList(4) = "everyTransaction"
            sParameterNameList(5) = "timeInterval"
            sParameterNameList(6) = "smsTimeInterval"

            sParameterValueList(0) = gobjUtilityLoginDetails.LoginKeyValue
            sParameterValueList(1) = ctlBackofficeIdControl.SubUserBackOfficeId
            ' Integer values go into the string array and become "1" or "0".
            If chkEndOfDayMail.Checked Then
                sParameterValueList(2) = 1
            Else
                sParameterValueList(2) = 0
            End If


            ' Encodes the SMS boxes as a mode code. No box ticked gives 0. The every box, or order
            ' and trade together, gives 1. Order alone gives 2, and trade alone gives 3. So
            ' ticking order and trade sends 1, and the next refresh ticks all three boxes.
            If ((chkEveryTransactionSMS.Checked = False) AndAlso (chkOrderTransactionSMS.Checked = False) AndAlso (chkTraderTransactionSMS.Checked = False)) Then
                sParameterValueList(3) = 0
            Else
                ' The every box wins whatever else is ticked, so every combination maps to exactly
                ' one code.
                If (chkEveryTransactionSMS.Checked = True) OrElse ((chkTraderTransactionSMS.Checked = True) AndAlso (chkOrderTransactionSMS.Checked = True)) Then
                    sParameterValueList(3) = 1
                ElseIf (chkOrderTransactionSMS.Checked = True) AndAlso (chkEveryTransactionSMS.Checked = False) AndAlso (chkTraderTransactionSMS.Checked = False) Then
                    sParameterValueList(3) = 2
                ElseIf (chkTraderTransactionSMS.Checked = True) AndAlso (chkEveryTransactionSMS.Checked = False) AndAlso (chkOrderTransactionSMS.Checked = False) Then
                    sParameterValueList(3) = 3
                End If
            End If

            ' Same encoding for the mail boxes, with the same four outcomes.
            If ((chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = False) AndAlso (chkOrderTransactionMail.Checked = False)) Then
                sParameterValueList(4) = 0
            Else
                If (chkEveryTransactionMail.Checked = True) OrElse ((chkTradeTransactionMail.Checked = True) AndAlso (chkOrderTransactionMail.Checked = True)) Then
                    sParameterValueList(4) = 1
                ElseIf (chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = False) AndAlso (chkOrderTransactionMail.Checked = True) Then
                    sParameterValueList(4) = 2
                ElseIf (chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = True) AndAlso (chkOrderTransactionMail.Checked = False) Then
                    sParameterValueList(4) = 3
                End If
            End If

            ' Both interval parameters are always sent as 0; no control on this form sets them.
            sParameterValueList(5) = 0
            sParameterValueList(6) = 0

            ' Saving uses a different server action from refresh, with seven named parameters.
            Dim ReceivedString As String = GetDataFromServer("SetUserMail", sParameterNameList, sParameterValueList, False, Nothing, False, "")
            oRecordHelper = New RecordSplitter.RecordHelper(ReceivedString)

            ' Only the status column is checked; on success the form keeps its boxes as they are,
            ' without reloading.
            If oRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(" Successfully Saved. ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(oRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Please specify the User for whome Alerts are to be specified.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' The id control gets the global login details on load, before either button can read its
    ''' sub-user id.
    ''' </summary>
    Private Sub frmSMSMailUserAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackofficeIdControl.LoginDetails = gobjUtilityLoginDetails
    End Sub
End Class
