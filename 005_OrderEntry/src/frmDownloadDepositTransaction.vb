' Downloads deposit transaction files from the server for an optional start and end date and
' writes each one into a Downloads folder under the application's startup path. The click handler
' first validates the picker combination, then sends both dates as invariant-format strings. Each
' returned record after the header is written as one file, provided its name resolves inside the
' Downloads folder. Per-file errors are only traced, so one bad record does not stop the others.
' The handler ends with a summary listing the saved paths.
Imports System.IO
Imports System.Windows.Forms
Imports GUI
Imports Constants
Imports Constants.UserConstants
Imports Constants.General
Imports RecordSplitter


Public Class frmDownloadDepositTransaction
    Inherits cmpForm

#Region "Constants"

    Public Enum BankTransaction
        StartDate
        EndDate
        SIZE
    End Enum

    ''' <summary>
    ''' This 24-hour pattern, used with the invariant culture, keeps separators and digits the same
    ''' whatever the user's locale settings are.
    ''' </summary>
    Private Const BANK_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' These hold the request parameter names and values. Only slots 0 and 1, the start and end
    ''' dates, are filled before sending.
    ''' </summary>
    Private mstrBankTransParameters(4) As String
    Private mstrBankTransValues(4) As String

#End Region


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Dim sbWriteFile As IO.StreamWriter
        Dim objRecordHelper As RecordHelper
        Dim strBankFile As String
        Dim strBankFilePath As String = Application.StartupPath & "\Downloads"
        Dim strTransactionFiles As String = ""

        ' Accepted combinations are no dates, start only, or both dates. An end date without a
        ' start date is rejected.
        If dtpStartDateTime.Checked = False And dtpEndDateTime.Checked = True Then
            MessageBox.Show("Please specify the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If dtpStartDateTime.Checked = True And dtpEndDateTime.Checked = True Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        ElseIf dtpStartDateTime.Checked = True And dtpEndDateTime.Checked = False Then
            ' With only a start date, that date may not be later than the current time.
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        End If

        Try
            If Not IO.Directory.Exists(strBankFilePath) Then
                IO.Directory.CreateDirectory(strBankFilePath)
            End If

            mstrBankTransParameters(0) = PARAMDEPOSITTRANSFERSTARTDATE
            If dtpStartDateTime.Checked = True Then
                mstrBankTransValues(0) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                ' An unchecked picker is sent as an empty value rather than being left out of the
                ' request.
                mstrBankTransValues(0) = ""
            End If

            mstrBankTransParameters(1) = PARAMDEPOSITTRANSFERENDDATE
            If dtpEndDateTime.Checked = True Then
                mstrBankTransValues(1) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                mstrBankTransValues(1) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim strRecords As String = GetDataFromServer("DownloadUserDepositTransactions", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")

            objRecordHelper = New RecordHelper(strRecords)

            If Not objRecordHelper Is Nothing Then
                ' Row 0 is the header: its field 0 must equal SUCCESS_FLAG, otherwise its field 1
                ' is shown as the error. Rows 1 to numberOfRecords each hold a file name in field
                ' 0 and the file content in field 1.
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                    For intCounter As Integer = 1 To objRecordHelper.numberOfRecords
                        strBankFile = objRecordHelper.getField(intCounter, 0)
                        ' Rows with an empty file name are skipped without being reported.
                        If strBankFile <> "" Then
                            Try
                                ' The Throw is caught by the inner Catch, so a rejected name skips
                                ' only that record and the loop continues with the next one.
                                If Not IsPathInsideFolder(strBankFilePath, strBankFilePath & "\" & strBankFile) Then
                                    Throw New IO.IOException("Invalid file name : " & strBankFile)
                                End If
                                ' StreamWriter overwrites any existing file with the same name.
                                sbWriteFile = New IO.StreamWriter(strBankFilePath & "\" & strBankFile)
                                sbWriteFile.Write(objRecordHelper.getField(intCounter, 1))
                                sbWriteFile.Flush()
                                sbWriteFile.Close()
                                sbWriteFile = Nothing
                                ' Each saved path is added to the summary on its own line.
                                strTransactionFiles = strTransactionFiles & strBankFilePath & "\" & strBankFile & vbCrLf
                                strBankFile = ""
                            Catch oExcepp As Exception
                                ' Write failures are only traced. The stream is closed if it was
                                ' opened, and the file is left out of the summary.
                                Trace.WriteLine("Error in DownloadDepositTransaction : " & oExcepp.Message)
                                If Not sbWriteFile Is Nothing Then
                                    Try
                                        sbWriteFile.Close()
                                    Catch
                                    End Try
                                End If
                                sbWriteFile = Nothing
                            End Try
                        End If
                    Next
                Else
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            If strTransactionFiles <> "" Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Download Complete : " & vbCrLf & strTransactionFiles, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("No file Downloaded", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch oExcept As Exception
            ' The outer Catch handles failures in creating the folder, calling the server or
            ' parsing the reply.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error in Download Bank Transaction : " & oExcept.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor on every exit path, including the Exit Sub after a server error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Both paths are normalised with GetFullPath, and the base gets exactly one trailing
    ''' separator, so a sibling folder such as Downloads2 does not pass as a prefix of Downloads.
    ''' Example: with folder C:\App\Downloads, the name ..\x.txt resolves to C:\App\x.txt, which
    ''' does not start with C:\App\Downloads\, so the result is False. The comparison ignores case.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal strFolder As String, ByVal strFile As String) As Boolean
        Dim strBase As String = Path.GetFullPath(strFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim strFull As String = Path.GetFullPath(strFile)
        Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub frmDownloadDepositTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both pickers are capped at the time the form loads, so neither date can be set in the
        ' future.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
