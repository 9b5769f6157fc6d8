' Runs the update dialog. Load builds the list view columns, creates a DownloadUpdates object from
' the global executable name, user id, login key and download type, and subscribes to its
' messages. With type "M", the check, update and restart all happen during Load; otherwise the
' user checks, ticks files and updates through the buttons. Checks and updates run on worker
' threads and pass their results back to the UI thread with Invoke, where UpdateView redraws the
' list. After an update, StartApplicationExe may launch the named executable.
Imports VersionLister
Public Class frmDownloadUpdates

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Created in Load; every later check, update and message goes through this one instance.
    ''' </summary>
    Private mobjDownloadUpdates As DownloadUpdates
    Private Sub frmDownloadUpdates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GenerateHeaders()
        mobjDownloadUpdates = New DownloadUpdates(gstrExeName, gstrUserId, gstrLoginKey, gstrDownloadType)
        AddHandler mobjDownloadUpdates.DisplayMessage, AddressOf Me.DisplayMessage
        ' Type "M" needs no user input: the result of the check is passed straight to UpdateFiles,
        ' and both buttons stay disabled throughout.
        If gstrDownloadType = "M" Then
            btnCheckForUpdate.Enabled = False
            btnUpdate.Enabled = False
            Dim larrDownloadDetails As ArrayList = mobjDownloadUpdates.CheckForUpdates
            btnCheckForUpdate.Enabled = False
            btnUpdate.Enabled = False
            larrDownloadDetails = mobjDownloadUpdates.UpdateFiles(larrDownloadDetails)
            UpdateView(larrDownloadDetails)
            btnCheckForUpdate.Enabled = False
            btnUpdate.Enabled = False
            ' Started once the dialog runs, as Application.Exit during Load fails under ShowDialog.
            Me.BeginInvoke(New MethodInvoker(AddressOf StartApplicationExe))
        End If
    End Sub

    Private Sub GenerateHeaders()
        lvwDetails.Clear()
        lvwDetails.Columns.Clear()
        Dim clmID As New ColumnHeader
        Dim clmFileName As New ColumnHeader
        Dim clmDownloadStatus As New ColumnHeader
        Dim clmComments As New ColumnHeader
        Dim clmFileSize As New ColumnHeader
        clmID.Text = "Id"
        clmID.Width = 20

        clmFileName.Text = "File Name"
        clmFileName.Width = 200

        clmDownloadStatus.Text = "File Status"
        clmDownloadStatus.Width = 180

        clmComments.Text = "Comments"
        clmComments.Width = 300

        clmFileSize.Text = "File Size"
        clmFileSize.Width = 80

        lvwDetails.CheckBoxes = True

        ' Columns are added in a different order from their declaration, so File Size is third;
        ' FileInfoItem fills its sub-items in this same order.
        lvwDetails.Columns.AddRange(New ColumnHeader() {clmID, clmFileName, clmFileSize, clmDownloadStatus, clmComments})
    End Sub

    ''' <summary>
    ''' Only FileList, DownloadCompletion and ErrorWhileDownload change the form; other types are
    ''' ignored, and pstrMsg is not used.
    ''' </summary>
    Public Sub DisplayMessage(ByVal pintMessageType As DownloadUpdates.MESSAGE_TYPE, ByVal pstrMsg As Object)
        Select Case pintMessageType
            Case DownloadUpdates.MESSAGE_TYPE.FileList
                btnUpdate.Enabled = True
            Case DownloadUpdates.MESSAGE_TYPE.DownloadCompletion
                MessageBox.Show("Download Completed Successfully", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnUpdate.Enabled = False
            Case DownloadUpdates.MESSAGE_TYPE.ErrorWhileDownload
                MessageBox.Show("Download Failed", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnUpdate.Enabled = False
        End Select
    End Sub

    'Shows the List of Updates to be downloaded
    Private Sub btnbtnCheckForUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckForUpdate.Click
        ' The check runs off the UI thread, and both buttons stay disabled until ShowCheckResult
        ' runs.
        Dim lstrThreadUpdateFiles As New System.Threading.Thread(AddressOf CheckForUpdate)
        lstrThreadUpdateFiles.Start()
        btnUpdate.Enabled = False
        btnCheckForUpdate.Enabled = False
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub CheckForUpdate()
        Dim lobjResult As ArrayList
        lobjResult = mobjDownloadUpdates.CheckForUpdates()
        ' The window may have been closed meanwhile, which destroys its handle.
        If Me.IsHandleCreated Then Me.Invoke(New Action(Of ArrayList)(AddressOf ShowCheckResult), lobjResult)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke; afterwards Update is enabled and Check stays disabled
    ''' until an update finishes.
    ''' </summary>
    Private Sub ShowCheckResult(ByVal pobjResult As ArrayList)
        btnUpdate.Enabled = False
        UpdateView(pobjResult)
        btnUpdate.Enabled = True
        btnCheckForUpdate.Enabled = False
        Me.Cursor = Cursors.Default
    End Sub

    'Updates the selected Files
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim lobjThreadUpdateFiles As New System.Threading.Thread(AddressOf UpdateFiles)
        lobjThreadUpdateFiles.Start()
        btnUpdate.Enabled = False
        btnCheckForUpdate.Enabled = False
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub UpdateFiles()
        Dim lstrSelectedFiles As New ArrayList
        ' Invoke is synchronous, so the checked rows are copied on the UI thread before
        ' UpdateFiles starts, keeping the ListView off this worker thread.
        Me.Invoke(New Action(Of ArrayList)(AddressOf CollectCheckedFiles), lstrSelectedFiles)
        lstrSelectedFiles = mobjDownloadUpdates.UpdateFiles(lstrSelectedFiles)
        If Me.IsHandleCreated Then Me.Invoke(New Action(Of ArrayList)(AddressOf ShowUpdateResult), lstrSelectedFiles)
    End Sub

    Private Sub CollectCheckedFiles(ByVal pobjSelectedFiles As ArrayList)
        Dim lstrFile As ListViewItem
        For Each lstrFile In lvwDetails.CheckedItems
            ' The cast recovers the DownloadFileDetails each row was built from; with nothing
            ' checked, the list stays empty.
            pobjSelectedFiles.Add(CType(lstrFile, FileInfoItem).DownloadFileDetials)
        Next
    End Sub

    Private Sub ShowUpdateResult(ByVal pobjSelectedFiles As ArrayList)
        UpdateView(pobjSelectedFiles)
        Me.Cursor = Cursors.Default
        btnCheckForUpdate.Enabled = True
        btnUpdate.Enabled = False
        StartApplicationExe()
    End Sub


    Private Sub StartApplicationExe()
        ' A name without the .EXE ending gets it appended, so "Client" becomes "Client.EXE";
        ' ToUpper makes the test case-insensitive, so "client.exe" is left unchanged.
        If Not gstrExeName Is Nothing AndAlso gstrExeName.Trim.Length > 0 AndAlso Not gstrExeName.Trim.ToUpper.EndsWith(".EXE") Then
            gstrExeName = gstrExeName.Trim + ".EXE"
        End If
        If Not gstrExeName Is Nothing AndAlso gstrExeName.Trim.Length > 0 Then
            ' Type "O" asks first: Yes launches the executable and exits, and No leaves both
            ' buttons disabled. Type "M" launches and exits without asking. Any other type, or an
            ' empty name, does nothing.
            If gstrDownloadType = "O" Then
                If MessageBox.Show("Do you want to Start the Trading Application", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Shell(gstrExeName)
                    Application.Exit()
                Else
                    btnUpdate.Enabled = False
                    btnCheckForUpdate.Enabled = False
                End If
            ElseIf gstrDownloadType = "M" Then
                Shell(gstrExeName)
                Application.Exit()
            End If
        End If
    End Sub
    Private Sub UpdateView(ByRef pobjCollection As ArrayList)
        ' Any failure is reported, and the list may show only part of the collection, or nothing.
        Try
            lvwDetails.Items.Clear()
            ' Nothing means no list was made (a failed check or update), so there is nothing to show.
            If pobjCollection Is Nothing Then Exit Sub
            Dim obj As DownloadFileDetails
            For Each obj In pobjCollection
                lvwDetails.Items.Add(New FileInfoItem(obj))
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

''' <summary>
''' A list row that keeps the DownloadFileDetails it shows, so checked rows can be handed back to
''' DownloadUpdates.
''' </summary>
Public Class FileInfoItem
    Inherits ListViewItem
    Private mobjDownloadFileDetials As DownloadFileDetails
    Public ReadOnly Property DownloadFileDetials() As DownloadFileDetails
        Get
            Return mobjDownloadFileDetials
        End Get
    End Property
    Public Sub New(ByVal pobjDownloadFileDetials As DownloadFileDetails)
        mobjDownloadFileDetials = pobjDownloadFileDetials
        ' A new ListViewItem already holds one sub-item, which is the item text. After six more
        ' are added, index 0 is the Id column and indexes 1 to 4 follow the column order from
        ' GenerateHeaders, so File Size is at index 2.
        Me.SubItems.AddRange(New String(5) {"", "", "", "", "", ""})
        Me.SubItems(0).Text = CStr(mobjDownloadFileDetials.DownloadId)
        ' Only the first entry of FileNames is shown.
        Me.SubItems(1).Text = mobjDownloadFileDetials.FileNames(0).ToString
        Me.SubItems(3).Text = mobjDownloadFileDetials.FileDownloadStatusMessage
        Me.SubItems(4).Text = mobjDownloadFileDetials.FileDownloadStatusComment
        Me.SubItems(2).Text = mobjDownloadFileDetials.FileSize
    End Sub

End Class
