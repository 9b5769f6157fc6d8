' Lets the user pick a bank and an optional date, requests payment release files from the server,
' and writes each returned file into a Downloads folder under the application's startup path. On
' load, the bank list is fetched into a hashtable and then copied into the combo as BankInfo
' items, so GetBankDetails must run before FillBankDetails. The download handler sends the
' selected bank's ID and the date as paired parameter and value arrays. It then saves each
' returned record as a file, rejecting any name that resolves outside the download folder.
Imports System.IO

Public Class frmDownloadPaymentRelease
    Inherits GUI.cmpForm

#Region "Private Variables"
    ''' <summary>
    ''' Names and values are paired by index, so the parameter at each position goes with the value
    ''' at the same position; the download handler fills only slots 0 and 1.
    ''' </summary>
    Dim mstrParameters(5) As String
    Dim mstrValues(5) As String
    Private Const DATE_FORMAT As String = "yyyyMMdd"
    ''' <summary>
    ''' Maps bank ID to bank name and is filled by GetBankDetails; it stays Nothing if that call
    ''' fails, which leaves the combo empty.
    ''' </summary>
    Private mobjBankDetails As Hashtable
#End Region

#Region "Button Events"

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strDownloadPath As String = Application.StartupPath & "\Downloads"

        Dim strMsg As String
        Dim objRecord As RecordSplitter.RecordHelper
        Dim objStreamWriter As StreamWriter
        Dim strFileName As String

        Dim strDownloadedFiles As String = ""
        If cboBank.Text.Trim.Length = 0 Then
            MessageBox.Show("Please Select a Bank", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' With the date box unchecked, answering Yes returns the user to the form to set a date,
        ' while answering No continues with an empty date value.
        If dtpDateTime.Checked = False AndAlso _
            MessageBox.Show("Do you want to specify date?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Exit Sub
        End If
        Try

            If Directory.Exists(strDownloadPath) = False Then
                Directory.CreateDirectory(strDownloadPath)
            End If

            ' assigning values to the parameters

            mstrParameters(0) = "BANK"
            mstrValues(0) = CType(cboBank.SelectedItem, BankInfo).ID

            mstrParameters(1) = "DATE"
            If dtpDateTime.Checked Then
                ' Invariant culture keeps the text as a four-digit year followed by a two-digit
                ' month and day, whatever the machine's regional settings.
                mstrValues(1) = dtpDateTime.Value.ToString(DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                mstrValues(1) = ""
            End If
            Cursor = Cursors.WaitCursor

            ' In the reply, row 0 holds the status flag in field 0 and error text in field 1, and
            ' rows 1 to N each hold one file, with its name in field 0 and its content in field 1.
            strMsg = GetDataFromServer("PaymentReleaseFile", mstrParameters, mstrValues, False, Nothing, False, "")

            objRecord = New RecordSplitter.RecordHelper(strMsg)

            If Not objRecord Is Nothing Then
                If objRecord.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    For intCount As Integer = 1 To objRecord.numberOfRecords
                        strFileName = objRecord.getField(intCount, 0)
                        If strFileName <> "" Then
                            ' Each file has its own Try, so a failed file is traced and skipped
                            ' while the rest still download; a skipped file is left out of the
                            ' completion list.
                            Try
                                ' GetFullPath resolves any ".." segments in the server-supplied
                                ' name before the containment check runs.
                                Dim strFilePath As String = Path.GetFullPath(Path.Combine(strDownloadPath, strFileName))
                                If Not IsPathInsideFolder(strFilePath, strDownloadPath) Then
                                    Throw New IOException("Invalid file name : " & strFileName)
                                End If
                                objStreamWriter = New StreamWriter(strFilePath)
                                objStreamWriter.Write(objRecord.getField(intCount, 1))
                                objStreamWriter.Flush()
                                objStreamWriter.Close()
                                objStreamWriter = Nothing

                                strDownloadedFiles &= strDownloadPath & "\" & strFileName & vbCrLf
                                strFileName = ""
                            Catch objExp As Exception
                                Trace.WriteLine("Error in DownloadPaymentRelease : " & objExp.Message)
                                If Not objStreamWriter Is Nothing Then
                                    Try
                                        objStreamWriter.Close()
                                    Catch objCloseExp As Exception
                                        Trace.WriteLine("Error in DownloadPaymentRelease : " & objCloseExp.Message)
                                    End Try
                                End If
                                objStreamWriter = Nothing
                            End Try
                        End If
                    Next
                Else
                    Cursor = Cursors.Default
                    MessageBox.Show(objRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' An empty list covers both a reply with no file records and the case where every file
            ' failed.
            If strDownloadedFiles <> "" Then
                Cursor = Cursors.Default
                MessageBox.Show("Download Complete : " & vbCrLf & strDownloadedFiles, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Cursor = Cursors.Default
                MessageBox.Show("No file Downloaded", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objExp As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Error in Download Payment Release Transaction : " & objExp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Shared Function IsPathInsideFolder(ByVal pstrPath As String, ByVal pstrFolder As String) As Boolean
        ' Appending the separator stops a sibling folder with the same prefix from matching:
        ' "C:\App\Downloads" becomes "C:\App\Downloads\", so "C:\App\Downloads2\a.txt" is
        ' rejected, and the comparison ignores case as Windows paths do.
        Dim strFolder As String = Path.GetFullPath(pstrFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return Path.GetFullPath(pstrPath).StartsWith(strFolder, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region

#Region "Form Events"

    Private Sub frmDownloadPaymentRelease_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Prevents the picker from accepting a future date.
        dtpDateTime.MaxDate = Now()
        GetBankDetails()
        FillBankDetails()
    End Sub

    Private Sub GetBankDetails()
        Dim objRecord As RecordSplitter.RecordHelper
        Dim strMsg As String

        Dim strParameters(2) As String
        Dim strValues(2) As String

        Dim intRecords As Integer


        Try
            ' Empty parameter arrays are sent, and in the reply row 0 field 2 holds the number of
            ' bank rows, each with the ID in field 0 and the name in field 1.
            strMsg = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, strParameters, strValues, False, Nothing, False, "")

            objRecord = New RecordSplitter.RecordHelper(strMsg)
            If objRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                intRecords = CInt(objRecord.getField(0, 2))
                mobjBankDetails = New Hashtable
                For intLoop As Integer = 1 To intRecords
                    ' Hashtable.Add throws on a repeated ID; the catch below only writes the error
                    ' to debug output, keeping the banks added up to that point.
                    mobjBankDetails.Add(objRecord.getField(intLoop, 0), objRecord.getField(intLoop, 1))
                Next
            Else
                MessageBox.Show(objRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
            End If
        Catch objExp As Exception
            Debug.WriteLine("Exception in DownloadPaymentRelease : GetBankDetails() > " & objExp.Message)
        End Try

    End Sub

    Private Sub FillBankDetails()
        cboBank.Items.Clear()
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            Dim objEnumerator As IDictionaryEnumerator
            objEnumerator = mobjBankDetails.GetEnumerator
            ' Hashtable enumeration order is unspecified, so the combo order need not follow the
            ' server's order.
            While objEnumerator.MoveNext
                cboBank.Items.Add( _
                    New BankInfo(CStr(objEnumerator.Key), _
                    CStr(objEnumerator.Value)))
            End While
            If cboBank.Items.Count > 0 Then
                ' Preselecting the first bank means the download button works without the user
                ' touching the combo.
                cboBank.SelectedIndex = 0
            End If
        End If
    End Sub

#End Region

#Region "Inner Classes"
    ''' <summary>
    ''' Combo item that pairs an ID with a display name; ToString returns the name, so the combo
    ''' shows names while the download handler reads the ID from SelectedItem.
    ''' </summary>
    Private Class BankInfo

        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, _
                       ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function

#Region "Public Properties"
        Public Property [ID]() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property
#End Region

    End Class
#End Region

End Class
