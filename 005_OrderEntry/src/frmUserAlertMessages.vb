Imports Constants

''' <summary>
''' Lists the alert messages the server keeps for a user (sent through /AddUserAlertMessage by
''' frmAdminMessages and frmClientMessages). A blank user lists every user's messages.
''' </summary>
Public Class frmUserAlertMessages

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmUserAlertMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btnRefresh
        Me.CancelButton = btnClose
        setLoginDetails()
        RefreshForm()
    End Sub

    Public Sub setLoginDetails()
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' Reloads the list for the user in the back-office control ("-1", every user, when blank).
    ''' </summary>
    Public Sub RefreshForm()
        Dim strParameters(2) As String
        Dim strValues(2) As String
        Dim strResult As String
        Dim objRecordHelper As RecordSplitter.RecordHelper

        strParameters(0) = UserAlertMessageBean.f_UserName
        strValues(0) = ctlBackOffice.SubUserLoginId.Trim
        If strValues(0) = "" Then strValues(0) = "-1"

        Me.Cursor = Cursors.WaitCursor
        Try
            ctlInheritedList.Items.Clear()
            ctlInheritedList.Clear()
            strResult = GetDataFromServer(AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, strParameters, strValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strResult)
            If objRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                ctlInheritedList.SetMessage(strResult)
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objExp As Exception
            Trace.WriteLine("frmUserAlertMessages RefreshForm Exception : " & objExp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
