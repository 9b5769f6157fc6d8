' Downloads the list named by mstrWhat from the servlet in mstrServlet for one back-office account
' and an optional date range. The click handler checks the date pickers, then sends three
' parameter and value pairs (account, start, end). It splits the reply on "~" and reads the first
' record, split on "|", as a status. On success it writes every later record as one line of a text
' file in the Downloads folder. A derived form changes what is fetched and how files are named
' only by setting the two protected fields in its constructor.
Imports System.IO

''' <summary>
''' Asks the server for the orders of an account between two optional dates and writes the rows it
''' returns, one line each, to a text file in the Downloads folder (like frmDownloadBankTransaction).
''' frmDownloadTrades is this form for trades.
''' </summary>
Partial Public Class frmDownloadOrders

    ''' <summary>
    ''' Used only for the values sent to the server; the file name uses ddMMyyyy instead.
    ''' </summary>
    Private Const DOWNLOAD_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"
    ''' <summary>What is downloaded, as the file name and the messages name it, and the servlet that lists it.</summary>
    Protected mstrWhat As String = "Orders"
    ''' <summary>
    ''' Default servlet; frmDownloadTrades replaces both fields in its constructor, before any click
    ''' can read them.
    ''' </summary>
    Protected mstrServlet As String = Constants.OrderConstants.URL_DOWNLOAD_ORDERS

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strFilePath As String = Path.Combine(Application.StartupPath, "Downloads")
        Dim strParameters(4) As String
        Dim strValues(4) As String
        Dim objStreamWriter As StreamWriter = Nothing
        Dim strFileName As String
        Dim strServerResponse As String
        Dim strBackOfficeId As String

        ' An end date without a start date is refused, but a start date without an end date is
        ' allowed and sends "" as the end.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True Then
            MessageBox.Show("Please specify the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = True Then
            ' Compares ticks, so equal start and end values pass and only a start later than the
            ' end is refused.
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MessageBox.Show("End Date should be greater than the Start Date", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Try
            strBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
            ' An empty sub-user id is sent as "ALL" and also appears as "ALL" in the file name.
            If strBackOfficeId = "" Then
                strBackOfficeId = "ALL"
            End If

            If Not Directory.Exists(strFilePath) Then
                Directory.CreateDirectory(strFilePath)
            End If

            strParameters(0) = Constants.SearchConstants.PARAMTRADEUSERID
            strValues(0) = strBackOfficeId
            strParameters(1) = Constants.SearchConstants.PARAMSTARTDATE
            strValues(1) = ""
            ' An unticked picker sends "", leaving that end of the range open.
            If dtpStartDateTime.Checked Then strValues(1) = dtpStartDateTime.Value.ToString(DOWNLOAD_DATE_FORMAT)
            strParameters(2) = Constants.SearchConstants.PARAMENDDATE
            strValues(2) = ""
            If dtpEndDateTime.Checked Then strValues(2) = dtpEndDateTime.Value.ToString(DOWNLOAD_DATE_FORMAT)

            ' <account>_<from ddMMyyyy>_<to ddMMyyyy>.txt; an unticked date counts as today.
            strFileName = mstrWhat & "_" & strBackOfficeId & "_"
            If dtpStartDateTime.Checked Then
                strFileName &= dtpStartDateTime.Value.ToString("ddMMyyyy") & "_"
            Else
                strFileName &= Now.ToString("ddMMyyyy") & "_"
            End If
            If dtpEndDateTime.Checked Then
                strFileName &= dtpEndDateTime.Value.ToString("ddMMyyyy")
            Else
                strFileName &= Now.ToString("ddMMyyyy")
            End If
            strFileName = Path.Combine(strFilePath, strFileName & ".txt")

            Me.Cursor = Cursors.WaitCursor
            ' The cursor is reset in each branch below and again in Finally, so every path leaves
            ' the default cursor.
            strServerResponse = GetDataFromServer(mstrServlet, strParameters, strValues, False, Nothing, False, "")

            ' "1|message|0" is an error; otherwise every record after the first is one row.
            Dim strRecords() As String = strServerResponse.Split("~"c)
            ' If the first record holds no "|", strStatus has one element and the whole reply is
            ' shown as the error text.
            Dim strStatus() As String = strRecords(0).Split("|"c)
            If strStatus(0) <> Constants.General.SUCCESS_FLAG Then
                Me.Cursor = Cursors.Default
                If strStatus.Length > 1 Then
                    MessageBox.Show(strStatus(1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    MessageBox.Show(strServerResponse, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            ElseIf strRecords.Length < 2 Then
                ' A success status with no records after it means there is nothing to write, so no
                ' file is created.
                Me.Cursor = Cursors.Default
                MessageBox.Show("There are no " & mstrWhat.ToLower & " to download", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The same account and days always give the same name, and this constructor
                ' overwrites an existing file, so a repeated download replaces the earlier one.
                objStreamWriter = New StreamWriter(strFileName)
                ' Starts at 1 to skip the status record; a reply of three records writes two
                ' lines, and the "~" separators are not written.
                For intIndex As Integer = 1 To strRecords.Length - 1
                    objStreamWriter.WriteLine(strRecords(intIndex))
                Next
                objStreamWriter.Close()
                ' Cleared after closing so the Catch block does not close the writer a second
                ' time.
                objStreamWriter = Nothing

                Me.Cursor = Cursors.Default
                MessageBox.Show("Download Complete : " & strFileName, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objExp As Exception
            Me.Cursor = Cursors.Default
            ' Closes a partly written file on failure; the lines already written stay on disk.
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
            End If
            MessageBox.Show("Error in Download " & mstrWhat & " : " & objExp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmDownloadOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The account selector needs the login details before the user picks an account.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' MaxDate is fixed when the form loads, so the latest date allowed is the moment the form
        ' opened.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub
End Class
