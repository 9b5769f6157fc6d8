' Shows incoming messages in a list box, newest first. RecordSplitter.RecordHelper splits each
' message into fields, and gobjUtilityEMS turns the exchange and segment values into display text.
' MessageArrived and the save handler both lock the list box, so a new line cannot be inserted
' while the file is being written. Closing the form only hides it unless gblnMDIClosing is set, so
' the same instance can be shown again. Users can copy selected lines to the clipboard, or save
' every line to a file that is then opened in Excel or Notepad.
Option Strict Off
Option Explicit On 
Imports GUI.Constants
Imports System.IO
Imports System.Text

Public Class frmMessages

    ''' <summary>
    ''' The values are field indexes 0 to 4 passed to getField, so their order must match the record
    ''' layout: Time is field 1, Exchange 2, Segment 3 and Message 4.
    ''' </summary>
    Enum MessageStruct
        MessageIdentifier
        Time
        Exchange
        Segment
        Message
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no control box, this form can only be closed through btnClose or Escape.
        If (Me.Text = "Interactive Messages") Then
            Me.ControlBox = False
        End If
    End Sub

    Private Sub frmMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Unless the main window is shutting down, the close is cancelled and the form is hidden,
        ' keeping its message list for later.
        If gblnMDIClosing Then
            e.Cancel = False
        Else
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Public Sub MessageArrived(ByVal pstrMessage As String)
        Dim lrecTempRecord As RecordSplitter.RecordHelper
        Dim lstrExchange As String
        Dim lstrSegment As String

        ' Lock the same object the save loop locks, so the file never receives a list that is
        ' changing.
        SyncLock Me.lstMessages
            lrecTempRecord = New RecordSplitter.RecordHelper(pstrMessage)
            lstrExchange = lrecTempRecord.getField(0, MessageStruct.Exchange)
            lstrSegment = lrecTempRecord.getField(0, MessageStruct.Segment)
            lstrExchange = gobjUtilityEMS.GetExchangeString(lstrExchange)
            lstrSegment = gobjUtilityEMS.GetSegmentString(lstrSegment)
            ' Inserting at index 0 keeps the newest message on top. The line is time, exchange
            ' text, segment text and message text joined by single spaces.
            Me.lstMessages.Items.Insert(0, (lrecTempRecord.getField(0, MessageStruct.Time) & " " & lstrExchange & " " & lstrSegment & " " & lrecTempRecord.getField(0, MessageStruct.Message)))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Formats a message the same way as MessageArrived but returns the string without adding it to
    ''' the list.
    ''' </summary>
    Public Function GetFormattedBroadCastMsg(ByVal pstrMessage As String) As String
        Dim lrecTempRecord As RecordSplitter.RecordHelper
        Dim lstrExchange As String
        Dim lstrSegment As String

        lrecTempRecord = New RecordSplitter.RecordHelper(pstrMessage)
        lstrExchange = lrecTempRecord.getField(0, MessageStruct.Exchange)
        lstrSegment = lrecTempRecord.getField(0, MessageStruct.Segment)
        lstrExchange = gobjUtilityEMS.GetExchangeString(lstrExchange)
        lstrSegment = gobjUtilityEMS.GetSegmentString(lstrSegment)
        GetFormattedBroadCastMsg = (lrecTempRecord.getField(0, MessageStruct.Time) & " " & lstrExchange & " " & lstrSegment & " " & lrecTempRecord.getField(0, MessageStruct.Message))
    End Function

    Private Sub frmMessages_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only the width follows the form; the height stays as set.
        lstMessages.Width = Me.Width
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mntSaveToText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToText.Click
        Dim lobjStreamWriter As StreamWriter
        Dim ldlgSaveToText As New SaveFileDialog
        Dim lstrFileName As String

        Try
            With ldlgSaveToText
                .AddExtension = True
                .DefaultExt = ("*.csv")
                .Filter = ("Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*")
                .InitialDirectory = System.Windows.Forms.Application.StartupPath
                ' Cancelling the dialog leaves the sub before any file is touched.
                If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            End With
        Catch e1 As Exception
            Debug.WriteLine("Error in SaveToTextFile() : " & e1.Message)
        End Try


        Try

            If ldlgSaveToText.CheckPathExists Then
                If ldlgSaveToText.CheckFileExists Then
                End If

                Me.Cursor = Cursors.WaitCursor
                lstrFileName = ldlgSaveToText.FileName
                ' False overwrites any existing file rather than appending to it.
                lobjStreamWriter = New StreamWriter(lstrFileName, False)
                Dim lngLoopVar As Integer
                SyncLock Me.lstMessages
                    For lngLoopVar = 0 To Me.lstMessages.Items.Count - 1
                        lobjStreamWriter.WriteLine(Me.lstMessages.Items(lngLoopVar))
                    Next
                End SyncLock
                lobjStreamWriter.Flush()
                lobjStreamWriter.Close()
                lobjStreamWriter = Nothing
                Me.Cursor = Cursors.Default
                MessageBox.Show("Data Successfully stored to " & lstrFileName, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.WaitCursor
                ' Mid is 1-based, so it takes the last three characters. For "log.csv" (length 7),
                ' Mid starts at position 5 and returns "csv". Both sides are upper-cased, so the
                ' check ignores case.
                If (Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "csv".ToUpper) Then
                    'Open in excel.
                    Try
                        ' If Excel cannot be started, Shell throws and the file opens in Notepad
                        ' instead.
                        Shell("Excel """ & lstrFileName & """", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf (Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "txt".ToUpper) Then
                    'Open in notepad.
                    Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While Saving the File " & ControlChars.NewLine & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            ' Closes the writer if an exception came before it was set to Nothing.
            If Not lobjStreamWriter Is Nothing Then lobjStreamWriter.Close()
        End Try
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        Dim mstrString As New StringBuilder()
        Dim lngIndex As Integer
        ' Each selected line is followed by a newline, including the last one.
        For lngIndex = 0 To lstMessages.SelectedItems.Count - 1
            mstrString.Append(lstMessages.SelectedItems(lngIndex))
            mstrString.Append(ControlChars.NewLine)
        Next
        Try
            ' True asks that the text stay on the clipboard after the application exits.
            Clipboard.SetDataObject(mstrString.ToString(), True)
        Catch ex As Exception
            Debug.Write("Error in Clipboard")
        End Try
    End Sub

    Private Sub frmMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape goes through Close, so the Closing handler still decides whether the form is
        ' hidden.
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub
End Class
