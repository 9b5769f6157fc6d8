' Provides a dialog that fetches the masters and screens data packages by one of three routes:
' FTP, HTTP, or a partial download handed to DownloadScript. The FTP route creates one clsFTP
' object per selected file and keeps it in mFTPObjCol. It then reacts to that object's events to
' drive the progress panels and status labels, and to decide when the form closes. When an FTP
' transfer reports failure, ShowDownloadStatus retries that one file through HTTPDownload.
' HTTPDownload downloads the zip, moves the current database aside to its Old name, and unzips
' into the application folder after EntriesStayInFolder checks every entry path. Connection
' settings must be set, through SetDownloadParameters or the properties, before a download starts;
' DownloadScripts lets code pick the route and files and run the same path as the Download button.
Option Strict On
Option Explicit On 

Imports GUI.Constants
Imports System.io
Imports System.Net
Imports Constants.General
Imports DataForStocks
Imports HTTPRequestHelper


Partial Public Class frmDeltaDownload
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Each of these two names serves three roles: the remote file name, the local zip path, and
    ''' the value that FTP event file names are matched against in ShowPbar, ShowDownLoadRate and
    ''' ShowDownloadStatus.
    ''' </summary>
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    ''' <summary>
    ''' These are the current database files. Before an HTTP unzip each is renamed to the matching
    ''' Old name, and it is renamed back if a failure leaves no current file.
    ''' </summary>
    Private DATABASE_FILE_MASTERS As String = Constants.General.DATABASE_MASTERS & ".db"
    Private DATABASE_FILE_SCREENS As String = Constants.General.DATABASE_SCREENS & ".db"
    ''' <summary>
    ''' Backup names for the previous databases. An existing backup is deleted before a new one is
    ''' made because File.Move fails when the target already exists.
    ''' </summary>
    Private SCREENS_OLD_FILE As String = Constants.General.DATABASE_SCREENS & "Old.db"
    Private MASTERS_OLD_FILE As String = Constants.General.DATABASE_MASTERS & "Old.db"
    Private mobjGetDataForStocks As GetDataForStocks = Nothing
    Private mstrHttpScriptFileLocation As String
    Private mstrProxyPassword As String = ""
    Private mstrProxyUser As String = ""
    Private mstrFtpServer As String
    Private mstrFtpPath As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    ''' <summary>
    ''' Number of files the current FTP run asked for (0, 1 or 2). ShowDownloadStatus compares it
    ''' with mintStatusCnt to decide whether to close the form or offer another try.
    ''' </summary>
    Private mintFileCount As Integer = 0
    ''' <summary>
    ''' Count of completion events received in the current FTP run; it is reset together with
    ''' mintFileCount at the start of FTPDownload.
    ''' </summary>
    Private mintStatusCnt As Integer = 0
    ''' <summary>
    ''' Last FTP result reported for each file; a two-file run closes the form only when both are
    ''' true.
    ''' </summary>
    Private mblnMstrsDownloadStatus As Boolean = False
    Private mblnScreensDownloadStatus As Boolean = False
    ''' <summary>
    ''' Holds the live clsFTP objects under the keys "MasterFiles" and "ScreensFiles". It is emptied
    ''' at the start of each FTP run because Hashtable.Add throws on a repeated key, and its objects
    ''' are disposed when the form closes.
    ''' </summary>
    Private mFTPObjCol As New Hashtable

    ''' <summary>
    ''' Values accepted by DownloadScripts; each one selects one of the three option buttons.
    ''' </summary>
    Public Enum DOWNLOAD_TYPE As Integer
        Ftp = 0
        Http = 1
        [Partial] = 2
    End Enum

    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Only this overload can be called from outside, so every external creation supplies the
    ''' GetDataForStocks object that DeltaDownload later passes to DownloadScript.
    ''' </summary>
    Public Sub New(ByRef pobjGetDataForStocks As GetDataForStocks)
        MyBase.New()
        mobjGetDataForStocks = pobjGetDataForStocks
        InitializeComponent()
    End Sub
    Public Property ScreensFileName() As String
        Get
            ScreensFileName = mstrFtpScreensFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpScreensFileName = Value
        End Set
    End Property
    Public Property MastersFileName() As String
        Get
            MastersFileName = mstrFtpMastersFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpMastersFileName = Value
        End Set

    End Property
    Public Property GetDataForStocks() As GetDataForStocks
        Get
            GetDataForStocks = mobjGetDataForStocks
        End Get
        Set(ByVal Value As GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property
    ''' <summary>
    ''' Base address for the HTTP route; each request goes to this value, then a slash, then the
    ''' masters or screens file name.
    ''' </summary>
    Public Property HttpScriptFileLocation() As String
        Get
            HttpScriptFileLocation = mstrHttpScriptFileLocation
        End Get
        Set(ByVal Value As String)
            mstrHttpScriptFileLocation = Value
        End Set
    End Property
    ''' <summary>
    ''' The proxy credentials are applied only when the default proxy has an address and ProxyUser
    ''' is not blank.
    ''' </summary>
    Public Property ProxyPassword() As String
        Get
            ProxyPassword = mstrProxyPassword
        End Get
        Set(ByVal Value As String)
            mstrProxyPassword = Value
        End Set
    End Property
    Public Property ProxyUser() As String
        Get
            ProxyUser = mstrProxyUser
        End Get
        Set(ByVal Value As String)
            mstrProxyUser = Value
        End Set
    End Property
    Public Property FtpServer() As String
        Get
            FtpServer = mstrFtpServer
        End Get
        Set(ByVal Value As String)
            mstrFtpServer = Value
        End Set
    End Property
    Public Property FtpPath() As String
        Get
            FtpPath = mstrFtpPath
        End Get
        Set(ByVal Value As String)
            mstrFtpPath = Value
        End Set
    End Property
    Public Property FtpUserName() As String
        Get
            FtpUserName = mstrFtpUserName
        End Get
        Set(ByVal Value As String)
            mstrFtpUserName = Value
        End Set
    End Property
    Public Property FtpPassword() As String
        Get
            FtpPassword = mstrFtpPassword
        End Get
        Set(ByVal Value As String)
            mstrFtpPassword = Value
        End Set
    End Property
    ''' <summary>
    ''' Note the argument order: the HTTP location comes before the proxy values, and the proxy
    ''' password comes before the proxy user.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, ByVal pstrFtpScreensFileName As String, ByVal pstrFtpServer As String, ByVal pstrFtpPath As String, ByVal pstrFtpUserName As String, ByVal pstrFtpPassword As String, ByVal pstrHttpScriptFileLocation As String, ByVal pstrProxyPassword As String, ByVal pstrProxyUser As String)
        mstrFtpMastersFileName = pstrFtpMastersFileName
        mstrFtpScreensFileName = pstrFtpScreensFileName
        mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser
        mstrFtpServer = pstrFtpServer
        mstrFtpPath = pstrFtpPath
        mstrFtpUserName = pstrFtpUserName
        mstrFtpPassword = pstrFtpPassword
    End Sub
    ''' <summary>
    ''' Shows only the route options that DownloadCheck allows. An option hidden here can still be
    ''' selected by DownloadScripts.
    ''' </summary>
    Private Sub frmDeltaDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        optFtp.Visible = DownloadCheck.ShowFtpDownload
        optHttp.Visible = DownloadCheck.ShowHttpDownload
        optPartial.Visible = DownloadCheck.ShowPartialDownload
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' At least one file must be checked. Both status labels are cleared so that results from an
    ''' earlier attempt do not linger.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        'Get the values from the Screen.
        If chkMasters.Checked OrElse chkScreens.Checked Then
            lblMstrsDownloadStatus.Text = ""
            lblScreensDownloadStatus.Text = ""

            ' With FTP, ShowDownloadStatus later closes the form on success. With HTTP, the dialog
            ' result is set straight after the call, and the failure list the call returns is not
            ' used here.
            If optFtp.Checked Then
                FTPDownload()
            ElseIf optHttp.Checked Then
                HTTPDownload()
                Me.DialogResult = DialogResult.OK
            ElseIf optPartial.Checked Then
                DeltaDownload()
            End If
        Else
            MessageBox.Show("Select the files to download", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Starts an FTP transfer for each selected file whose check box is still enabled. A file that
    ''' succeeded earlier has its box disabled by ShowDownloadStatus, so a retry fetches only the
    ''' failed one. Example: masters succeeded and screens failed, then the user clicks Download
    ''' again; mintFileCount becomes 1 and only the screens transfer starts.
    ''' </summary>
    Private Sub FTPDownload()
        Dim strReturnString As String
        Try
            ' Counters and the object table are reset so that results from an earlier run do not
            ' mix with this one.
            mintFileCount = 0
            mintStatusCnt = 0
            mFTPObjCol.Clear()
            If chkMasters.Enabled AndAlso chkMasters.Checked Then
                ' The count is raised before the transfer starts, so it is already correct when
                ' the completion event arrives.
                mintFileCount += 1
                Call GetMastersFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpMastersFileName, strReturnString)
            End If
            If chkScreens.Enabled AndAlso chkScreens.Checked Then
                mintFileCount += 1
                Call GetScreensFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpScreensFileName, strReturnString)
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Downloads the selected zips over HTTP and swaps them in, returning a comma-separated list of
    ''' the parts that failed, or an empty string when nothing failed. From the button it handles
    ''' each checked box. From ShowDownloadStatus, with pblnCalledFromFTP true, it handles only the
    ''' part named by pstrProcessName (compared ignoring case) and ignores the check boxes.
    ''' </summary>
    Private Function HTTPDownload(Optional ByVal pblnCalledFromFTP As Boolean = False, Optional ByVal pstrProcessName As String = Nothing) As String
        Dim blnDownLoadStatus As Boolean = True
        Dim objNWc As NetworkCredential
        Dim objWebClient As WebClient
        Dim wpy As WebProxy
        Dim strErrProcess As String = ""
        Try
            btnDownload.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            ' With no location set, both parts are reported as failed, so an FTP fallback caller
            ' marks its file in red.
            If mstrHttpScriptFileLocation Is Nothing OrElse mstrHttpScriptFileLocation.Trim = "" Then
                blnDownLoadStatus = False
                MessageBox.Show("Http Location not set.", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                btnDownload.Enabled = True
                Return "Masters, Screens"
            End If
            objWebClient = New WebClient()

            'Adding the proxy if set in the setup 
            wpy = System.Net.WebProxy.GetDefaultProxy()
            ' Credentials go on both the proxy and the client, and only when the system default
            ' proxy has an address and a proxy user is given.
            If Not wpy Is Nothing Then
                If Not wpy.Address Is Nothing Then
                    If Not mstrProxyUser Is Nothing AndAlso mstrProxyUser.Trim.Length > 0 Then
                        objNWc = New NetworkCredential(mstrProxyUser, mstrProxyPassword)
                        wpy.Credentials = objNWc
                        objWebClient.Credentials = objNWc
                    End If
                End If
            End If
            ' Runs for a user-driven download with Masters checked, or for an FTP fallback for
            ' masters.
            If (chkMasters.Checked AndAlso pblnCalledFromFTP = False) OrElse (pblnCalledFromFTP AndAlso pstrProcessName.Trim.ToUpper = "MASTERS") Then
                ' A stale local zip is removed first; its read-only flag is cleared so File.Delete
                ' does not fail.
                If File.Exists(mstrFtpMastersFileName) Then
                    File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                    File.Delete(mstrFtpMastersFileName)
                End If
                Try
                    objWebClient.DownloadFile(mstrHttpScriptFileLocation + "/" + mstrFtpMastersFileName, mstrFtpMastersFileName)
                    If File.Exists(mstrFtpMastersFileName) Then
                        If File.Exists(mstrFtpMastersFileName) Then
                            File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                        End If

                        ' Attributes are reset to Normal so that a read-only file does not make
                        ' the later Delete or Move throw.
                        If File.Exists(DATABASE_FILE_MASTERS) Then
                            File.SetAttributes(DATABASE_FILE_MASTERS, IO.FileAttributes.Normal)
                        End If

                        If File.Exists(MASTERS_OLD_FILE) Then
                            File.SetAttributes(MASTERS_OLD_FILE, IO.FileAttributes.Normal)
                        End If

                        ' The current database is moved to the Old name before unzipping, which
                        ' keeps the last good copy. If this move fails, the method returns
                        ' "Masters" at once without unzipping.
                        If File.Exists(DATABASE_FILE_MASTERS) Then
                            If File.Exists(MASTERS_OLD_FILE) Then
                                File.Delete(MASTERS_OLD_FILE)
                            End If
                            Try
                                File.Move(DATABASE_FILE_MASTERS, MASTERS_OLD_FILE)
                            Catch ex As Exception
                                MessageBox.Show("The Masters.zip have properlly been downloaded, but for some reason was not unable to UnZip kindly logout and manually Unzip the file and then relogin. ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Cursor = Cursors.Default
                                btnDownload.Enabled = True
                                Return "Masters"
                            End Try
                        End If
                        ' UnZipDownloadedFile extracts into the application folder. A false result
                        ' is raised as an IOException so that the catch below records the failure
                        ' and restores the backup.
                        If File.Exists(mstrFtpMastersFileName) Then
                            If Not UnZipDownloadedFile(mstrFtpMastersFileName) Then
                                blnDownLoadStatus = False
                                Throw New IOException("Unable to UnZip " & mstrFtpMastersFileName)
                            End If
                        End If
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Successfully downloaded Securites/Contracts", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    blnDownLoadStatus = False
                    ' A message containing "(404)" is taken to mean the file is missing on the
                    ' server, and it gets its own wording.
                    If Not ex.Message Is Nothing AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                        MessageBox.Show(mstrFtpMastersFileName & " Not found on the server. ", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' The backup is restored only when no current database exists. A failure
                    ' before the move leaves the database in place, while a failure after it, such
                    ' as a failed unzip, leaves only the Old file, which is moved back.
                    If File.Exists(DATABASE_FILE_MASTERS) = False Then
                        If File.Exists(MASTERS_OLD_FILE) Then
                            File.Move(MASTERS_OLD_FILE, DATABASE_FILE_MASTERS)
                        End If
                    End If
                End Try
                Me.Cursor = Cursors.Default
            End If
            ' The masters result is folded into strErrProcess and the flag is reset, so the
            ' screens step starts from success.
            If blnDownLoadStatus = False Then
                strErrProcess = "Masters"
                blnDownLoadStatus = True
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Mirrors the masters step. Here the move to the Old name is not wrapped in its own
            ' handler, so a failed move falls to the catch below and is reported as a screens
            ' failure.
            If (chkScreens.Checked AndAlso pblnCalledFromFTP = False) OrElse (pblnCalledFromFTP AndAlso pstrProcessName.Trim.ToUpper = "SCREENS") Then
                If File.Exists(mstrFtpScreensFileName) Then
                    File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                    File.Delete(mstrFtpScreensFileName)
                End If
                Try
                    objWebClient.DownloadFile(mstrHttpScriptFileLocation + "/" + mstrFtpScreensFileName, mstrFtpScreensFileName)
                    If File.Exists(mstrFtpScreensFileName) Then
                        If File.Exists(mstrFtpScreensFileName) Then
                            File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                        End If

                        If File.Exists(DATABASE_FILE_SCREENS) Then
                            File.SetAttributes(DATABASE_FILE_SCREENS, IO.FileAttributes.Normal)
                        End If

                        If File.Exists(SCREENS_OLD_FILE) Then
                            File.SetAttributes(SCREENS_OLD_FILE, IO.FileAttributes.Normal)
                        End If

                        If File.Exists(DATABASE_FILE_SCREENS) Then
                            If File.Exists(SCREENS_OLD_FILE) Then
                                File.Delete(SCREENS_OLD_FILE)
                            End If
                            File.Move(DATABASE_FILE_SCREENS, SCREENS_OLD_FILE)
                        End If
                        If File.Exists(mstrFtpScreensFileName) Then
                            If Not UnZipDownloadedFile(mstrFtpScreensFileName) Then
                                blnDownLoadStatus = False
                                Throw New IOException("Unable to UnZip " & mstrFtpScreensFileName)
                            End If
                        End If
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Successfully download ScreenFields", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    blnDownLoadStatus = False
                    If Not ex.Message Is Nothing AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                        MessageBox.Show(mstrFtpScreensFileName & " Not found on the server. ", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    If File.Exists(DATABASE_FILE_SCREENS) = False Then
                        If File.Exists(SCREENS_OLD_FILE) Then
                            File.Move(SCREENS_OLD_FILE, DATABASE_FILE_SCREENS)
                        End If
                    End If
                End Try
                ' Example: masters fine and screens failed gives ", Screens"; both failed gives
                ' "Masters, Screens". Callers search the text with IndexOf, so the leading
                ' separator does not change their test.
                If blnDownLoadStatus = False Then
                    strErrProcess = strErrProcess & ", " & "Screens"
                End If
            End If
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            MessageBox.Show("File could not be downloaded,Kindly logout and download Masters", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strErrProcess
    End Function
    ''' <summary>
    ''' Returns true only when the zip component unlocks, the archive opens, every entry resolves
    ''' inside the application folder, and extraction reports a count other than -1. Each failure is
    ''' written to debug output rather than shown, and the component is disposed in Finally on every
    ''' path.
    ''' </summary>
    Private Function UnZipDownloadedFile(ByVal pstrZipFileName As String) As Boolean
        Dim mobjZip As Chilkat.Zip
        Dim mblnSuccess As Boolean
        Dim mlngFiles As Long
        mobjZip = New Chilkat.Zip
        mblnSuccess = False

        '  Any string unlocks the component for the 1st 30 days.
        Try
            mblnSuccess = mobjZip.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
            If mblnSuccess <> True Then
                Debug.WriteLine(mstrFtpMastersFileName & "Download Error : Unable to Unlock Zip Component " & mobjZip.LastErrorText)
            Else
                mblnSuccess = mobjZip.OpenZip(pstrZipFileName)
                If mblnSuccess <> True Then
                    Debug.WriteLine(mstrFtpMastersFileName & "Download Error : Unable to OpenZip " & mobjZip.LastErrorText)
                ElseIf Not EntriesStayInFolder(mobjZip, Application.StartupPath) Then
                    mblnSuccess = False
                    Debug.WriteLine(mstrFtpMastersFileName & "Download Error : Zip entry outside of the extraction folder")
                Else
                    mlngFiles = mobjZip.Unzip(Application.StartupPath)
                    ' A return of -1 marks a failed extraction; any other count is treated as
                    ' success.
                    If mlngFiles = -1 Then
                        mblnSuccess = False
                        Debug.WriteLine(mstrFtpMastersFileName & "Download Error : Unable to UnZip File " & mobjZip.LastErrorText)
                    End If

                End If
            End If
        Catch ex As Exception
            mblnSuccess = False
            Debug.WriteLine("Error while Unzip " & mstrFtpMastersFileName & " " & ex.Message.ToString)
        Finally
            mobjZip.Dispose()
        End Try

        Return mblnSuccess
    End Function

    ''' <summary>
    ''' Resolves each entry name against the folder and rejects the archive if any result lies
    ''' outside it or an entry cannot be read. An archive with no entries passes.
    ''' </summary>
    Private Function EntriesStayInFolder(ByVal pobjZip As Chilkat.Zip, ByVal pstrFolder As String) As Boolean
        ' The base ends with exactly one separator so the prefix test cannot match a sibling
        ' folder. With base C:\App\, a target of C:\AppOld\x.db fails while C:\App\x.db passes.
        Dim strBase As String = Path.GetFullPath(pstrFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        For intIndex As Integer = 0 To pobjZip.NumEntries - 1
            Dim objEntry As Chilkat.ZipEntry = pobjZip.GetEntryByIndex(intIndex)
            If objEntry Is Nothing Then
                Return False
            End If
            ' GetFullPath collapses .. segments, so an entry named ..\x.db resolves to the parent
            ' folder and fails the prefix test. The comparison ignores case, as Windows paths do.
            Dim strTarget As String = Path.GetFullPath(Path.Combine(strBase, objEntry.FileName))
            If Not strTarget.StartsWith(strBase, StringComparison.OrdinalIgnoreCase) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Hands the partial route to DownloadScript, passing the GetDataForStocks object given to the
    ''' constructor. Any error is shown in a message box and the button is re-enabled.
    ''' </summary>
    Private Sub DeltaDownload()
        Try
            Dim objDownloadScript As New DownloadScript(mobjGetDataForStocks)
            objDownloadScript.DeltaDownloadSecuritiesAndContracts()
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            MessageBox.Show(exp.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Lets code drive the dialog: it selects the route and files, then calls the click handler
    ''' directly, so the same checks and routes run as for a user click. A value outside the enum
    ''' leaves the current option selection unchanged.
    ''' </summary>
    Public Function DownloadScripts(ByVal pblnMasters As Boolean, ByVal pblnScreens As Boolean, Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp) As Boolean
        If pintDownloadType = DOWNLOAD_TYPE.Ftp Then
            optFtp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Http Then
            optHttp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Partial Then
            optPartial.Checked = True
        End If
        chkMasters.Checked = pblnMasters
        chkScreens.Checked = pblnScreens
        btnDownload_Click(Me, New System.EventArgs)
    End Function
    ''' <summary>
    ''' Creates the masters transfer, registers it in mFTPObjCol for disposal at close, and wires
    ''' its events before calling GetFTPFile so that no event raised during that call is missed. An
    ''' exception here is only written to debug output, and no status event is counted for this
    ''' file.
    ''' </summary>
    Private Sub GetMastersFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, ByVal pstrPassword As String, ByVal pstrFTPPath As String, ByVal pstrFileName As String, ByRef pstrReturnMessage As String)
        Dim objFTP As clsFTP
        Try
            objFTP = New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)
            mFTPObjCol.Add("MasterFiles", objFTP)
            AddHandler objFTP.EInitialize, AddressOf ShowPbar
            AddHandler objFTP.EShowDownLoadRate, AddressOf ShowDownLoadRate
            AddHandler objFTP.EShowDownLoadStatus, AddressOf ShowDownloadStatus
            AddHandler objFTP.EDisableAbortDownload, AddressOf DisableAbortDownload
            objFTP.GetFTPFile()
        Catch exp As Exception
            Debug.WriteLine("Error in Prive GetMastersFileByFTP : " & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same sequence as GetMastersFileByFTP for the screens file, stored under the key
    ''' "ScreensFiles".
    ''' </summary>
    Private Sub GetScreensFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, ByVal pstrPassword As String, ByVal pstrFTPPath As String, ByVal pstrFileName As String, ByRef pstrReturnMessage As String)
        Dim objFTP As clsFTP
        Try
            objFTP = New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)
            mFTPObjCol.Add("ScreensFiles", objFTP)
            AddHandler objFTP.EInitialize, AddressOf ShowPbar
            AddHandler objFTP.EShowDownLoadRate, AddressOf ShowDownLoadRate
            AddHandler objFTP.EShowDownLoadStatus, AddressOf ShowDownloadStatus
            AddHandler objFTP.EDisableAbortDownload, AddressOf DisableAbortDownload
            objFTP.GetFTPFile()
        Catch exp As Exception
            Debug.WriteLine("Error in GetScreensFileByFTP : " & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles a transfer's initialize event: it hides the Download button, enlarges the form and
    ''' shows the progress panel for the file whose name matches, ignoring case. A name that matches
    ''' neither file only hides the button.
    ''' </summary>
    Private Sub ShowPbar(ByVal pstrFileName As String)
        btnDownload.Visible = False
        Select Case UCase(pstrFileName)
            Case UCase(MastersFileName)
                Me.Height = 250
                lblMstrsDownloadStatus.Visible = False
                pnlMastersDownload.Location = New Point(6, 153)
                pnlMastersDownload.Visible = True
                lblMastersDownload.Visible = True
                pbarMastersDownload.Visible = True
                lblMastersDownload.Text = "Initializing...."
            ' If both names were equal, only the masters case would run, since Select Case takes
            ' the first match.
            Case UCase(ScreensFileName)
                Me.Height = 250
                lblScreensDownloadStatus.Visible = False
                pnlScreensDownload.Location = New Point(6, 185)
                pnlScreensDownload.Visible = True
                lblScreensDownload.Visible = True
                pbarScreensDownload.Visible = True
                lblScreensDownload.Text = "Initializing...."
        End Select
    End Sub
    ''' <summary>
    ''' Shows percent progress for the matching file. The rate goes straight into ProgressBar.Value,
    ''' which throws if it falls outside the bar's Minimum to Maximum range.
    ''' </summary>
    Private Sub ShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrMsg As String, ByVal pstrFileName As String)
        Select Case UCase(pstrFileName)
            Case UCase(MastersFileName)
                lblMastersDownload.Text = "Masters File: " & pstrDownloadRate & "% completed" & pstrMsg
                pbarMastersDownload.Value = pstrDownloadRate
            Case UCase(ScreensFileName)
                lblScreensDownload.Text = "Screens File: " & pstrDownloadRate & "% completed" & pstrMsg
                pbarScreensDownload.Value = pstrDownloadRate
        End Select
    End Sub
    ''' <summary>
    ''' Handles a transfer's completion event. On failure it retries the same file over HTTP and
    ''' marks it red only if that retry also fails. On success it disables that file's check box so
    ''' a later FTP run skips it.
    ''' </summary>
    Private Sub ShowDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
        Try
            Select Case UCase(pstrFileName)
                Case UCase(MastersFileName)
                    pnlMastersDownload.Visible = False
                    lblMstrsDownloadStatus.Visible = True
                    lblMstrsDownloadStatus.Location = New Point(47, 160)
                    If Not pblnStatus Then
                        ' HTTPDownload lists the parts that failed, so finding "Masters" there
                        ' means the fallback also failed. If the fallback succeeds, the label
                        ' keeps the empty text set by the click.
                        If HTTPDownload(True, "MASTERS").IndexOf("Masters") > -1 Then
                            lblMstrsDownloadStatus.ForeColor = Color.Red
                            lblMstrsDownloadStatus.Text = "Error Occured While Downloading Masters File "
                        End If
                    Else
                        chkMasters.Enabled = False
                        lblMstrsDownloadStatus.ForeColor = Color.Blue
                        lblMstrsDownloadStatus.Text = "Successfully Downloaded Masters File"
                    End If
                    ' The stored result is the FTP result, so a successful HTTP fallback still
                    ' counts as a failure in the closing decision below.
                    mblnMstrsDownloadStatus = pblnStatus
                    mintStatusCnt += 1
                Case UCase(ScreensFileName)
                    pnlScreensDownload.Visible = False
                    lblScreensDownloadStatus.Visible = True
                    lblScreensDownloadStatus.Location = New Point(47, 190)
                    If Not pblnStatus Then
                        If HTTPDownload(True, "SCREENS").IndexOf("Screens") > -1 Then
                            lblScreensDownloadStatus.ForeColor = Color.Red
                            lblScreensDownloadStatus.Text = "Error Occured While Downloading Screens File "
                        End If
                    Else
                        chkScreens.Enabled = False
                        lblScreensDownloadStatus.ForeColor = Color.Blue
                        lblScreensDownloadStatus.Text = "Successfully Downloaded Screens File"
                    End If
                    mblnScreensDownloadStatus = pblnStatus
                    mintStatusCnt += 1
            End Select
            ' In a two-file run the form closes when both succeeded. Once both have reported with
            ' any failure, Download is re-enabled for a retry; after only the first report, Cancel
            ' is allowed. Example: masters true then screens false gives counts 1 then 2, so the
            ' second event re-enables Download.
            If mintFileCount = 2 Then
                If mblnMstrsDownloadStatus AndAlso mblnScreensDownloadStatus Then
                    Me.Close()
                ElseIf mintStatusCnt = 2 Then
                    btnDownload.Enabled = True
                    btnDownload.Visible = True
                    btnCancel.Enabled = True
                Else
                    btnCancel.Enabled = True
                End If
            End If
            ' In a single-file run, success closes the form, and failure re-enables Download once
            ' that one report is in.
            If mintFileCount = 1 Then
                If pblnStatus Then
                    Me.Close()
                ElseIf mintStatusCnt = 1 Then
                    btnDownload.Enabled = True
                    btnDownload.Visible = True
                    btnCancel.Enabled = True
                End If
            End If
        Catch exp As Exception
            Debug.WriteLine("Error while Downloading " & pstrFileName & " " & exp.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Raised by a transfer to stop the user cancelling; ShowDownloadStatus enables Cancel again
    ''' when a result arrives.
    ''' </summary>
    Private Sub DisableAbortDownload()
        btnCancel.Enabled = False
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cancel, a successful download and the window's close box all pass through here, so open
    ''' transfers are shut down before the form goes.
    ''' </summary>
    Private Sub frmDeltaDownload_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        DisposeFTPDownloadObj()
    End Sub
    ''' <summary>
    ''' Calls CloseThread and then Dispose on each stored transfer, then empties the table. Errors
    ''' are ignored so that a failure here does not reach the Closing handler.
    ''' </summary>
    Private Sub DisposeFTPDownloadObj()
        Dim strKey As String
        Try
            If Not mFTPObjCol Is Nothing And Not mFTPObjCol.Count = 0 Then
                For Each strKey In mFTPObjCol.Keys
                    CType(mFTPObjCol(strKey), clsFTP).CloseThread()
                    CType(mFTPObjCol(strKey), clsFTP).Dispose()
                Next
            End If
            mFTPObjCol.Clear()
        Catch exp As Exception
        End Try
    End Sub
End Class
