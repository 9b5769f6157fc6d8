''' <summary>
''' Hosts the update run: on load it creates one clsDownLoadVersion and subscribes a handler to each
''' of its five events, and the download button starts StartDownload on a new thread so the form
''' stays responsive. Each handler first checks InvokeRequired and re-enters itself through Invoke,
''' because the events arrive on that worker thread. The status handler ends a run by re-enabling
''' the button, and on success offers a restart and closes the form, whose Closing handler aborts
''' the worker thread.
''' </summary>
Public Class frmUpgardeVersion
    Private mobjDownLoadVersion As clsDownLoadVersion
    Private mobjDownloadThread As System.Threading.Thread
    ''' <summary>
    ''' Used only as the label prefix in ShowDownLoadRate; the downloader uses its own constant for
    ''' the remote file.
    ''' </summary>
    Private Const FILE_VERSION As String = "RenmeRio_Version.zip"

    Private Sub frmUpgardeVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjDownLoadVersion = New clsDownLoadVersion
        AddHandler mobjDownLoadVersion.EInitialize, AddressOf InitializeDownload
        AddHandler mobjDownLoadVersion.EShowDownLoadRate, AddressOf ShowDownLoadRate
        AddHandler mobjDownLoadVersion.EShowDownLoadStatus, AddressOf ShowDownLoadStatus
        AddHandler mobjDownLoadVersion.EShowIndividualFileDownload, AddressOf ShowIndividualFileDownload
        AddHandler mobjDownLoadVersion.EshowIndividualFileDownloadProgrs, AddressOf showIndividualFileDownloadProgrs

        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Login.JPG") Then
            ' The image is loaded and then copied at the panel's display size, so it fills the
            ' panel exactly.
            pnlImage.BackgroundImage = New Bitmap(New Bitmap(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Login.JPG")), pnlImage.DisplayRectangle.Width, pnlImage.DisplayRectangle.Height)
        End If

    End Sub

    Private Sub btndownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndownload.Click
        ' Stays disabled until ShowDownLoadStatus re-enables it, so the button cannot start a
        ' second thread while that status is pending.
        btndownload.Enabled = False
        mobjDownloadThread = New System.Threading.Thread(AddressOf mobjDownLoadVersion.StartDownload)
        mobjDownloadThread.Start()
    End Sub

    Private Sub InitializeDownload()
        ' Invoke blocks the worker until the UI thread has run the handler, so the downloader
        ' waits for each UI update.
        If InvokeRequired Then Invoke(New Action(AddressOf InitializeDownload)) : Return
        lblDownLoadRate.Visible = True
        lblDownLoadRate.Text = "Initializing...."
        prgDownloadRate.Visible = True
    End Sub

    Private Sub ShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
        If InvokeRequired Then Invoke(New Action(Of Integer, String)(AddressOf ShowDownLoadRate), pstrDownloadRate, pstrBtyesRecvd) : Return
        lblDownLoadRate.Text = FILE_VERSION & " : " & CStr(pstrDownloadRate) & "% completed" & pstrBtyesRecvd
        ' Percentages 0 to 100 fit the bar's range unless ShowIndividualFileDownload has already
        ' set Maximum to a file count.
        Me.prgDownloadRate.Value = pstrDownloadRate
    End Sub

    Private Sub ShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)
        If InvokeRequired Then Invoke(New Action(Of Boolean, String)(AddressOf ShowDownLoadStatus), pblnStatus, pstrMsg) : Return
        prgDownloadRate.Visible = False
        btndownload.Enabled = True

        If pblnStatus = False Then
            lblDownLoadRate.ForeColor = Color.Red
            lblDownLoadRate.Text = "Error Occured While Downloading"
        Else
            lblDownLoadRate.ForeColor = Color.Blue
            lblDownLoadRate.Text = "Successfully Upgarded version"
            Dim pintYesNo As Integer

            ' OK launches the main executable from the current working directory without waiting;
            ' either answer then closes the form.
            pintYesNo = MessageBox.Show("Application is upgraded successfully." & vbCrLf & "Do you want to restart application ?", "Upgrade Version", MessageBoxButtons.OKCancel)
            If pintYesNo = Windows.Forms.DialogResult.OK Then
                Shell("RenmeRio.exe", AppWinStyle.NormalFocus)
            End If
            ' Closing runs CloseThread, which aborts the download thread.
            Me.Close()
        End If
    End Sub


    Private Sub ShowIndividualFileDownload(ByVal pintFileCount As Short)
        If InvokeRequired Then Invoke(New Action(Of Short)(AddressOf ShowIndividualFileDownload), pintFileCount) : Return
        Try
            lblDownLoadRate.Text = "Unable to UnZip.Downloading Individual files......"
            prgDownloadRate.Minimum = 0
            prgDownloadRate.Value = 0
            ' Value is reset before Maximum changes; Maximum becomes the remote entry count, so 12
            ' entries give a 0 to 12 range.
            prgDownloadRate.Maximum = pintFileCount
        Catch ex As Exception
        End Try
    End Sub

    Private Sub showIndividualFileDownloadProgrs(ByVal pintFileCount As Short)
        If InvokeRequired Then Invoke(New Action(Of Short)(AddressOf showIndividualFileDownloadProgrs), pintFileCount) : Return
        Try
            ' The value is the zero-based index of the file just copied; an out-of-range value is
            ' swallowed by the Try.
            prgDownloadRate.Value = pintFileCount
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmUpgardeVersion_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        CloseThread()
    End Sub

    Private Sub CloseThread()
        ' Exit the thread when this form closes.
        If Not mobjDownloadThread Is Nothing Then
            mobjDownloadThread.Abort()
            ' Cleared after aborting so a later call finds Nothing and does nothing.
            mobjDownloadThread = Nothing
        End If
    End Sub

End Class
