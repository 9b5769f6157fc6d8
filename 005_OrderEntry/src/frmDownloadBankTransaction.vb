' Downloads bank transaction records for a back-office user over an optional start and end time,
' and saves them as a text file in a Downloads folder under the application's startup path. On
' load, both date pickers are capped at the current time. The download handler checks the chosen
' range, fills two parallel arrays of parameter names and values, sends them through
' GetDataFromServer, and then either shows the server's error text or writes the returned rows to
' disk. Both arrays are form fields and are refilled on every click.
Option Strict On
Option Explicit On
Imports System.IO

Partial Public Class frmDownloadBankTransaction

#Region "Private variables for bank transaction"
    ''' <summary>
    ''' Parallel arrays: each name and its value share an index taken from BankTransParameters. Only
    ''' indices 0 to 2 are filled here.
    ''' </summary>
    Private mstrBankTransParameters(6) As String
    Private mstrBankTransValues(6) As String
#End Region

    Private Const BANK_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"

#Region "Bank Transaction Parameters"
    ''' <summary>
    ''' Member values 0, 1 and 2 index the two arrays above.
    ''' </summary>
    Enum BankTransParameters
        UserId
        StartTime
        EndTime
        SIZE
    End Enum
#End Region

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Dim strFilePath As String = System.Windows.Forms.Application.StartupPath & "\Downloads"
        Dim objStreamWriter As StreamWriter = Nothing
        Dim strFileName As String
        Dim strServerResponse As String
        Dim strBackOfficeId As String

        ' An unchecked picker leaves that end of the range open. A start without an end is allowed
        ' if it is not in the future, and both pickers unchecked skips every check.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True Then
            MessageBox.Show("Please specify the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = True Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = False Then
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Try
            strBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
            ' An empty back-office id is sent to the server as "ALL".
            If strBackOfficeId = "" Then
                strBackOfficeId = "ALL"
            End If

            If Not System.IO.Directory.Exists(strFilePath) Then
                System.IO.Directory.CreateDirectory(strFilePath)
            End If

            mstrBankTransParameters(BankTransParameters.UserId) = Constants.SearchConstants.PARAMTRADEUSERID
            mstrBankTransValues(BankTransParameters.UserId) = strBackOfficeId
            mstrBankTransParameters(BankTransParameters.StartTime) = "STARTTIME"
            If dtpStartDateTime.Checked = True Then
                ' Invariant culture keeps the "yyyy-MM-dd HH:mm" text the same on any regional
                ' setting. An unchecked picker sends an empty string instead.
                mstrBankTransValues(BankTransParameters.StartTime) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                mstrBankTransValues(BankTransParameters.StartTime) = ""
            End If
            mstrBankTransParameters(BankTransParameters.EndTime) = "ENDTIME"
            If dtpEndDateTime.Checked = True Then
                mstrBankTransValues(BankTransParameters.EndTime) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                mstrBankTransValues(BankTransParameters.EndTime) = ""
            End If
            ' The name uses the raw back-office id, not "ALL", so an empty id gives
            ' "BankTransaction__". Each unchecked side falls back to today's date, and ".txt" is
            ' appended after the trailing underscore.
            strFileName = System.Windows.Forms.Application.StartupPath & "\Downloads\BankTransaction_" & Me.ctlBackOffice.SubUserBackOfficeId & "_"
            If dtpStartDateTime.Checked = True Then
                strFileName = strFileName & Format(dtpStartDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else
                strFileName = strFileName & Format(Now, "ddMMyyyy") & "_"
            End If
            If dtpEndDateTime.Checked = True Then
                strFileName = strFileName & Format(dtpEndDateTime.Value.ToString("ddMMyyyy"), "") & "_"
            Else
                strFileName = strFileName & Format(Now, "ddMMyyyy") & "_"
            End If

            Me.Cursor = Cursors.WaitCursor

            strServerResponse = GetDataFromServer("DownloadNetPayFile", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")

            ' UserId is 0, so this reads the first character of the response. "1" marks an error,
            ' and the text after the first "|" is shown. For example, "1|No data" shows "No data".
            ' An empty response throws here and ends in the Catch block.
            If strServerResponse.Substring(BankTransParameters.UserId, 1) = "1" Then
                Me.Cursor = Cursors.Default
                Dim strResponse() As String = strServerResponse.Split("|"c)
                MessageBox.Show(strResponse(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                ' Element 0 of the split is skipped and each later element becomes one line. For
                ' example, "0~A~B" writes the two lines A and B.
                Dim selectedRows() As String = strServerResponse.Split("~"c)
                Dim strTextFileName As String = strFileName & ".txt"
                objStreamWriter = New StreamWriter(strTextFileName)

                For intIndex As Integer = 1 To selectedRows.Length - 1
                    objStreamWriter.WriteLine(selectedRows(intIndex))
                    objStreamWriter.Flush()
                Next
                objStreamWriter.Close()

                Me.Cursor = Cursors.Default
                MessageBox.Show("Download Complete : " & strTextFileName, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch Exp As Exception
            ' Closing the writer on failure releases the partly written file; Finally resets the
            ' cursor whatever the outcome.
            Me.Cursor = Cursors.Default
            If objStreamWriter Is Nothing = False Then
                objStreamWriter.Close()
            End If
            MessageBox.Show("Error in Download Bank Transaction : " & Exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmDownloadBankTransaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' The cap uses the time the form loads, so a later time needs the form to be reopened.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
