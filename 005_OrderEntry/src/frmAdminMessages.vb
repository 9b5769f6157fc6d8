' Implements an administrator messaging window. The user picks a target (all, one user, several
' users or groups), types a message and sends it to the server, and each sent message is logged in
' a read-only rich text box that can be saved to a file or printed. btnSend_Click fills parallel
' name/value arrays indexed by MessageParameters, hands them to GetDataFromServer, and reads the
' first record of the reply to choose between an error box and a log line. Group targets come from
' a modal frmSearchGroups whose SelectedGroups event fills txtClientId. Printing keeps
' mintPrintStartLine between PrintPage calls so each page resumes where the previous one stopped.
Option Explicit On 
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Imports System.ComponentModel
Imports Constants

''' <summary>
''' Form to Send messages
''' </summary>
''' <remarks></remarks>
Public Class frmAdminMessages
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "Declarations"

    Private lstrMessage As String
    ''' <summary>
    ''' Parallel arrays: slot i of mstrMessagesParameters holds a request field name and the same
    ''' slot of mstrMessagesValues holds its value. btnSend_Click fills only slots 0 to 3, the
    ''' MessageParameters members before SIZE.
    ''' </summary>
    Private mstrMessagesParameters(6) As String
    Private mstrMessagesValues(6) As String
    Private mobjfrmSearchGroups As frmSearchGroups
    ''' <summary>
    ''' Index into lstMessages.Lines of the first line for the next printed page; btnPrint_Click
    ''' sets it to 0 and PrintPage advances it.
    ''' </summary>
    Private mintPrintStartLine As Integer

    ''' <summary>
    ''' Member values double as indexes into the two message arrays; SIZE is 4, the count of members
    ''' before it.
    ''' </summary>
    Public Enum MessageParameters
        UserName
        Message
        MessageType
        Groups
        SIZE
    End Enum
#End Region

#Region "Events"

    ''' <summary>
    ''' Enables Send only while the message box holds text, so an empty box cannot be sent by
    ''' clicking.
    ''' </summary>
    Private Sub txtMessage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        Try
            If Len(txtMessage.Text) > 0 Then
                btnSend.Enabled = True
            Else
                btnSend.Enabled = False
            End If
        Catch es As Exception
            ExceptionHandler(gstrMyTitle, "txtMessage_KeyUp", es)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the request from the target, message and mode, posts it, and on success appends
    ''' "loginId (reply field) : message" to the log and clears the input.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim lstrMessageToShow As String
        Dim lstrReturnValue As String
        Try
            mstrMessagesParameters(MessageParameters.UserName) = UserAlertMessageBean.f_UserName
            ' cmbSelect_SelectedIndexChanged writes "All" here for the All choice, which is sent
            ' as -1 instead of a user id.
            If txtClientId.Text = "All" Then
                mstrMessagesValues(MessageParameters.UserName) = -1
            Else
                mstrMessagesValues(MessageParameters.UserName) = txtClientId.Text
            End If

            mstrMessagesParameters(MessageParameters.Message) = UserAlertMessageBean.f_Message
            ' Each % is doubled up as %25 before sending, so "50% off" is sent as "50%25 off"; the
            ' log line later uses the unescaped text.
            lstrMessageToShow = Me.txtMessage.Text.Replace("%", "%25")
            mstrMessagesValues(MessageParameters.Message) = lstrMessageToShow

            mstrMessagesParameters(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
            mstrMessagesValues(MessageParameters.MessageType) = "1"
            mstrMessagesParameters(MessageParameters.Groups) = "TOGROUP"
            ' TOGROUP is Y only when the combo text is exactly "Groups"; every other choice sends
            ' N.
            If cmbSelect.Text = "Groups" Then
                mstrMessagesValues(MessageParameters.Groups) = "Y"
            Else
                mstrMessagesValues(MessageParameters.Groups) = "N"
            End If

            ' Needed even though KeyUp disables the button, because txtMessage_KeyDown calls this
            ' handler directly on Enter.
            If (txtMessage.Text = "") Then
                MessageBox.Show("Please enter a Message", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            lstrReturnValue = GetDataFromServer(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, Nothing, False, "")
            Dim objRecordHelper As New RecordSplitter.RecordHelper(lstrReturnValue)
            ' The reply's first record carries a status in field 0; a value above 0 is treated as
            ' failure and field 1 is shown as the error text.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

                lstrMessageToShow = gobjUtilityLoginDetails.UserLoginId & " (" & objRecordHelper.getField(0, 1) & ") : " & txtMessage.Text
                Me.lstMessages.AddLineToRichTextBox(lstrMessageToShow & vbCrLf)
                txtMessage.Text = ""
                txtMessage.Focus()
            End If
        Catch es As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(gstrMyTitle, "btnSend_Click", es)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Public entry for other code to append a line to the log box.
    ''' </summary>
    Public Sub AddMessages(ByVal pstrMessage As String)
        Me.lstMessages.AddLineToRichTextBox(pstrMessage & vbCrLf)
    End Sub

    ''' <summary>
    ''' Enter sends the message through the same path as the Send button.
    ''' </summary>
    Private Sub txtMessage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSend_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Resets the target box for the chosen mode; the Search Groups button shows only for the final
    ''' Else branch and the note label only for Multiple Users.
    ''' </summary>
    Private Sub cmbSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelect.SelectedIndexChanged
        Try
            If cmbSelect.Text = "All" Then
                txtClientId.Text = "All"

                Me.btnSearchGroups.Visible = False
                Me.lblNote.Visible = False
            ElseIf cmbSelect.Text = "User" Then
                txtClientId.Text = ""
                txtClientId.Focus()

                Me.btnSearchGroups.Visible = False
                Me.lblNote.Visible = False

            ElseIf cmbSelect.Text = "Multiple Users" Then
                txtClientId.Text = ""
                txtClientId.Focus()

                Me.btnSearchGroups.Visible = False
                Me.lblNote.Visible = True
            Else
                txtClientId.Text = ""
                txtClientId.Focus()

                Me.btnSearchGroups.Visible = True
                Me.lblNote.Visible = False
            End If

        Catch ES As Exception
            ExceptionHandler(gstrMyTitle, "cmbSelect_SelectedIndexChanged", ES)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears the global reference to this form as it closes.
    ''' </summary>
    Private Sub frmAdminMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gfrmAdminMessages = Nothing
    End Sub

    ''' <summary>
    ''' Writes the full log text to a file the user picks; the first Try handles the dialog and
    ''' leaves the method on cancel.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mobjStreamWrite As StreamWriter
        Dim lobjSaveDialog As New SaveFileDialog
        Dim lstrFileName As String
        Dim sbBuffer As New StringBuilder

        Try


            lobjSaveDialog.AddExtension = True
            lobjSaveDialog.DefaultExt = "*.csv"
            lobjSaveDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"

            If lobjSaveDialog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
        Catch es As Exception
            ExceptionHandler(gstrMyTitle, "btnSave_Click", es)
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Try
            If lobjSaveDialog.CheckPathExists = True Then
                If lobjSaveDialog.CheckFileExists = True Then
                End If
                Me.Cursor = Cursors.WaitCursor
                lstrFileName = lobjSaveDialog.FileName
                ' Append is False, so an existing file is overwritten.
                mobjStreamWrite = New StreamWriter(lstrFileName, False)

                mobjStreamWrite.WriteLine(lstMessages.Text)

                sbBuffer.Append(Me.lstMessages.Text)

                sbBuffer.Remove(0, sbBuffer.Length)

                mobjStreamWrite.WriteLine(sbBuffer.ToString())

                sbBuffer.Remove(0, sbBuffer.Length)
                sbBuffer = Nothing

                mobjStreamWrite.Flush()
                mobjStreamWrite.Close()
                ' Set to Nothing after closing so the Finally block does not close the writer a
                ' second time.
                mobjStreamWrite = Nothing

                Me.Cursor = Cursors.Default
                MessageBox.Show("Data Successfully stored to " & lstrFileName, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch es As Exception
            ExceptionHandler(gstrMyTitle, "btnSave_Click", es)
        Finally
            Me.Cursor = Cursors.Default
            ' Closes the writer when an exception left it open midway.
            If mobjStreamWrite Is Nothing = False Then
                mobjStreamWrite.Close()
            End If
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        mobjPrintDialog.Document = mobjPrintDocument
        If mobjPrintDialog.ShowDialog() = DialogResult.OK Then
            ' Printing always starts from the first log line.
            mintPrintStartLine = 0
            mobjPrintDocument.Print()
        End If
    End Sub

    ''' <summary>
    ''' Draws as many log lines as fit on one page; when more remain it sets HasMorePages, and the
    ''' runtime calls this handler again for the next page.
    ''' </summary>
    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim intLineCount As Integer
        Dim lngLinesPerPage As Single
        Dim sngLeftMargin As Single
        Dim sngCurrentY As Single
        Dim strNextLine As String
        Dim achrLineFeed() As Char
        Dim sngTopMargin As Single
        Dim ftPrintFont As Font
        Dim brPrintBrush As SolidBrush

        'You intialize the number of lines printed to be zero.
        intLineCount = 0
        'You intialize the x margin of the left top corner.
        sngLeftMargin = e.MarginBounds.Left
        'You intialize the y margin of the left top corner.
        sngTopMargin = e.MarginBounds.Top
        'You intialise the next line in the RichTextBox to be printed to nothing.
        strNextLine = Nothing

        'You intialize the Font that you want to print with.
        ftPrintFont = lstMessages.Font

        'You intialize the brush that you want to print with.
        brPrintBrush = New SolidBrush(Color.Black)
        'You setup the line feed constant to be used.
        ReDim achrLineFeed(1)
        achrLineFeed(0) = ControlChars.Cr
        ' Lines per page is a Single, so a margin height of 910 with a 15-unit line gives 60.67
        ' and the loop prints 61 lines before stopping. Comparing a String to Nothing in VB is
        ' also true for an empty string, so the loop stops at the first blank line as well as at
        ' the end.
        If (lstMessages.TextLength > 0) Then
            'You calculate the lines per page first before outputting the text.
            lngLinesPerPage = e.MarginBounds.Height / ftPrintFont.GetHeight(e.Graphics)

            'You get the first line to print.
            strNextLine = lstMessages.Lines(mintPrintStartLine)

            'You keep printing lines until you have completed a page or there are no more lines left to print.
            Do Until (intLineCount >= lngLinesPerPage) Or (strNextLine = Nothing)

                'You calculate the Y margin for this current line.
                sngCurrentY = sngTopMargin + (intLineCount * ftPrintFont.GetHeight(e.Graphics))

                'You draw this particular line.
                e.Graphics.DrawString(strNextLine, ftPrintFont, brPrintBrush, sngLeftMargin, sngCurrentY, New StringFormat())

                'You increment the number of lines sent to the printer.
                intLineCount = intLineCount + 1

                'You try to get another line from the RichTextBox.
                strNextLine = lstMessages.Lines(mintPrintStartLine + intLineCount)
            Loop

            'If you have not reached the end of the riched text box you will need to print another page.
            If (strNextLine Is Nothing = False) Then
                ' A next line of only spaces also ends the job; when strNextLine is Nothing,
                ' HasMorePages keeps its default of False.
                If strNextLine.Trim.Length > 0 Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
            End If

            If e.HasMorePages Then
                mintPrintStartLine = mintPrintStartLine + intLineCount
            Else
                ' Reset so a later print job begins at the top.
                mintPrintStartLine = 0
            End If
        End If

        'You reset the brush that you were printing with.
        brPrintBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Swallows keys so the log cannot be edited by typing; the shown code adds text only through
    ''' AddLineToRichTextBox.
    ''' </summary>
    Private Sub lstMessages_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstMessages.KeyDown
        e.Handled = True
    End Sub

    Private Sub lstMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstMessages.KeyPress
        e.Handled = True
    End Sub
#End Region

    ''' <summary>
    ''' Creates a new search dialog on each click and wires its SelectedGroups event before the
    ''' modal ShowDialog, so a selection arrives while the dialog is still open.
    ''' </summary>
    Private Sub btnSearchGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGroups.Click

        mobjfrmSearchGroups = New frmSearchGroups

        AddHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups

        mobjfrmSearchGroups.ShowDialog()
        ' Disposed once the modal dialog returns; the field still refers to the disposed instance
        ' afterwards.
        mobjfrmSearchGroups.Dispose()
    End Sub

    Private Sub ReceiveSelectedGroups(ByVal pstrSelectedGroups As String)
        ' A value of "0" leaves the current target text unchanged; any other value replaces it.
        If pstrSelectedGroups <> "0" Then
            txtClientId.Text = ""
            txtClientId.Text = pstrSelectedGroups
        End If

        ' Detaches after the first callback, so one dialog session fills the target box at most
        ' once.
        If Not mobjfrmSearchGroups Is Nothing Then
            RemoveHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups
        End If
    End Sub

End Class
