' Sends a typed message to a client through the server, and keeps a read-only log of sent and
' added messages that can be printed or saved. Sending builds two parallel name/value arrays,
' indexed by MessageParameters, and passes them to GetDataFromServer. The reply is read as a
' record whose first field flags an error. The print handler keeps its position in
' mintPrintStartLine between pages, so btnPrint_Click must reset it before each job.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports RecordSplitter
Imports Constants

Partial Public Class frmClientMessages
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Values 0 to 2 index both mstrMessagesParameters and mstrMessagesValues, so each parameter
    ''' name and its value share a slot.
    ''' </summary>
    Public Enum MessageParameters As Int32
        UserName
        Message
        MessageType
        SIZE
    End Enum

    Dim mstrMessagesParameters(5) As String
    Dim mstrMessagesValues(5) As String
    Dim lstrMessage As String
    Dim mintPrintStartLine As Int32

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Send is enabled only while the message box holds text, and this is re-checked after every
    ''' key release.
    ''' </summary>
    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        If VB.Len(txtMessage.Text) > 0 Then
            btnSend.Enabled = True
        Else
            btnSend.Enabled = False
        End If
        e.Handled = False
    End Sub
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        e.Handled = False
        ' Enter sends the message. Marking the key handled keeps the text box from processing it
        ' further.
        If e.KeyCode = Keys.Enter Then
            btnSend_Click(sender, e)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Appends a line given by the caller to the log. Each call ends with CRLF, so each message
    ''' stays on its own line.
    ''' </summary>
    Public Sub AddMessages(ByVal pstrMessage As String)
        lstClientMessages.AddLineToRichTextBox(pstrMessage & vbCrLf)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' The name and value arrays are filled before the empty-message check, so a rejected
            ' send still leaves them overwritten.
            mstrMessagesParameters(MessageParameters.UserName) = UserAlertMessageBean.f_UserName
            mstrMessagesValues(MessageParameters.UserName) = txtClientId.Text
            mstrMessagesParameters(MessageParameters.Message) = UserAlertMessageBean.f_Message
            mstrMessagesValues(MessageParameters.Message) = txtMessage.Text
            mstrMessagesParameters(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
            ' Every message sent from this form carries type "1".
            mstrMessagesValues(MessageParameters.MessageType) = "1"

            If txtMessage.Text = "" Then
                MessageBox.Show("Please enter a Message", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim strAddNewUserAlertMessage As String
            strAddNewUserAlertMessage = GetDataFromServer(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, Nothing, False, "")

            Dim objRecordHelper As New RecordHelper(strAddNewUserAlertMessage)
            ' Field (0,0) is a numeric status, and any value above zero means failure with field
            ' (0,1) as the text to show. A non-numeric status makes Convert.ToInt16 throw, and the
            ' Catch below reports it.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' On success, field (0,1) goes in parentheses after the login id. For example, login
            ' "U1", field "T" and text "hi" give "U1 (T) : hi".
            lstrMessage = gobjUtilityLoginDetails.UserLoginId & " (" & objRecordHelper.getField(0, 1) & ")" & " : " & txtMessage.Text
            lstClientMessages.AddLineToRichTextBox(lstrMessage & vbCrLf)
            txtMessage.Text = ""
            txtMessage.Focus()
        Catch Ex As Exception
            ExceptionHandler(gstrMyTitle, "btnSend_Click", Ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub frmClientMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Clears the global reference to this form as it closes.
        gfrmClientMessages = Nothing
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        e.Handled = False
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Swallowing both key-down and key-press events stops the user from editing the log from the
    ''' keyboard.
    ''' </summary>
    Private Sub lstClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClientMessages.KeyDown
        e.Handled = True

    End Sub
    Private Sub lstClientMessages_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles lstClientMessages.KeyPress
        e.Handled = True
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        mobjPrintDialog.Document = mobjPrintDocument
        If mobjPrintDialog.ShowDialog = DialogResult.OK Then
            ' Printing restarts at the first log line on every job, because PrintPage advances
            ' this shared counter.
            mintPrintStartLine = 0
            mobjPrintDocument.Print()
        End If
    End Sub
    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim intI As Integer = 0
        Dim singlePageWidth As Single = e.MarginBounds.Left
        Dim singleTopMargin As Single = e.MarginBounds.Top
        Dim lintLinesPerPage As Single = 0
        Dim stringLine As String = Nothing
        Dim fontToUse As Font = lstClientMessages.Font
        Dim brushToUse As New System.Drawing.SolidBrush(Color.Black)
        Dim lstrLineSeperator(1) As Char
        lstrLineSeperator(0) = ControlChars.Cr
        Dim singleBottomMargin As Single = 0

        If lstClientMessages.TextLength > 0 Then
            ' Lines per page is the margin height divided by the font height. For example, 900 /
            ' 15 gives 60 lines. The result is a Single, so a fractional result allows one extra
            ' line.
            lintLinesPerPage = e.MarginBounds.Height / fontToUse.GetHeight(e.Graphics)
            stringLine = lstClientMessages.Lines(mintPrintStartLine)
            ' VB compares a string to Nothing as if it were "", so an empty line also ends this
            ' loop.
            While intI < lintLinesPerPage And stringLine <> Nothing
                ' Each line is drawn one font height lower than the last. singlePageWidth holds
                ' the left margin and is the x position of every line.
                singleBottomMargin = singleTopMargin + _
                (intI * fontToUse.GetHeight(e.Graphics))

                e.Graphics.DrawString(stringLine, fontToUse, brushToUse, singlePageWidth, singleBottomMargin, New StringFormat())
                intI += 1
                stringLine = lstClientMessages.Lines(mintPrintStartLine + intI)
            End While
            ' Advancing the shared start line lets the next PrintPage call continue where this
            ' page stopped.
            mintPrintStartLine += intI
            ' Another page is requested only when the line that ended the loop holds non-blank
            ' text.
            If Not (stringLine Is Nothing) AndAlso stringLine.Trim.Length > 0 Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        End If
        brushToUse.Dispose()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveToTextFile()
    End Sub

    Public Sub SaveToTextFile()
        Dim fsWrite As IO.StreamWriter
        Dim sfdSaveDialog As New SaveFileDialog
        Dim lstrFileName As String
        Dim lstrData As New System.Text.StringBuilder
        Try
            With sfdSaveDialog
                .AddExtension = True
                .DefaultExt = "*.csv"
                .Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .InitialDirectory = System.Windows.Forms.Application.StartupPath
                ' Cancelling the dialog leaves without writing anything. An exception here is only
                ' written to debug output, and execution continues to the write step.
                If .ShowDialog() = DialogResult.OK Then
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            Debug.WriteLine("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try

            If sfdSaveDialog.CheckPathExists Then
                If sfdSaveDialog.CheckFileExists Then
                End If

                Me.Cursor = Cursors.WaitCursor
                lstrFileName = sfdSaveDialog.FileName
                ' Passing False to the StreamWriter overwrites any existing file.
                fsWrite = New IO.StreamWriter(lstrFileName.Trim, False)
                For lint32LoopCount As Int32 = 0 To lstClientMessages.Lines.Length - 1
                    lstrData.Append(lstClientMessages.Lines(lint32LoopCount))
                    lstrData.Append(vbCrLf)
                Next

                ' Every log line already ends with CRLF, and WriteLine adds one more at the end of
                ' the file.
                fsWrite.WriteLine(lstrData.ToString)
                fsWrite.Flush()
                lstrData.Remove(0, lstrData.Length)
                lstrData = Nothing
                fsWrite.Close()
                fsWrite = Nothing
                Me.Cursor = Cursors.Default
                MessageBox.Show("Data Successfully stored to " & lstrFileName, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.Cursor = Cursors.WaitCursor
                ' Mid takes the last three characters of the file name. For example, "log.csv" has
                ' length 7, so Mid starts at position 5 and gives "csv".
                If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        ' If launching Excel throws, the CSV is opened in Notepad instead. Files
                        ' with other extensions are saved but not opened.
                        Shell("Excel """ & lstrFileName & """", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                End If
                Me.Cursor = Cursors.Default

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While Saving the File " & vbCrLf & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            ' The success path sets fsWrite to Nothing after closing it, so this only closes a
            ' writer left open by an exception.
            If Not (fsWrite Is Nothing) Then fsWrite.Close()
        End Try
    End Sub
End Class
