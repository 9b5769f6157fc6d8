' Fetches payout transactions for an optional date range and saves each file the server returns
' into the Downloads folder. The click handler checks the pickers, sends start, end and the payout
' type, and parses the reply with RecordHelper. Record 0 is a status; each later record carries a
' file name in field 0 and file text in field 1. Each file is written separately, so one bad
' record is traced and skipped while the rest are still saved. The paths written are gathered into
' one completion message.
Imports System.IO
Imports Constants.UserConstants
Imports RecordSplitter

''' <summary>
''' Downloads the users' payout transactions (deposit transactions of type TRANSACTION_TYPE_PAYOUT)
''' between two optional dates into the Downloads folder, like frmDownloadDepositTransaction.
''' </summary>
Public Class frmDownloadUserPayoutTransaction
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Format of the two date values sent to the server.
    ''' </summary>
    Private Const PAYOUT_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim objRecordHelper As RecordHelper
        Dim strParameters(4) As String
        Dim strValues(4) As String
        Dim strFile As String
        Dim strFilePath As String = Path.Combine(Application.StartupPath, "Downloads")
        Dim strTransactionFiles As String = ""

        ' Same rule as frmDownloadOrders: an end date needs a start date, and a missing end is
        ' allowed.
        If dtpStartDateTime.Checked = False And dtpEndDateTime.Checked = True Then
            MessageBox.Show("Please specify the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If dtpStartDateTime.Checked = True And dtpEndDateTime.Checked = True Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        End If

        Try
            If Not Directory.Exists(strFilePath) Then
                Directory.CreateDirectory(strFilePath)
            End If

            strParameters(0) = PARAMDEPOSITTRANSFERSTARTDATE
            strValues(0) = ""
            ' An unticked picker sends "", leaving that end of the range open.
            If dtpStartDateTime.Checked Then strValues(0) = dtpStartDateTime.Value.ToString(PAYOUT_TRANSACTION_DATE_FORMAT)
            strParameters(1) = PARAMDEPOSITTRANSFERENDDATE
            strValues(1) = ""
            If dtpEndDateTime.Checked Then strValues(1) = dtpEndDateTime.Value.ToString(PAYOUT_TRANSACTION_DATE_FORMAT)
            strParameters(2) = PARAMTRANSACTIONTYPE
            ' The type value is fixed, so only payout transactions are requested from the
            ' deposit-transaction download.
            strValues(2) = TRANSACTION_TYPE_PAYOUT

            Me.Cursor = Cursors.WaitCursor
            objRecordHelper = New RecordHelper(GetDataFromServer("DownloadUserDepositTransactions", strParameters, strValues, False, Nothing, False, ""))

            ' Field 1 of the header record is shown as the server's error text.
            If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Every record after the header is one file: name in field 0, text in field 1.
            For intCounter As Integer = 1 To objRecordHelper.numberOfRecords
                strFile = objRecordHelper.getField(intCounter, 0)
                ' A record with an empty name is skipped and writes nothing.
                If strFile <> "" Then
                    Try
                        ' GetFullPath resolves ".." parts, so a name such as "..\x.txt" resolves
                        ' outside Downloads and fails the check below.
                        Dim strFullName As String = Path.GetFullPath(Path.Combine(strFilePath, strFile))
                        ' The trailing separator stops a sibling folder such as "Downloads2" from
                        ' passing as a prefix; the comparison ignores case.
                        If Not strFullName.StartsWith(Path.GetFullPath(strFilePath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
                            Throw New IOException("Invalid file name : " & strFile)
                        End If
                        ' WriteAllText replaces any existing file with the same name.
                        File.WriteAllText(strFullName, objRecordHelper.getField(intCounter, 1))
                        strTransactionFiles = strTransactionFiles & strFullName & vbCrLf
                    Catch objExp As Exception
                        ' A failed file is only traced and left out of the list, and the loop goes
                        ' on with the next record.
                        Trace.WriteLine("Error in DownloadUserPayoutTransaction : " & objExp.Message)
                    End Try
                End If
            Next

            Me.Cursor = Cursors.Default
            ' An empty list means no file was written, even when the header reported success.
            If strTransactionFiles <> "" Then
                MessageBox.Show("Download Complete : " & vbCrLf & strTransactionFiles, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("No file Downloaded", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objExp As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error in Download User Payout Transaction : " & objExp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmDownloadUserPayoutTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Future dates cannot be picked; the limit is the time the form loaded.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
